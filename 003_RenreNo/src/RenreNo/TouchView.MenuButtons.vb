' Fills a touch-screen form with buttons for the items of a chosen menu, and lets a user with
' permission 1002 edit that menu by right-clicking it. The right-click path loads the menu's Menus
' row and the lookup tables into the shared LoadForm and shows it modally. After the user confirms
' with OK, the handler calls itself again with a saved copy of the pressed button and no mouse
' arguments. That second call takes the display path. The display path resets the highlight on the
' ucButton controls and queries the menu's content. It then replaces every earlier ButtonCont
' control with a new grid laid out from NoCol, whose buttons carry their data in a "#"-separated
' Tag.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Imaging
Imports Newtonsoft.Json
Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' sender.Tag must hold the numeric menu ID. e may be Nothing, which happens when the handler
    ''' replays itself after an edit, and that case always goes to the display branch.
    ''' </summary>
    Private Sub Button9_MouseDown(sender As Button, e As System.Windows.Forms.MouseEventArgs)
        Try
            ' Only Name and Tag are copied into the shared LTmpButton, which is enough to replay
            ' this press after LoadForm closes.
            LTmpButton = New Button
            LTmpButton.Name = sender.Name
            LTmpButton.Tag = sender.Tag
            Dim LMenuIndex As Integer = CInt(sender.Tag)
            ' And does not short-circuit, so ISAllowed(1002) runs on every press. A right-click
            ' without the permission is handled exactly like a left-click.
            If (e IsNot Nothing AndAlso e.Button = MouseButtons.Right) And C_Permission.ISAllowed(1002) Then
                ' Row 0 of this result is read without a check further down, so an ID with no
                ' Menus row raises an exception that the Catch reports.
                Dim LTmpTable As DataTable = C_DB.B_GetData("Select * from Menus where ID=" & LMenuIndex, True, True, True, 30, False, True)
                LoadForm.Close()
                If CLS_Data.UserLanguage = C_Language.EN Then LoadForm.Label2.Text = "تعديل عنصر"
                Dim LTmpDT As DataTable = C_DB.B_GetData("Select * from Layouts WHERE Status = 1", True, True, True, 30, False, True)
                LoadForm.CBLayout.DataSource = LTmpDT
                LoadForm.CBLayout.DisplayMember = "Title"
                LoadForm.CBLayout.ValueMember = "Layout"
                ' Category 2 is left out of the list, and an "All" row with a null MyIndex is
                ' added so the combo has an entry for an unset category.
                LTmpDT = C_DB.B_GetData("Select * from MenuCategories WHERE ID != 2 ", True, True, True, 30, False, True)
                Dim dr As DataRow = LTmpDT.NewRow
                dr("Title") = "All"
                dr("MyIndex") = System.DBNull.Value
                LTmpDT.Rows.Add(dr)
                LoadForm.CBCategory.DataSource = LTmpDT
                LoadForm.CBCategory.DisplayMember = "Title"
                LoadForm.CBCategory.ValueMember = "MyIndex"
                ' Two rows are added to the printer list: "All" with a null index and
                ' "PrintOnWays" with index 0. A menu whose PrinterID is null or 0 therefore still
                ' finds a matching item.
                LTmpDT = C_DB.B_GetData("Select MyIndex,PrinterName from Printers ", True, True, True, 30, False, True)
                Dim dr1 As DataRow = LTmpDT.NewRow
                dr1("PrinterName") = "All"
                dr1("MyIndex") = System.DBNull.Value
                LTmpDT.Rows.Add(dr1)
                Dim dr2 As DataRow = LTmpDT.NewRow
                dr2("PrinterName") = "PrintOnWays"
                dr2("MyIndex") = 0
                LTmpDT.Rows.Add(dr2)
                ' Both printer combos bind the same DataTable, so each needs its own
                ' BindingContext. Otherwise changing the selection in one would move the current
                ' row of the other.
                LoadForm.CBPrinterID.BindingContext = New BindingContext
                LoadForm.CBPrinterID.DataSource = LTmpDT
                LoadForm.CBPrinterID.DisplayMember = "PrinterName"
                LoadForm.CBPrinterID.ValueMember = "MyIndex"
                LoadForm.CBPrinterIDKiosk.BindingContext = New BindingContext
                LoadForm.CBPrinterIDKiosk.DataSource = LTmpDT
                LoadForm.CBPrinterIDKiosk.DisplayMember = "PrinterName"
                LoadForm.CBPrinterIDKiosk.ValueMember = "MyIndex"
                LoadForm.MidPic.Image = Nothing
                LoadForm.TopicTxt.Text = ""
                LTmpDT = C_DB.B_GetData("Select * from Stores ", True, True, True, 30, False, True)
                LoadForm.CLB_Stores.DataSource = LTmpDT
                LoadForm.CLB_Stores.DisplayMember = "Title"
                LoadForm.CLB_Stores.ValueMember = "MyIndex"
                LoadForm.Text = "تعديل عنصر الزر"
                ' From here on the menu row is copied into the editor. Nullable columns fall back
                ' to empty text, False, Nothing, 0 or -1 so that every control receives a value.
                LoadForm.GoodTypeIDTxt.Text = LTmpTable.Rows(0)("GoodTypeID")
                LoadForm.LastImageUpdate = If(LTmpTable.Rows(0)("LastImageUpdate") Is DBNull.Value, 0, LTmpTable.Rows(0)("LastImageUpdate"))
                LoadForm.TopicTxt.Text = LTmpTable.Rows(0)("Title")
                LoadForm.TopicEnTxt.Text = If(LTmpTable.Rows(0)("En_Title") Is DBNull.Value, "", LTmpTable.Rows(0)("En_Title"))
                LoadForm.TopicArTxt.Text = If(LTmpTable.Rows(0)("Ar_Title") Is DBNull.Value, "", LTmpTable.Rows(0)("Ar_Title"))
                LoadForm.CBLayout.SelectedValue = LTmpTable.Rows(0)("Layout")
                LoadForm.CBPrinterID.SelectedValue = LTmpTable.Rows(0)("PrinterID")
                LoadForm.CBPrinterIDKiosk.SelectedValue = LTmpTable.Rows(0)("PrinterIDKiosk")
                LoadForm.CBActive.Checked = LTmpTable.Rows(0)("Active")
                LoadForm.CBActiveNet.Checked = If(LTmpTable.Rows(0)("ActiveNet") Is DBNull.Value, False, LTmpTable.Rows(0)("ActiveNet"))
                LoadForm.CBActiveKiosk.Checked = If(LTmpTable.Rows(0)("ActiveKiosk") Is DBNull.Value, False, LTmpTable.Rows(0)("ActiveKiosk"))
                If LTmpTable.Rows(0)("Image") IsNot DBNull.Value Then
                    Dim imageBytes As Byte() = LTmpTable.Rows(0)("Image")
                    ' The decoded image is copied into a new Bitmap, which lets both the stream
                    ' and the decoded image be disposed while MidPic keeps a complete picture.
                    Using ms1 As MemoryStream = New MemoryStream(imageBytes)
                        Using Img = Image.FromStream(ms1)
                            LoadForm.MidPic.Image = New Bitmap(Img)
                        End Using
                    End Using
                End If
                ' The raw GIF bytes are stored on LoadForm alongside the GifPic preview built from
                ' them just below.
                LoadForm.Gif_Bytes = If(LTmpTable.Rows(0)("Gif_Bytes") Is DBNull.Value, Nothing, LTmpTable.Rows(0)("Gif_Bytes"))
                If LTmpTable.Rows(0)("Gif_Bytes") IsNot DBNull.Value Then
                    Dim gif As Byte() = LTmpTable.Rows(0)("Gif_Bytes")
                    ' The stream stays open, as GDI+ reads an animated GIF's frames from it.
                    Dim btm As New MemoryStream(gif)
                    LoadForm.GifPic.Image = Image.FromStream(btm)
                End If
                LoadForm.StoreIDs = If(LTmpTable.Rows(0)("StoreIDs") Is DBNull.Value, Nothing, LTmpTable.Rows(0)("StoreIDs"))
                ' The category combo is selected from the row's MyIndex column and falls on "All"
                ' when that value is null.
                LoadForm.CBCategory.SelectedValue = LTmpTable.Rows(0)("MyIndex")
                LoadForm.CBScoopActive.Checked = If(LTmpTable.Rows(0)("CBScoopActive") Is DBNull.Value, False, LTmpTable.Rows(0)("CBScoopActive"))
                LoadForm.CBSecondary.Checked = If(LTmpTable.Rows(0)("CBSecondary") Is DBNull.Value, False, LTmpTable.Rows(0)("CBSecondary"))
                LoadForm.CBSelectable.Checked = If(LTmpTable.Rows(0)("CBSelectable") Is DBNull.Value, False, LTmpTable.Rows(0)("CBSelectable"))
                ' Null discount percentages are assigned as -1 rather than 0.
                LoadForm.NUDDiscountPer.Value = If(LTmpTable.Rows(0)("NUDDiscountPer") Is DBNull.Value, -1, LTmpTable.Rows(0)("NUDDiscountPer"))
                LoadForm.NUDSpecialDiscountPer.Value = If(LTmpTable.Rows(0)("NUDSpecialDiscountPer") Is DBNull.Value, -1, LTmpTable.Rows(0)("NUDSpecialDiscountPer"))
                LoadForm.KioskIDs = If(LTmpTable.Rows(0)("KioskIDs") Is DBNull.Value, Nothing, LTmpTable.Rows(0)("KioskIDs"))
                LoadForm.PagesManagement = If(LTmpTable.Rows(0)("PagesManagement") Is DBNull.Value, Nothing, LTmpTable.Rows(0)("PagesManagement"))
                LoadForm.OffersManagement = If(LTmpTable.Rows(0)("OffersManagement") Is DBNull.Value, Nothing, LTmpTable.Rows(0)("OffersManagement"))
                LoadForm.Settings = If(LTmpTable.Rows(0)("Settings") Is DBNull.Value, Nothing, LTmpTable.Rows(0)("Settings"))
                LoadForm.Txt_Msg.Text = If(LTmpTable.Rows(0)("_Msg") Is DBNull.Value, "", LTmpTable.Rows(0)("_Msg"))
                If LTmpTable.Rows(0)("Color") IsNot DBNull.Value Then
                    ' The Color column is indexed as four values in the order A, R, G, B. For
                    ' example, {255, 0, 128, 255} gives an opaque color with red 0, green 128 and
                    ' blue 255, and By keeps the same order.
                    Dim LForeColor1 As Color = Color.FromArgb(CInt(LTmpTable.Rows(0)("Color")(0)), CInt(LTmpTable.Rows(0)("Color")(1)), CInt(LTmpTable.Rows(0)("Color")(2)), CInt(LTmpTable.Rows(0)("Color")(3)))
                    LoadForm.ColorSelectButt.BackColor = LForeColor1
                    LoadForm.By = New Byte() {LForeColor1.A, LForeColor1.R, LForeColor1.G, LForeColor1.B}
                End If
                ' On OK the connection is closed and this press is replayed without mouse
                ' arguments, which rebuilds the item grid so the edits show at once. The Arabic
                ' variant is used when UserLanguage is AR.
                If LoadForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Call C_DB.Close_Connection(True, True)
                    If CLS_Data.UserLanguage = C_Language.AR Then
                        Call Button9_MouseDownAr(LTmpButton, Nothing)
                    Else
                        Call Button9_MouseDown(LTmpButton, Nothing)
                    End If
                End If
            Else
                ' NoCol is recalculated only when PictureBox4 is wider than 160; otherwise the
                ' earlier value stays. For example, a MainForm width of 1500 gives 2 columns.
                If PictureBox4.Width > 160 Then
                    If MainForm.Width > 1590 Then
                        NoCol = 3
                    ElseIf MainForm.Width > 1440 Then
                        NoCol = 2
                    Else
                        NoCol = 1
                    End If
                End If
                ' Each control named ucButtonN is reset to R.png with black text. N from 1 to 3
                ' takes BackColors(N-1), so ucButton2 uses BackColors(1), and any other N becomes
                ' transparent.
                For Each LControl As Control In Me.Controls
                    If LControl.Name.Contains("ucButton") AndAlso LControl.Name.Replace("ucButton", "") <> "" Then
                        LControl.BackgroundImage = Image.FromFile(System.AppDomain.CurrentDomain.BaseDirectory & "\R.png")
                        LControl.ForeColor = Color.Black
                        Dim LButtLastIndex As Integer = CInt(LControl.Name.Replace("ucButton", "") - 1)
                        If LButtLastIndex >= 0 And LButtLastIndex < 3 Then
                            LControl.BackColor = BackColors(LButtLastIndex)
                        Else
                            LControl.BackColor = Color.Transparent
                        End If
                    End If
                Next
                ' The pressed button is highlighted only after the reset loop, so it is the only
                ' one showing O.png.
                sender.BackgroundImage = Image.FromFile(System.AppDomain.CurrentDomain.BaseDirectory & "\O.png")
                sender.ForeColor = Color.White
                Dim LSelectedStores As String = ""
                Dim LTmpTable As DataTable
                ' Menu ID -1 calls the stored procedure with an empty store filter and lists pages
                ' instead of the items of a category.
                If LMenuIndex = -1 Then
                    LTmpTable = C_DB.B_GetData("Call Sp_GetPageContent('" & LSelectedStores & "'," & LMenuIndex & ")", True, True, True, 30, False, True)
                Else
                    ' Non-super-admins see only menus whose StoreIDs text contains the current
                    ' store ID in hex. For example, store 26 matches "1A", and the match is on a
                    ' substring.
                    If Not C_Permission.ISSuperAdmin Then LSelectedStores = "AND (Menus.StoreIDs LIKE '%" & Hex(CLS_Data.StoreID) & "%' OR Menus.StoreIDs LIKE '%" & Hex(CLS_Data.StoreID) & "%')"
                    If CLS_Data.StoreLanguage = C_StoreLanguage.EN Then
                        ' For EN stores Category is a comma-separated list. Wrapping both the list
                        ' and the ID in commas matches whole entries only, so ID 5 is found in
                        ' ",3,5,12," but not in ",15,". Other stores compare Category to the ID
                        ' directly.
                        LTmpTable = C_DB.B_GetData("SELECT * FROM [DBO].[Fun_GetPageContent](" & CLS_Data.StoreID & ") WHERE 1=1 " & LSelectedStores & " AND charindex('," & LMenuIndex & ",',',' + Cast(Category as nvarchar(max)) + ',')>0", True, True, True, 30, False, True)
                    Else
                        LTmpTable = C_DB.B_GetData("SELECT * FROM [DBO].[Fun_GetPageContent](" & CLS_Data.StoreID & ") WHERE 1=1 " & LSelectedStores & " AND Category = " & LMenuIndex, True, True, True, 30, False, True)
                    End If
                End If
                ' On a Nothing result the method leaves here, before the old item buttons are
                ' removed, and it also skips the focus and scroll steps at the end.
                If LTmpTable Is Nothing Then
                    MsgBox(MSG_Info, MSG_Style, MSG_Caption)
                    Exit Sub
                End If
                Dim LCountI1 As Integer = 0
                Dim LButtList As New List(Of Button)
                ' Old item buttons are gathered into a list first and removed afterwards, because
                ' removing from Me.Controls while enumerating it would break the loop. Their
                ' images are disposed along with them.
                For Each LControl As Control In Me.Controls
                    If LControl.Name.Contains("ButtonCont") Then LButtList.Add(LControl)
                Next
                For LCountI1 = 0 To LButtList.Count - 1
                    Me.Controls.Remove(LButtList(LCountI1))
                    If LButtList(LCountI1).Image IsNot Nothing Then LButtList(LCountI1).Image.Dispose()
                    If LButtList(LCountI1).BackgroundImage IsNot Nothing Then LButtList(LCountI1).BackgroundImage.Dispose()
                    LButtList(LCountI1).Dispose()
                Next
                LCountI1 = 0
                For Each R As DataRow In LTmpTable.Rows
                    ' Rows with GoodTypeID -1 and no category (null, or nothing but commas) are
                    ' skipped without using up a grid position.
                    If R("GoodTypeID") = -1 AndAlso (R("Category") Is DBNull.Value OrElse R("Category").ToString.Replace(",", "") = "") Then Continue For
                    Dim ButtonCont As New Button
                    ButtonCont.Name = "ButtonCont" & LCountI1
                    ' The price is divided by CurrncyRate and shown with two decimals, so Price 30
                    ' at rate 3.75 shows "8.00". The quantity and product ID use F2, so 7 shows as
                    ' "7.00".
                    Dim LButtVal As String = R("Price")
                    If LMenuIndex = -1 Then
                        ButtonCont.Text = R("Title")
                    Else
                        If R.Table.Columns.Contains("ProductID") AndAlso Not R("QtyInStore") Is DBNull.Value Then
                            ButtonCont.Text = R("Title") & Chr(13) & Chr(10) & (CDbl(LButtVal) / CurrncyRate).ToString("0.00") & " " & CurrencyName & " " & CType(R("QtyInStore"), Integer).ToString("F2") & "  " & CType(R("ProductID"), Integer).ToString("F2") & " "
                        ElseIf Not R("QtyInStore") Is DBNull.Value Then
                            ButtonCont.Text = R("Title") & Chr(13) & Chr(10) & (CDbl(LButtVal) / CurrncyRate).ToString("0.00") & " " & CurrencyName & " " & CType(R("QtyInStore"), Integer).ToString("F2") & " "
                        Else
                            ButtonCont.Text = R("Title") & Chr(13) & Chr(10) & (CDbl(LButtVal) / CurrncyRate).ToString("0.00") & " " & CurrencyName
                        End If
                    End If
                    ButtonCont.BackgroundImage = Image.FromFile(System.AppDomain.CurrentDomain.BaseDirectory & "\R.png")
                    ButtonCont.BackgroundImageLayout = ImageLayout.Stretch
                    If R("Image") IsNot DBNull.Value Then
                        Dim imageBytes As Byte() = R("Image")
                        ' The stored image is scaled to a 50x50 thumbnail that owns its own
                        ' pixels, so the source image and stream can be disposed at once.
                        Dim ms As New MemoryStream(imageBytes)
                        Dim mBitmap As Image = Image.FromStream(ms)
                        Dim thumb As New Bitmap(mBitmap, New Size(50, 50))
                        mBitmap.Dispose()
                        ms.Dispose()
                        ButtonCont.Image = thumb
                    End If
                    ButtonCont.ImageAlign = ContentAlignment.BottomRight
                    ButtonCont.TextAlign = ContentAlignment.TopLeft
                    ButtonCont.RightToLeft = RightToLeft.Yes
                    ButtonCont.Size = New Size(137, 50)
                    ' In VB, (-LCountI1) Mod NoCol is zero or negative, so buttons step leftward
                    ' from the right edge and then wrap. With NoCol 3, indexes 0, 1 and 2 sit at x
                    ' offsets 0, -137 and -274 at y 10. Index 3 returns to offset 0 at y 62.
                    ButtonCont.Location = New Point(C_Permission.DefaultWidth - PictureBox4.Width - 5 - ButtonCont.Width + ((-LCountI1) Mod NoCol) * ButtonCont.Width, 10 + 52 * Math.Floor(LCountI1 / NoCol))
                    ButtonCont.FlatStyle = FlatStyle.Flat
                    ButtonCont.FlatAppearance.BorderSize = 0
                    ButtonCont.Font = New Font("Arial", 8, FontStyle.Bold)
                    ' The Tag packs seven fields, joined by "#", in a fixed order: Category,
                    ' GoodTypeID, Title, Price, NUDDiscountPer, PagesManagement and _Msg. Any
                    ' reader of the Tag must split it in this same order.
                    ButtonCont.Tag = R("Category") & "#" & R("GoodTypeID") & "#" & R("Title") & "#" & R("Price") & "#" & R("NUDDiscountPer") & "#" & R("PagesManagement") & "#" & R("_Msg")
                    ButtonCont.BackColor = Color.FromArgb(150, 255, 215, 0)
                    Me.Controls.Add(ButtonCont)
                    AddHandler ButtonCont.MouseDown, AddressOf Button9_Click
                    ' The counter advances only for buttons that are actually created, so skipped
                    ' rows leave no gaps in the grid.
                    LCountI1 += 1
                Next
            End If
        Catch ex As Exception
            ' The exception's Source is overwritten with a fixed label before it is reported.
            ex.Source = "DisplaySelectedGoods"
            Call MSG_OK_Data(ex, True)
        End Try
        ' These lines also run after a caught exception. They move focus to the selected-goods
        ' grid and scroll the form fully to the right.
        DGVSelectedGoods.Focus
        Me.HorizontalScroll.Value = Me.HorizontalScroll.Maximum

    End Sub

End Class
End Namespace
