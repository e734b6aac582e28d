' Routes keystrokes in both allowance boxes to OnlyNumberTxt and, once a box passes validation,
' hands it to SetComasNom.
Namespace RenreNo
Partial Public Class AddWage
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DirectCast requires sender to be a TextBox, so any other control wired to this handler
    ''' throws InvalidCastException.
    ''' </summary>
    Private Sub Txt_FamilyAllowance_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_FamilyAllowance.KeyPress
        OnlyNumberTxt(DirectCast(sender, TextBox), e)
    End Sub

    ''' <summary>
    ''' Validated fires only after Validating finishes without being cancelled.
    ''' </summary>
    Private Sub Txt_FamilyAllowance_Validated(sender As Object, e As EventArgs) Handles Txt_FamilyAllowance.Validated
        SetComasNom(DirectCast(sender, TextBox), e)
    End Sub

    Private Sub Txt_InsuranceEmployer_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_InsuranceEmployer.KeyPress
        OnlyNumberTxt(DirectCast(sender, TextBox), e)
    End Sub

    Private Sub Txt_InsuranceEmployer_Validated(sender As Object, e As EventArgs) Handles Txt_InsuranceEmployer.Validated
        SetComasNom(DirectCast(sender, TextBox), e)
    End Sub

End Class
End Namespace
