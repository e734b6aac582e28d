' Lets the user choose a payment type: each of three buttons stores its numeric code in thePayType
' and ends the dialog with OK, while Escape closes it without a choice. When the system is not a
' connector and lacks credit permission, loading chooses cash at once.
Namespace RenreNo
Public Class RestPayBill
    Public thePayType As Integer

    Private Sub RestPayBill_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub RestPayBill_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not mdiGlobal.systeminfo.IsConnector Then

            If Not mdiGlobal.MySecurity.CreditPermmision Then
                ' Cash is chosen through the shared click handler so the code 1 and the OK result
                ' are set the same way as a real click.
                Call PayTypeClick(PayCash, Nothing)
            End If

        End If

    End Sub

    Private Sub PayTypeClick(sender As Button, e As EventArgs) Handles PayCredit.Click, PayCash.Click, PayCard.Click
        If sender.Name = PayCard.Name Then
            thePayType = 2
        ElseIf sender.Name = PayCash.Name Then
            thePayType = 1
        ElseIf sender.Name = PayCredit.Name Then
            thePayType = 5
        End If
        ' With OK returned, the caller can read thePayType once the dialog ends.
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
End Namespace
