' Responds to a click on a group button by highlighting it and laying out one page of product
' buttons for that group. The clicked button's Tag picks the page of DTGood to show. A Tag of -1
' selects a separate table query instead, and each shown row fills one numbered slot j. A slot
' button and its label are created and wired to OrderAddInDisplay only once. Later calls reuse
' them and refresh only text, font, colour and tag. Slots past the last shown row are hidden.
Imports CalraRel
Imports CalraRel.POSService
Imports CalraRel.Encryption

Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaced on every call by a new button that copies the clicked button's name and tag.
    ''' </summary>
    Private BtnNew As Button
    ''' <summary>
    ''' Background for unselected group buttons. It is read from disk on first use, then shared by
    ''' all of them.
    ''' </summary>
    Private BtnClrImage As Image
    ''' <summary>
    ''' Background for the selected group button, loaded once in the same way as BtnClrImage.
    ''' </summary>
    Private BtnClr1Image As Image

    Private Sub TouchView_Paint(ByVal sender As Button, ByVal e As System.EventArgs)
        Dim x, y As Integer
        Dim n As Integer
        Dim j As Integer
        Dim dt As DataTable
        Dim Stt As Boolean
        Dim objImage As Bitmap
        Dim objGraphics As Graphics
        Dim ytintuyetdoi As Integer
        Dim CountColor As Integer
        ' Fifteen translucent colours. Indices 0 to 8 follow the layout zones picked at 109 to
        ' 117, and indices 9 to 14 are used when barcode printing is on.
        Dim colors As Color() = New Color() {Color.FromArgb(150, &HC8, &HD7, 0), Color.FromArgb(150, &H32, &HD7, &H96), Color.FromArgb(150, &H96, &HD7, &H32), Color.FromArgb(150, &H32, &H32, &H32), Color.FromArgb(150, &HC8, &HC8, &HC8), Color.FromArgb(150, &H64, &H64, &H64), Color.FromArgb(150, &HC8, 0, &HC8), Color.FromArgb(150, 0, &HC8, &HC8), Color.FromArgb(150, &HC8, &HC8, 0), Color.FromArgb(150, 0, &H64, &H91), Color.FromArgb(150, 0, &HC0, &H80), Color.FromArgb(150, 0, &HAA, &HFA), Color.FromArgb(150, &H5A, &HC8, &HFF), Color.FromArgb(150, &H7D, &HD7, &HFF), Color.FromArgb(150, &HC8, &HE8, &HFF)}
        Try
            BtnNew = New Button
            BtnNew.Name = sender.Name
            BtnNew.Tag = sender.Tag
            ' Resets every group button (name contains BtnStt) to the unselected look before the
            ' sender is highlighted at 39.
            For Each Obj As Control In Me.Controls
                If Obj.Name.Contains(Langguage.RecourceManager.GetString("BtnStt", Langguage.MyCul)) Then
                    If BtnClrImage Is Nothing Then BtnClrImage = Image.FromFile(AppDomain.CurrentDomain.BaseDirectory & Langguage.RecourceManager.GetString("BtnClr", Langguage.MyCul))
                    Obj.BackgroundImage = BtnClrImage
                    Obj.ForeColor = Color.Black
                    n = CDbl(Obj.Name.Replace(Langguage.RecourceManager.GetString("BtnStt", Langguage.MyCul), "")) - 1
                    Obj.BackColor = Color.Transparent
                End If
            Next
            If BtnClr1Image Is Nothing Then BtnClr1Image = Image.FromFile(AppDomain.CurrentDomain.BaseDirectory & Langguage.RecourceManager.GetString("BtnClr1", Langguage.MyCul))
            sender.BackgroundImage = BtnClr1Image
            sender.ForeColor = Color.White

            ' A Tag of -1 means the restaurant table listing; any other value is a 1-based page
            ' number. A non-numeric Tag throws here, and the handler at 196 catches it.
            y = CInt(sender.Tag)
            j = 0
            ' Collects the slot buttons that already exist, so slots left over from a longer
            ' earlier page can be hidden at 190.
            Dim ListPbTinhTien As New List(Of Control)
            For Each Obj As Control In Me.Controls
                If Obj.Name.Contains(Langguage.RecourceManager.GetString("PbTngMon", Langguage.MyCul)) Or Obj.Name.Contains(Langguage.RecourceManager.GetString("LblTngMon", Langguage.MyCul)) Then
                    ListPbTinhTien.Add(Obj)
                End If
            Next
            ' If no product buttons exist yet, they are created in this pass. Otherwise the
            ' existing buttons are reused, and only their text, font, colour and tag change.
            ' Slots that have no button yet are still created.
            If ListPbTinhTien.Count = 0 Then Stt = True
            j = 0
            x = 0
            dt = DTGood
            ' For y = -1 the rows come from dbQueryMeat instead of DTGood, and slots are numbered
            ' from 0 with no paging.
            If y = -1 Then
                dt = dbQueryMeat(Langguage.RecourceManager.GetString("TableRestaurant", Langguage.MyCul), True, True, True, 30, False, True)
                x = 0
                j = 0
            End If
            ' x counts rows seen so far. j is the slot the current row goes into.
            For Each Row As DataRow In dt.Rows
                If y = -1 Then
                    ' Rows with an empty name skip Continue without advancing x. The table slots
                    ' therefore stay contiguous.
                    If Row(Langguage.RecourceManager.GetString("TenHang", Langguage.MyCul)) Is DBNull.Value OrElse Row(Langguage.RecourceManager.GetString("TenHang", Langguage.MyCul)).ToString.Replace(Langguage.RecourceManager.GetString("NotValue", Langguage.MyCul), "") = "" Then Continue For
                Else
                    ' A page holds P = 80 - NumOfColumnDefault * 9 rows. With NumOfColumnDefault =
                    ' 0 and y = 2, only rows 80 to 159 are shown. Earlier rows leave j negative,
                    ' and row 80 lands in slot 0.
                    If x < (y - 1) * (80 - NumOfColumnDefault * 9) Or x >= y * (80 - NumOfColumnDefault * 9) Then
                        x += 1
                        j = x - (y - 1) * (80 - NumOfColumnDefault * 9)
                        Continue For
                    End If
                End If

                Dim Btn As New Button
                Dim lblTT As New Label
                ' Looks for an existing button named for slot j. If one is found, it and its child
                ' label replace the fresh controls made above.
                For Each Obj As Control In Me.Controls
                    If Obj.Name = Langguage.RecourceManager.GetString("PbTngMon", Langguage.MyCul) & j Then
                        Obj.Visible = True
                        ' If no button has this slot's name, which happens on the first pass or for a
                        ' slot not made before, the New Button above is used. It is set up in the
                        ' creation branch.
                        Btn = Obj
                        For Each Ctl As Control In Btn.Controls
                            If Ctl.Name = Langguage.RecourceManager.GetString("LblTngMon", Langguage.MyCul) & j Then
                                lblTT = Ctl

                                Exit For
                            End If
                        Next
                        Exit For
                    End If
                Next
                Btn.Text = ""
                If cvgs.HienThiTenHang Then
                    lblTT.Text = Row(Langguage.RecourceManager.GetString("TenHang", Langguage.MyCul)) & vbNewLine & Row(Langguage.RecourceManager.GetString("Gia", Langguage.MyCul))
                    lblTT.TextAlign = ContentAlignment.MiddleLeft
                Else : lblTT.Text = Row(Langguage.RecourceManager.GetString("Gia", Langguage.MyCul)) 'Phiên bản Siêu Thị 
                End If

                ' Creation branch. It runs on the first pass, or for a fresh button that has not
                ' yet been added to the form.
                If Stt OrElse Btn.Parent Is Nothing Then
                    'Parent Buton
                    Btn.Name = Langguage.RecourceManager.GetString("PbTngMon", Langguage.MyCul) & CStr(j)
                    lblTT.Name = Langguage.RecourceManager.GetString("LblTngMon", Langguage.MyCul) & CStr(j)
                    Btn.BackgroundImage = Image.FromFile(AppDomain.CurrentDomain.BaseDirectory & Langguage.RecourceManager.GetString("BtnClr2", Langguage.MyCul))
                    Btn.BackgroundImageLayout = ImageLayout.Stretch
                    Btn.RightToLeft = RightToLeft.Yes
                    Btn.Size = New Size(110, 45) ' Kick thước của Button
                    lblTT.Size = New Size(125, 35)
                    lblTT.Location = New Point(-10, 0)
                    ' Slots fill three zones from the right edge, and C stands for
                    ' NumOfColumnDefault. Zone one holds slots below 30 - 2C, in columns of 15 - C
                    ' rows. Zone two holds columns of 4 - C rows, starting at row 11 and three
                    ' button widths in. Zone three starts eight widths in. For C = 0, slot 17 sits
                    ' in column 1, row 2, at (width - 225, 95), with colour index 1.
                    If j < 30 - NumOfColumnDefault * 2 Then ' j : số hiệu của Button
                        Btn.Location = New Point(CInt(NumOfPixcelWidth - Btn.Width - Math.Floor(j / (15 - NumOfColumnDefault)) * Btn.Width - 5), (Btn.Height) * (j Mod (15 - NumOfColumnDefault)) + 5) ' Dời Button từ 20 trở đi theo cột
                        ytintuyetdoi = Math.Floor(j / (15 - NumOfColumnDefault)) ' Nhóm 2 cột mỗi cột 10 dòng từ 40->59 là nhóm thứ 3 ytit =2
                    ElseIf j >= 50 - NumOfColumnDefault * 7 Then
                        Btn.Location = New Point(CInt(NumOfPixcelWidth - 8 * Btn.Width - Math.Floor((j - 50 + NumOfColumnDefault * 7) / (15 - NumOfColumnDefault)) * Btn.Width - 5), (Btn.Height * ((j - 50 + NumOfColumnDefault * 7) Mod (15 - NumOfColumnDefault)) + 5))
                        ytintuyetdoi = Math.Floor((j - 50 + NumOfColumnDefault * 7) / (15 - NumOfColumnDefault)) + 7
                    Else
                        Btn.Location = New Point(CInt(NumOfPixcelWidth - 3 * Btn.Width - Math.Floor((j - 30 + NumOfColumnDefault * 2) / (4 - NumOfColumnDefault)) * Btn.Width - 5), (Btn.Height * 11 + Btn.Height * ((j - 30 + NumOfColumnDefault * 2) Mod (4 - NumOfColumnDefault)) + 5))
                        ytintuyetdoi = Math.Floor((j - 30 + NumOfColumnDefault * 2) / (4 - NumOfColumnDefault)) + 2
                    End If

                    ' In barcode mode the colour index becomes MaSoNguyen mod 6 + 9, which is
                    ' always 9 to 14.
                    If cvgs.PrintMabarcode And Row(Langguage.RecourceManager.GetString("MaSoNguyen", Langguage.MyCul)) > -1 Then
                        ytintuyetdoi = Row(Langguage.RecourceManager.GetString("MaSoNguyen", Langguage.MyCul)) Mod (colors.Length - 9) + 9
                    End If
                    CountColor = colorNewest.ToList.FindIndex(Function(ms As MauSac) ms.MaPhanLoai = Row(Langguage.RecourceManager.GetString("MaPhanLoaiMon", Langguage.MyCul)))
                    ' This colour is provisional. The colour set at 177 to 181 overrides it for
                    ' every row.
                    If Not cvgs.PrintMabarcode Then Btn.BackColor = colors(ytintuyetdoi)
                    lblTT.BackColor = Color.Transparent

                    ' Handlers are attached only when the controls are created. Reused buttons
                    ' therefore never get OrderAddInDisplay twice.
                    AddHandler Btn.MouseDown, AddressOf OrderAddInDisplay 'MouseDown
                    AddHandler lblTT.MouseDown, AddressOf OrderAddInDisplay 'MouseDown
                    Me.Controls.Add(Btn)
                    Btn.Controls.Add(lblTT)

                    lblTT.BringToFront()
                Else
                    ' Reused buttons keep their position, but the colour index still has to be
                    ' recomputed from j for the colour choice at 181.
                    If j < 30 - NumOfColumnDefault * 2 Then
                        ytintuyetdoi = Math.Floor(j / (15 - NumOfColumnDefault))
                    ElseIf j >= 50 - NumOfColumnDefault * 7 Then
                        ytintuyetdoi = Math.Floor((j - 50 + NumOfColumnDefault * 7) / (15 - NumOfColumnDefault)) + 7
                    Else
                        ytintuyetdoi = Math.Floor((j - 30 + NumOfColumnDefault * 2) / (4 - NumOfColumnDefault)) + 2
                    End If
                    If cvgs.PrintMabarcode And Row(Langguage.RecourceManager.GetString("MaSoNguyen", Langguage.MyCul)) > -1 Then
                        ytintuyetdoi = Row(Langguage.RecourceManager.GetString("MaSoNguyen", Langguage.MyCul)) Mod (colors.Length - 9) + 9
                    End If
                End If
                lblTT.Font = New System.Drawing.Font(Langguage.RecourceManager.GetString("FontBtn", Langguage.MyCul), 12.0!, System.Drawing.FontStyle.Bold)
                objImage = New Bitmap(Btn.Width * 2, Btn.Height)
                objGraphics = Graphics.FromImage(objImage)


                ' Shrinks the font from 12 through 10, 9 and 8 to 7 points until the measured text
                ' fits. For the 125-pixel label, the text fits once it is at most 117 pixels wide.
                If cvgs.LuuTenDayDu Then
                    'Chức năng thay đổi fontsize tự động 
                    Dim lenght As Integer
                    Dim padding As Integer = 8

                    ' The measurement wraps at the bitmap width, which is twice the button width
                    ' (220). A long name can therefore measure as wide as 220 and still force
                    ' smaller fonts.
                    lenght = objGraphics.MeasureString(lblTT.Text, lblTT.Font, objImage.Width).Width
                    If lenght > (lblTT.Width - padding) Then
                        lblTT.Font = New System.Drawing.Font(Langguage.RecourceManager.GetString("FontBtn", Langguage.MyCul), 10.0!, System.Drawing.FontStyle.Bold)
                        lenght = objGraphics.MeasureString(lblTT.Text, lblTT.Font, objImage.Width).Width
                        If lenght > (lblTT.Width - padding) Then
                            lblTT.Font = New System.Drawing.Font(Langguage.RecourceManager.GetString("FontBtn", Langguage.MyCul), 9.0!, System.Drawing.FontStyle.Bold)
                            lenght = objGraphics.MeasureString(lblTT.Text, lblTT.Font, objImage.Width).Width
                            If lenght > (lblTT.Width - padding) Then
                                lblTT.Font = New System.Drawing.Font(Langguage.RecourceManager.GetString("FontBtn", Langguage.MyCul), 8.0!, System.Drawing.FontStyle.Bold)
                                lenght = objGraphics.MeasureString(lblTT.Text, lblTT.Font, objImage.Width).Width
                                If lenght > (lblTT.Width - padding) Then
                                    lblTT.Font = New System.Drawing.Font(Langguage.RecourceManager.GetString("FontBtn", Langguage.MyCul), 7.0!, System.Drawing.FontStyle.Bold)
                                End If
                            End If
                        End If
                    End If
                Else
                    lblTT.Font = New System.Drawing.Font(Langguage.RecourceManager.GetString("FontBtn", Langguage.MyCul), 10.0!, System.Drawing.FontStyle.Bold)
                End If
                ' The bitmap exists only for measuring text, so it and its Graphics are released
                ' for every row.
                objGraphics.Dispose()
                objImage.Dispose()

                ' Every table slot gets colour 0, whatever the layout zone.
                If y = -1 Then 'Nhóm nào cũng có Tất toán chung
                    Btn.BackColor = colors(0)
                Else
                    ' In barcode mode, a MaLoai found in colorNewest supplies its own colour.
                    ' Otherwise the zone or barcode index from colors is used.
                    CountColor = colorNewest.ToList.FindIndex(Function(ms As MauSac) ms.MaLoai = Row(Langguage.RecourceManager.GetString("MaLoai", Langguage.MyCul)))
                    If CountColor > -1 And cvgs.PrintMabarcode Then Btn.BackColor = colorNewest(CountColor).MauSacLoai Else Btn.BackColor = colors(ytintuyetdoi)
                End If
                ' Packs name, MaSoNguyen, price, MaPhanLoaiMon and DinhLuong, joined by
                ' SeperateCharacter. The label gets the same string, since a click on either
                ' control reaches OrderAddInDisplay.
                Btn.Tag = Row(Langguage.RecourceManager.GetString("TenHang", Langguage.MyCul)) & Langguage.RecourceManager.GetString("SeperateCharacter", Langguage.MyCul) & Row(Langguage.RecourceManager.GetString("MaSoNguyen", Langguage.MyCul)) & Langguage.RecourceManager.GetString("SeperateCharacter", Langguage.MyCul) & Row(Langguage.RecourceManager.GetString("Gia", Langguage.MyCul)) & Langguage.RecourceManager.GetString("SeperateCharacter", Langguage.MyCul) & Row(Langguage.RecourceManager.GetString("MaPhanLoaiMon", Langguage.MyCul)) & Langguage.RecourceManager.GetString("SeperateCharacter", Langguage.MyCul) & Row(Langguage.RecourceManager.GetString("DinhLuong", Langguage.MyCul))
                lblTT.Tag = Row(Langguage.RecourceManager.GetString("TenHang", Langguage.MyCul)) & Langguage.RecourceManager.GetString("SeperateCharacter", Langguage.MyCul) & Row(Langguage.RecourceManager.GetString("MaSoNguyen", Langguage.MyCul)) & Langguage.RecourceManager.GetString("SeperateCharacter", Langguage.MyCul) & Row(Langguage.RecourceManager.GetString("Gia", Langguage.MyCul)) & Langguage.RecourceManager.GetString("SeperateCharacter", Langguage.MyCul) & Row(Langguage.RecourceManager.GetString("MaPhanLoaiMon", Langguage.MyCul)) & Langguage.RecourceManager.GetString("SeperateCharacter", Langguage.MyCul) & Row(Langguage.RecourceManager.GetString("DinhLuong", Langguage.MyCul))

                x = x + 1
                ' Keeps j relative to the page start, matching the calculation at 68.
                If y = -1 Then j = x Else j = x - (y - 1) * (80 - NumOfColumnDefault * 9)
            Next

            ' Hides collected buttons from position j onward. If the page starts past the data,
            ' say 100 rows with y = 3 and P = 80, j ends at -60. The guard then skips the negative
            ' positions, and every collected button is hidden.
            For x = j To ListPbTinhTien.Count - 1
                If x >= 0 Then
                    ListPbTinhTien(x).Visible = False
                End If
            Next

        Catch ex As Exception
            ' Tags the error with the handler name before passing it to the shared handler.
            ex.Source = "TouchView_Paint"
            ExceptionHandle(ex, True)
        End Try

        ' Returns focus to the selected-goods grid, even after an error.
        DGVSelectedGoods.Focus()
    End Sub

End Class
End Namespace
