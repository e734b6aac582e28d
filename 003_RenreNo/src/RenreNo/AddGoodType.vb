' Declares the designer-managed half of a Windows Forms dialog, holding its buttons, a picture
' box, public byte-array and text fields other code reads or sets, a constructor that builds the
' controls, and disposal of the designer container.
Imports System.ComponentModel
Imports SergeUtils
Imports OnBarcode.Barcode.ASPNET
Imports LanviRa
Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class AddGoodType
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new control to a
    ''' field moves those handlers to it.
    ''' </summary>
    Friend WithEvents Butt_AddImmitation As Button
    Friend WithEvents Butt_AddTopic As Button
    Friend WithEvents Butt_AddOrderNumber As Button
    Friend WithEvents Butt_AddCenterName As Button
    Friend WithEvents GifPic As PictureBox
    Friend WithEvents DelGif As Button
    Friend WithEvents AttachGif As Button
    Friend WithEvents Butt_AddKioskName As Button
    Friend WithEvents Butt_ReffNum As Button
    Friend WithEvents Butt_CardNo As Button
    Friend WithEvents Butt_Bespoken As Button
    Friend WithEvents Butt_OfferNumber As Button

    Dim Proc As Process
    Public By As Byte()
    Public LastImageUpdate As ULong
    Public KioskIDs As Byte()
    ''' <summary>
    ''' The initializer runs before the constructor body, so this text is set before any control is
    ''' built.
    ''' </summary>
    Public PagesManagement As String = StringTable.GetText(93338)
    Public OffersManagement As String
    Public GoodTypeID As Integer
    Public StoreIDs As Byte()
    Public Settings As Byte()
    Public Gif_Bytes As Byte()

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form dispose even if disposing the container throws.
        Try
            ' The container is disposed only on an explicit Dispose call, and only if it was ever
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
