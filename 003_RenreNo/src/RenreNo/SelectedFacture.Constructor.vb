' Holds part of the SelectedFacture form: its state fields, a constructor that builds the designer
' controls, and disposal of those components.
#Region "Imports"

Imports System.Drawing.Printing
Imports System.ServiceModel
Imports RenreNo.ServiceNiku
Imports My
Imports RenreNo.SharedSubs
Imports SergeUtils.Printer
Imports SergeUtils.Util
Imports System.Media
Imports RenreNo.ServiceNikuClient
Imports RenreNo.ListFacturePaiementsDialog

#End Region

Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits Form

#Region "Attributes"

    Private _readOnlyFacture As Boolean = False
    Public ReadOnlyFacture As Boolean = False
    Private _payments As New List(Of Payment)
    Private _valided As Boolean = False
    Private _idFacture As ULong = 0
    Private _discountCombo As New ComboBox
    Private _clientHasBeenUpdated As Boolean = False

#End Region

#Region "Constructors"

    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

#Region "Dispose"

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on explicit disposal, not finalization, and only if any
            ' exist.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base Form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region
End Class
End Namespace
