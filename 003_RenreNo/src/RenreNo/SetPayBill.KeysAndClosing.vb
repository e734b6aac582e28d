' Handles closing of the bill payment form: Escape requests a close, and a close while the POS is
' busy either shuts the Saman port directly or asks the user whether to cancel the transaction.
Imports System.ServiceModel
Imports System.Threading
Imports CalraRel.A
Imports CalraRel.A.SamanCOMPLUS
Imports CalraRel.My
Imports CalraRel.My.Resources.Resources
Imports CalraRel.POS
Imports OnBarcode.Barcode

Namespace RenreNo
Partial Public Class SetPayBill
    Inherits System.Windows.Forms.Form

    Private WithEvents thePos As POS

    Private Sub SetPayBill_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Closing here raises FormClosing, so the busy-POS checks below also apply to Escape.
            Me.Close()
        End If
    End Sub

    Private Sub SetPayBill_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If POSBusy Then
            ' The port is shut without asking only when the selected POS setting contains both
            ' "saman" and "sep" and WaitVal is False; any other busy case prompts the user.
            If (SavedInfo.SYS_POSIO(LoginInfo.SelectedPOSIndex).Contains("saman") = True AndAlso SavedInfo.SYS_POSIO(LoginInfo.SelectedPOSIndex).Contains("sep") = True) AndAlso thePos.theSamanPOS.WaitVal = False Then
                Dim st = thePos.theSamanPOS.Port_Dispose
                thePos.theSamanPOS.PortClose()
                Dim st1 = thePos.theSamanPOS.Port_Dispose
                thePos.Raised = False
                thePos.PortClose(" Saman POS is BUSY!")
            Else
                Dim theR = MsgBox(" Saman POS is BUSY!" & vbCrLf & vbCrLf & " Cancel Transaction ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight, "Security Warning")
                If theR = MsgBoxResult.Yes Then
                    ' Answering Yes leaves e.Cancel unset, so the form closes with an Abort
                    ' result; No keeps it open.
                    DialogResult = DialogResult.Abort
                Else
                    e.Cancel = True
                End If
            End If
        Else
            If e.CloseReason = CloseReason.UserClosing Then
            End If
        End If
    End Sub

End Class
End Namespace
