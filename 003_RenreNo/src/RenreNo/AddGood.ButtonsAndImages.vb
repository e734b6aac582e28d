' Handles the product form's buttons for bespoke IDs, barcodes and kiosk prices, toggles the
' day-of-week buttons, clears images, and switches keyboard language on focus. Each child dialog
' gets its values before ShowDialog and is read back afterwards. Bespoke IDs are kept in the
' button's Tag, while kiosk pricing data is copied back only when the dialog returns OK.
Namespace RenreNo
Partial Public Class AddGood
    Inherits System.Windows.Forms.Form

    Private Sub ButtonClick(sender As Button, e As EventArgs) Handles Butt_Bespoken.Click, Butt_Barcode.Click, Butt_Kiosk.Click
        If sender.Name = Butt_Bespoken.Name Then
            ' Each dialog is closed and its inputs set again before it is shown modally.
            BespokenForm.Close()
            If CurrentSettings.Language = SystemSettings.Language Then BespokenForm.Text = ""
            BespokenForm.TableName = ""

            ' A missing Tag and DBNull both become an empty string here, and an empty result is
            ' stored back as DBNull.Value.
            If sender.Tag Is Nothing OrElse sender.Tag Is DBNull.Value Then
                BespokenForm.BespokenIDs = ""
            Else
                BespokenForm.BespokenIDs = sender.Tag
            End If
            BespokenForm.StartPosition = FormStartPosition.Manual
            BespokenForm.Location = New Point(500, 200)
            BespokenForm.ShowDialog()
            If BespokenForm.BespokenIDs = "" Then
                sender.Tag = DBNull.Value
            Else
                sender.Tag = BespokenForm.BespokenIDs
            End If

        ElseIf sender.Name = Butt_Barcode.Name Then
            BarcodeForm.Close()
            BarcodeForm.GoodID = GoodIDTxt.Text
            BarcodeForm.ShowDialog()
        ElseIf sender.Name = Butt_Kiosk.Name Then
            PriceForm.Close()
            PriceForm.KioskIDs = KioskIDs
            PriceForm.VendingIDs = VendingIDs
            PriceForm.DiscountPers = DiscountPers
            PriceForm.Prices = Prices
            ' Cancelling leaves the form's four pricing collections as they were.
            If PriceForm.ShowDialog = DialogResult.OK Then
                KioskIDs = PriceForm.KioskIDs
                VendingIDs = PriceForm.VendingIDs
                DiscountPers = PriceForm.DiscountPers
                Prices = PriceForm.Prices
            End If
        End If
    End Sub

    ''' <summary>
    ''' English-text and barcode fields switch the keyboard to English on focus; the next handler
    ''' switches Arabic fields to Arabic.
    ''' </summary>
    Private Sub BarcodeTxt_GotFocus(sender As Object, e As EventArgs) Handles BarcodeTxt.GotFocus, TopicEnTxt.GotFocus, DesEnTxt.GotFocus
        SetKeyboardEnglish()
    End Sub

    Private Sub BrandTxt_GotFocus(sender As Object, e As EventArgs) Handles TopicTxt.GotFocus, BrandTxt.GotFocus, TopicArTxt.GotFocus, DesTxt.GotFocus, DesArTxt.GotFocus
        SetKeyboardArabic()
    End Sub

    Private Sub MoreImage_Click(sender As Button, e As EventArgs) Handles DayofWeek7.Click, DayofWeek6.Click, DayofWeek5.Click, DayofWeek4.Click, DayofWeek3.Click, DayofWeek2.Click, DayofWeek1.Click
        ' The button colour records the choice: the form's BackColor means off and lime means on.
        If sender.BackColor = BackColor Then
            sender.BackColor = Color.Lime
        Else
            sender.BackColor = BackColor
        End If
    End Sub

    Private Sub DelImage_Click(sender As Button, e As EventArgs) Handles DelL.Click, DelM.Click
        If sender.Name = DelM.Name Then
            PicM.Image = Nothing
            ' Clearing either picture sets LastImageUpdate from LastGoodUpdate via CULng.
            LastImageUpdate = CULng(LastGoodUpdate)
        ElseIf sender.Name = DelL.Name Then
            PicL.Image = Nothing
            LastImageUpdate = CULng(LastGoodUpdate)
        End If
    End Sub

    Private Sub Butt_Categories_Click(sender As Object, e As EventArgs) Handles Butt_Bespoken.Click, Butt_Barcode.Click, Butt_Kiosk.Click
    End Sub

End Class
End Namespace
