' Declares the controls and public state of a Windows Forms dialog for settling a bill. The
' controls cover discount, totals, tax, delivery type, customer and pager details, and buttons for
' several kinds of payment. The public fields are plain values that other code can set before
' showing the form or read after it closes; nothing here assigns them. The constructor builds the
' controls through InitializeComponent. Dispose releases the component container and then the base
' form.
Imports System.Net.Mail
Imports CalraRel
Imports CalraRel.POS
Imports LanviRa
Imports SergeUtils
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SetPayBill
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls' events; each field stays Nothing
    ''' until a control is assigned to it.
    ''' </summary>
    Friend WithEvents SaveButt As Button
    Friend WithEvents Lb_Discount As Label
    Friend WithEvents DiscountTxt As TextBox
    Friend WithEvents Lb_TPrice As Label
    Friend WithEvents TPriceTxt As TextBox
    Friend WithEvents Lb_DiscountPer As Label
    Friend WithEvents DiscountPer As NumericUpDown
    Friend WithEvents CBDeliveryType As ComboBox
    Friend WithEvents CBSaloon As ComboBox
    Friend WithEvents Lb_DeliveryType As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Lb_PayablePrice As Label
    Friend WithEvents PayPriceTxt As TextBox
    Friend WithEvents Lb_Pager As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents PayCard As Button
    Friend WithEvents Lb_MelliCode As Label
    Friend WithEvents MelliCodeTxt As TextBox
    Friend WithEvents PayBon As Button
    Friend WithEvents PayCredit As Button
    Friend WithEvents CBPayType As ComboBox
    Friend WithEvents Lb_CourierCost As Label
    Friend WithEvents CourierCostTxt As TextBox
    Friend WithEvents Lb_PartnerCompany As Label
    Friend WithEvents CBCompany As ComboBox
    Friend WithEvents NUDCustomerCode As NumericUpDown
    Friend WithEvents Lb_CustomerCode As Label
    Friend WithEvents PayComplex As Button
    Friend WithEvents Lb_Tax As Label
    Friend WithEvents AddedValueTaxTxt As TextBox
    Friend WithEvents CBPagerNumber As ComboBox
    Friend WithEvents MobileTxt As TextBox
    Friend WithEvents Lb_Mobile As Label
    Friend WithEvents FullNameTxt As TextBox
    Friend WithEvents FatherNameTxt As TextBox
    Friend WithEvents Lb_FullName As Label
    Friend WithEvents Lb_FatherName As Label
    Friend WithEvents Lb_Age As Label
    Friend WithEvents NUD_Age As NumericUpDown
    Friend WithEvents Butt_SelCustomerCode As Button

    ''' <summary>
    ''' These flags are only declared here, so each one starts False until other code sets it.
    ''' </summary>
    Public POSBusy As Boolean
    Public ComplexPay As Boolean
    Public OnlyCourier As Boolean
    Public NewOrder As Boolean
    Dim PreFactorID As Integer
    Dim BranchID As String

    Public MelliCode As String
    Public FullName As String
    Public Mobile As String
    Public CompanyName As String
    Public DiscountPercent As Integer
    Public SaloonID As Integer
    Public DeliveryTypeID As Integer
    ''' <summary>
    ''' Integer amounts hold values up to about 2.1 billion; Discount and AddedValueTax are Long so
    ''' they can hold larger values.
    ''' </summary>
    Public TotalPrice As Integer
    Public PagerNumber As Integer
    Public CourierCost As Integer
    Public CompanyID As Integer
    Public CustomerCode As Integer
    Public Discount As Long
    Public AddedValueTax As Long

    ''' <summary>
    ''' The list is created with the form, so it is never Nothing and starts empty.
    ''' </summary>
    Public _Payment As New List(Of Payment)
    Public _PreparationPrint As Boolean

    ''' <summary>
    ''' InitializeComponent must run first so the controls exist before any other code touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the container
        ' throws.
        Try
            ' The container is disposed only on an explicit Dispose call (disposing True), not
            ' during finalization, and is skipped when it was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
