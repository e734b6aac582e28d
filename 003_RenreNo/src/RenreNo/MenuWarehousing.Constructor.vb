Namespace RenreNo
Partial Public Class MenuWarehousing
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
            ' Runs even when components.Dispose throws, so the base form still releases.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

    Dim IsCancel As Boolean = True
    Dim CheckLoad As Boolean = True
    ''' <summary>
    ''' Upper bound 5 gives six flags, indices 0 to 5, all starting False.
    ''' </summary>
    Dim menustock As Boolean() = New Boolean(5) {}

    Dim cbJenis As New ComboBox()
    Dim isBtnProcess As Boolean = False
End Class
End Namespace
