' Holds the form's field state, builds its controls in the constructor, and frees the designer's
' component container on disposal.
Namespace RenreNo
Partial Public Class AddWage
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private payrollItems() As UInteger = New UInteger(11) {}
    Private payrollRules As Decimal = 0
    Private teacherId As String = ""

    Private payrollRuleFixer As List(Of Integer) = New List(Of Integer)
    Private payrollClearFixer As List(Of Integer) = New List(Of Integer)
    Private payrollNames As List(Of String) = New List(Of String)
    Private searchTeacher As Integer = 0
    Private selectedItem As Integer = 208

    ''' <summary>
    ''' Field initializers above run before this body, so the fields are set before the controls are
    ''' built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are freed only on an explicit Dispose, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form still disposes even if freeing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
