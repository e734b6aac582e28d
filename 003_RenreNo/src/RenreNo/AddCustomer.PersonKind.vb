' Reconfigures the customer entry form when the person-kind radio buttons change. One shared
' handler swaps field captions, the ID box's maximum length, which panels show and the form
' height.
Namespace RenreNo
Partial Public Class AddCustomer
    Inherits System.Windows.Forms.Form

    Public Delegate Sub MyLoadCustomer(ByVal ro As DataRow)

    ''' <summary>
    ''' Both buttons raise CheckedChanged when checked and when cleared, so the Checked test lets
    ''' only the newly selected button apply its layout.
    ''' </summary>
    Private Sub RB_CheckedChanged(ByVal rb As RadioButton, ByVal e As EventArgs) Handles RB_Natural.CheckedChanged, RB_Legal.CheckedChanged
        If rb.Checked = True Then
            If rb.Name = RB_Natural.Name Then
                NationalIDTxt.MaxLength = 10
                Label8.Text = "کد ملي"
                Lb_InsuranceCode.Text = "کد بيمه"
                Lb_SSN.Text = "شماره شناسنامه"
                Lb_FatherName.Text = "نام پدر"
                Panel_Family.Visible = True
                Panel_Custom.Visible = True
                Panel_Des.Visible = True
                Label25.Visible = True
                Txt_BirthCertificateIssuePlace.Visible = True
                CB_PSP.Visible = False
                ' A height of 770 leaves room for the panels shown above. The legal branch shrinks
                ' the form to 550 after hiding them.
                Me.Size = New Size(Me.Width, 770)
            ElseIf rb.Name = RB_Legal.Name Then
                ' Legal entries allow 11 characters and hide the personal-detail controls, showing
                ' CB_PSP instead.
                NationalIDTxt.MaxLength = 11
                Label8.Text = "شماره ثبت"
                Lb_InsuranceCode.Text = "کد بيمه"
                Lb_SSN.Text = "شناسه ملي"
                Lb_FatherName.Text = "شماره ژيروشناسه"
                Panel_Family.Visible = False
                Panel_Custom.Visible = False
                Panel_Des.Visible = False
                Label25.Visible = False
                Txt_BirthCertificateIssuePlace.Visible = False
                CB_PSP.Visible = True
                Me.Size = New Size(Me.Width, 550)
            End If
        End If
    End Sub

End Class
End Namespace
