Imports CalraRel
Imports Newtonsoft.Json
Namespace RenreNo
Partial Public Class MenuReport
    Inherits System.Windows.Forms.Form

    Private Sub CBVitamineh_CheckedChanged(sender As Object, e As System.EventArgs) Handles CBVitamineh.CheckedChanged
        ' And binds tighter than Or, so the goods rows are hidden when both boxes are checked or
        ' neither is. They show only when exactly one is checked.
        If CBVitamineh.Checked And CBElse.Checked Or Not CBVitamineh.Checked And Not CBElse.Checked Then
            CBGood1.Visible = False : CBGood2.Visible = False : CBGood3.Visible = False : Label20.Visible = False : Label21.Visible = False : Label9.Visible = False
        Else
            CBGood1.Visible = True : CBGood2.Visible = True : CBGood3.Visible = True : Label20.Visible = True : Label21.Visible = True : Label9.Visible = True
            CBElse.Visible = True
        End If
    End Sub

    Private Sub CustomerCodeVal_ValueChanged(sender As Object, e As System.EventArgs) Handles CustomerCodeVal.ValueChanged
        ' An empty result clears the name. Otherwise the first column of the first row is shown.
        Dim dt As DataTable = fillCombo(MANAGER_TBLCUSTOMER_TABLENAME & " WHERE CustomerCode = " & CustomerCodeVal.Value, True, True, True, 30UI, False, True)
        If dt.Rows.Count = 0 Then
            CustomerNameTxt.Text = ""
            Exit Sub
        End If
        CustomerNameTxt.Text = dt.Rows(0)(0)
    End Sub


    Private Sub CustomerType_CheckedChanged(sender As System.Windows.Forms.ComboBox, e As System.EventArgs) Handles CBCompany.SelectedIndexChanged, CBCompanyPartner.SelectedIndexChanged
        ' Changing the customer type resets the chosen customer code to 0.
        CustomerCodeVal.Value = 0
    End Sub

End Class
End Namespace
