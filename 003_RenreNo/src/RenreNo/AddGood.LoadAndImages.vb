' Prepares the goods add/edit form when it loads and lets the user attach its two pictures. On
' load it hides controls based on language, program kind, licences and app module. It colours the
' week-plan day buttons from the bits of WeekPlan and binds the printer and store checked lists to
' Stores queries, each with an extra blank row. An empty GoodIDTxt puts the form in new-item mode:
' the layout, goods type and unit combos are bound and the fields are reset to defaults. Otherwise
' the list entries whose IDs are in PrinterIDs and StoreIDs are checked, so those arrays must be
' filled before the form loads. The attach handler loads PicM or PicL from a chosen file and
' stamps LastImageUpdate, which new-item loading also stamps.
Imports System.IO

Namespace RenreNo
Partial Public Class AddGood
    Inherits System.Windows.Forms.Form

    Private Sub AddGood_Load() Handles MyBase.Load
        Try
            ' KeyPreview lets the form see key presses before the focused control does.
            Me.KeyPreview = True

            ' Without Arabic language support, the separate English and Arabic topic and
            ' description boxes and their labels are hidden, leaving only the main topic and
            ' description fields.
            If Not CLS_Corresponding.LanguageArabic Then

                TopicEnTxt.Visible = False
                TopicArTxt.Visible = False
                TopicArTxt.Visible = False
                Lb_TopicEn.Visible = False
                Lb_TopicAr.Visible = False
                DesEnTxt.Visible = False
                DesArTxt.Visible = False
                Lb_DesEn.Visible = False
                Lb_DesAr.Visible = False
            End If

            ' The XPrice program kind has no barcode entry, so the barcode box and its label are
            ' hidden.
            If CLS_Corresponding.ProgramKind = "XPrice" Then
                BarcodeTxt.Visible = False
                Label18.Visible = False

            End If
            If Not CLS_Corresponding.LanguageArabic And 0 Then
                Me.DesTxt.Location = Me.TopicEnTxt.Location
                Me.Lb_Des.Location = New Point(22, Me.Lb_TopicEn.Location.Y)
                Me.Lb_DesEn.Visible = False
                Me.Lb_DesAr.Visible = False
                Me.DesEnTxt.Visible = False
                Me.DesArTxt.Visible = False
                Me.Width = 370
            End If

            ' Bit dw of WeekPlan marks whether day button dw is on; for example WeekPlan = 5
            ' (binary 101) gives 5 Mod 2 \ 1 = 1 for button 1 (lime), 5 Mod 4 \ 2 = 0 for button 2
            ' (form colour) and 5 Mod 8 \ 4 = 1 for button 3 (lime).
            Dim DayofWeeks As Button() = {DayofWeek1, DayofWeek2, DayofWeek3, DayofWeek4, DayofWeek5, DayofWeek6, DayofWeek7}
            For dw = 0 To 6
                If (WeekPlan Mod 2 ^ (dw + 1)) \ 2 ^ dw = 0 Then
                    DayofWeeks(dw).BackColor = Me.BackColor
                Else
                    DayofWeeks(dw).BackColor = Color.Lime
                End If
            Next

            RefreshSettings()
            ' A blank-named row with StoreID 0 is appended after the sorted rows, giving the list
            ' an entry that stands for no store.
            Dim DTT As DataTable = LAN.ReturnDataTableWithRefresh("SELECT * FROM Stores ORDER BY StoreNa", True, True, True, 30, False, True)
            Dim Dr As DataRow = DTT.NewRow
            Dr("StoreNa") = "   "
            Dr("StoreID") = 0
            DTT.Rows.Add(Dr)
            CLB_Printers.DataSource = DTT

            CLB_Printers.DisplayMember = "StoreNa"
            CLB_Printers.ValueMember = "StoreID"


            ' Only stores with StoreType 2 are offered as branch stores, again with a trailing
            ' blank row whose ID is 0.
            DTT = LAN.ReturnDataTableWithRefresh("SELECT * FROM Stores WHERE StoreType=2 ORDER BY StoreNa", True, True, True, 30, False, True)
            Dr = DTT.NewRow
            Dr("StoreNa") = "   "
            Dr("StoreID") = 0
            DTT.Rows.Add(Dr)
            CLB_Stores.DataSource = DTT

            CLB_Stores.DisplayMember = "StoreNa"
            CLB_Stores.ValueMember = "StoreID"

            ' An empty GoodIDTxt means a new item, so the lookup combos are bound and every field
            ' is reset; the Else branch handles an existing item.
            If GoodIDTxt.Text = "" Then

                DTT = LAN.ReturnDataTableWithRefresh("SELECT * FROM LayOutIDs ORDER BY LayOutNa", True, True, True, 30, False, True)

                CBLayOutID.DataSource = DTT
                CBLayOutID.DisplayMember = "LayOutNa"
                CBLayOutID.ValueMember = "LayOutID"

                DTT = LAN.ReturnDataTableWithRefresh("SELECT * FROM GoodTypes WHERE BasketItem=0 ORDER BY StateNa", True, True, True, 30, False, True)

                CBGoodTypeID.DataSource = DTT
                CBGoodTypeID.DisplayMember = "StateNa"
                CBGoodTypeID.ValueMember = "GoodTypeID"


                CBUnit.DataSource = FillUnitCombo()
                CBUnit.DisplayMember = "UnitNa"
                CBUnit.ValueMember = "UnitID"
                Butt_Barcode.Visible = False
                ' A new item takes the goods type currently selected in StorePOS, if there is one.
                If StorePOS.CBGoodType.SelectedValue IsNot Nothing Then
                    CBGoodTypeID.SelectedValue = StorePOS.CBGoodType.SelectedValue
                End If

                ' Unit ID 1 is the default unit for a new item.
                CBUnit.SelectedValue = 1

                PicM.Image = Nothing
                PicL.Image = Nothing

                TopicTxt.Text = ""
                TopicEnTxt.Text = ""
                TopicArTxt.Text = ""
                BrandTxt.Text = ""
                PriceTxt.Text = ""
                PriceKioskTxt.Text = ""
                DesTxt.Text = ""
                DesArTxt.Text = ""
                DesEnTxt.Text = ""

                OldPriceTxt.Text = 0
                TaxTxt.Text = 0
                CBActive.Checked = True
                CBActiveNet.Checked = False

                CBActiveKiosk.Checked = False
                CBSerialize.Checked = False
                CBShowBespoken.Checked = False
                CBProPosed.Checked = False
                CBBestSelling.Checked = False
                CBSelecteble.Checked = True

                SizeTypeIDVal.Value = 0

                ' For XFood, PicM starts with a 100x300 bitmap filled by a diagonal gradient from
                ' fully transparent white (alpha 0) to almost opaque white (alpha 250). The
                ' graphics object and brush are disposed, and the bitmap stays as the picture.
                If CLS_Corresponding.XFood Then
                    Dim color1 As Color = Color.FromArgb(0, 255, 255, 255)
                    Dim color2 As Color = Color.FromArgb(250, 255, 255, 255)
                    Dim myBitmap As New Bitmap(100, 300)

                    Dim myBrush As New Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(myBitmap.Width, myBitmap.Height), color1, color2)
                    Dim formGraphics As Graphics

                    formGraphics = Graphics.FromImage(myBitmap)

                    formGraphics.FillRectangle(myBrush, New RectangleF(0, 0, myBitmap.Width, myBitmap.Height))
                    formGraphics.Dispose()
                    myBrush.Dispose()
                    PicM.Image = myBitmap
                End If

                ' Marks the pictures as changed now, the same stamp the attach handler sets.
                LastImageUpdate = CurServerTime


            Else

                If Not Me.PrinterIDs Is Nothing Then

                    For dw = 0 To Me.CLB_Printers.Items.Count - 1
                        ' A printer entry is checked when the StoreID read through CBdrDawan2 from
                        ' that list item appears anywhere in PrinterIDs; IDs with no matching
                        ' entry are ignored.
                        Dim idx1 As Integer = Me.PrinterIDs.ToList.FindIndex(Function(f) f = CBdrDawan2(CLB_Printers.Items.Item(dw))("StoreID"))
                        If idx1 > -1 Then
                            Me.CLB_Printers.SetItemChecked(dw, True)
                        End If
                    Next
                End If

                If Not Me.StoreIDs Is Nothing Then

                    For dw = 0 To Me.CLB_Stores.Items.Count - 1
                        ' Store entries are checked the same way, against StoreIDs.
                        Dim idx1 As Integer = Me.StoreIDs.ToList.FindIndex(Function(f) f = CBdrDawan2(CLB_Stores.Items.Item(dw))("StoreID"))
                        If idx1 > -1 Then
                            Me.CLB_Stores.SetItemChecked(dw, True)
                        End If
                    Next
                End If

            End If

            ' This selects, rather than checks, the store entry whose ID equals CorrespondingID.
            CLB_Stores.SelectedValue = CLS_Corresponding.CorrespondingID
            Label3.Text = UnitBase

            ' The scoop number field and its label are tied to the LanguageArabic licence.
            If Not CheckLicence("LanguageArabic") Then
                NUDScoopNumber.Visible = False
                Label32.Visible = False
            End If
            If Not CheckLicence("Bespoken") Then
                Butt_Bespoken.Visible = False
                CBShowBespoken.Visible = False
            End If

            If Not LicenceBranches Then
                CLB_Stores.Visible = False
                Label31.Visible = False
            End If

            ' The NM module gets its own Arabic window and button captions and hides the brand,
            ' size type, preparation time and promotion fields.
            If CLS_Corresponding.AppModule = enuAppModule.NM Then
                Me.Text = "اضافة-تعديل سلع المطعم"
                Butt_Bespoken.Text = "رسالة الطلبية"
                BrandTxt.Visible = False

                SizeTypeIDVal.Visible = False
                NUDPreparationTime.Visible = False
                CBBestSelling.Visible = False
                CBProPosed.Visible = False
                Label5.Visible = False
                Label9.Visible = False
                Label27.Visible = False
            End If
            If Not LicenceNet.MarketEcom Then
                CBActiveNet.Visible = False
                NUDSpecialDiscountPer.Visible = False
                Label33.Visible = False
                Label35.Visible = False
            End If
            If Not CLS_Corresponding.XKiosk Then
                CBActiveKiosk.Visible = False
                NUDStoreKioskMinVal.Visible = False
                NUDSellingMinVal.Visible = False
                NUDSellingMaxVal.Visible = False
                Label24.Visible = False
                Lb_SellingMax.Visible = False
                Lb_SellingMin.Visible = False
                Label37.Visible = False
                PriceKioskTxt.Visible = False
            End If

        Catch ex As Exception
            ' Any failure during loading is reported through ErrorMsg; the focus call that follows
            ' still runs because it is outside the Try.
            ErrorMsg(ex, True)
        End Try
        Me.TopicTxt.Focus()

    End Sub
    ''' <summary>
    ''' One handler serves both attach buttons and tells them apart by the sender's Name.
    ''' </summary>
    Private Sub AttachImages_Click(sender As Button, e As EventArgs) Handles AttachM.Click, AttachL.Click

        Dim OpenFileDialog1 As New OpenFileDialog()
        OpenFileDialog1.Filter = "Picture Files(*.bmp;*.jpg;*.gif)|*.*"
        OpenFileDialog1.FilterIndex = 3
        OpenFileDialog1.RestoreDirectory = True
        ' Call the ShowDialog method to show the Open dialog box.
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim P As New FileInfo(OpenFileDialog1.FileName)
            ' The limits check the file size in bytes, 500,000 for PicM and 2,000,000 for PicL, so
            ' a 600,000-byte file is rejected for PicM but accepted for PicL.
            If sender.Name = AttachM.Name And P.Length > 500000.0 Then
                MsgBox("عدد بكسل الصورة كبير جدا اقل من 500 كيلو بكسل", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "RenreNo")
            ElseIf sender.Name = AttachL.Name And P.Length > 2000000.0 Then
                MsgBox("عدد بكسل الصورة كبير جدا اقل من 2 مليون بكسل", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "RenreNo")
            Else
                If sender.Name = AttachM.Name Then
                    ' Setting ImageLocation makes the PictureBox load the image from the chosen
                    ' path.
                    PicM.ImageLocation = OpenFileDialog1.FileName
                    LastImageUpdate = CurServerTime
                ElseIf sender.Name = AttachL.Name Then
                    PicL.ImageLocation = OpenFileDialog1.FileName
                    LastImageUpdate = CurServerTime
                End If

            End If
        End If
    End Sub


End Class
End Namespace
