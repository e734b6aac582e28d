Namespace RenreNo
Partial Class SelectedOrder
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private UIOderList As Form = New Form


    Private pnlOrder As DataGridView = New DataGridView
    Private pnlStof As DataGridView = New DataGridView
    Private tblOrderList As List(Of tblOrder_List_Class) = New List(Of tblOrder_List_Class)

End Class
End Namespace
