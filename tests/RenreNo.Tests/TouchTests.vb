Imports RenreNo

''' <summary>The touch order screen, its payment and its dialogs (issue 5).</summary>
Public Class TouchTests

    <Fact>
    Public Sub InputBox_returns_a_date_it_accepts_and_refuses_day_31_after_month_6()
        Using box As New theInputBox With {.Defualt_Txt = "x", .Defualt_Date = 20140731}
            box.Panel_Date.Visible = True
            MessageBoxes.Answer(Sub() box.Show())
            Dim shown As List(Of String) = MessageBoxes.Answer(Sub() box.OKButt.PerformClick())
            Assert.Equal(DialogResult.None, box.DialogResult)
            Assert.Single(shown)
            box.CB_Initial_Month.Text = "05"
            MessageBoxes.Answer(Sub() box.OKButt.PerformClick())
            Assert.Equal(DialogResult.OK, box.DialogResult)
            Assert.Equal("x", box.InputTxt.Text)
        End Using
    End Sub
End Class
