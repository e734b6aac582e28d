' Rebuilds the row of goods-type buttons on the TabGoodType tab from a DataTable. It also sends
' each of the form's add buttons to its matching editor dialog. Create_Good_Type_Butt first
' removes and disposes the buttons it generated before, then builds one new button per row.
' ButtList, ButtListPos and the table rows share the same index. Add_Butt_Click shows the matching
' dialog modally, then reruns that list's search so the list reflects any edits.
Namespace RenreNo
    Partial Public Class MenuGoodSetting
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Starting location of each generated button, at the same index as ButtList and the source
        ''' row.
        ''' </summary>
        Dim ButtListPos() As Point
        Dim BtnDefaultSize As Size '按鈕存位
        ''' <summary>
        ''' Set to Rows.Count - 1, so an empty table gives -1, which makes both arrays empty and
        ''' skips the build loop.
        ''' </summary>
        Dim pos_index As Integer
        Dim ButtList() As Button '用來畫出按鈕

        Public Sub Create_Good_Type_Butt(ByVal _DT As DataTable)
            Try
                ' The buttons are copied to a list first, so removing controls inside the loop
                ' does not disturb enumeration of TabGoodType.Controls.
                Dim _buttlist As List(Of Button) = TabGoodType.Controls.OfType(Of Button).ToList
                For i = 0 To _buttlist.Count - 1
                    ' Only buttons whose name contains the generated prefix are removed; other
                    ' buttons on the tab are left in place.
                    If _buttlist.Item(i).Name.Contains(Language._Buttons.Name) Then
                        Dim _oldButt As Button = _buttlist.Item(i)
                        TabGoodType.Controls.Remove(_oldButt)
                        ' The font is taken before the button is disposed so it can be released
                        ' afterwards; each generated button owns the Font created for it below.
                        Dim _oldFont As Font = _oldButt.Font
                        If _oldButt.Image IsNot Nothing Then _oldButt.Image.Dispose()
                        _oldButt.Dispose()
                        _oldFont.Dispose()
                    End If
                Next
                pos_index = _DT.Rows.Count - 1
                ReDim ButtListPos(pos_index)
                ReDim ButtList(pos_index)
                For i = 0 To pos_index
                    Dim _Butt As New Button
                    _Butt.Name = Language._Buttons.Name & i
                    _Butt.Font = New Font(Language._Buttons.Font.Name, 14, FontStyle.Bold)
                    _Butt.Text = CStr(_DT.Rows(i)("CStorage_Name"))
                    _Butt.TextAlign = ContentAlignment.TopCenter
                    ' The Tag carries the row's IGood_Type_ID for the mouse and drag handlers.
                    _Butt.Tag = _DT.Rows(i)("IGood_Type_ID")
                    _Butt.Visible = True
                    _Butt.Size = New Size(70, 58)
                    If Not _DT.Rows(i)("Pic") Is DBNull.Value Then
                        Dim picimg() As Byte = CType(_DT.Rows(i)("Pic"), Byte()) 'DB拿圖片
                        Using ms As New System.IO.MemoryStream(picimg) '來到Stream
                            Using i_m As Image = Image.FromStream(ms) '來到i_m
                                ' The new Bitmap is a 45x45 copy, so it stays valid after the
                                ' Using blocks dispose the stream and the decoded source image.
                                Dim new_bm As New Bitmap(i_m, New Size(45, 45)) '來到new_bm
                                _Butt.Image = new_bm
                            End Using
                        End Using
                    End If
                    _Butt.ImageAlign = ContentAlignment.MiddleCenter
                    _Butt.FlatStyle = FlatStyle.Flat
                    _Butt.FlatAppearance.BorderSize = 1 ' 邊緣
                    TabGoodType.Controls.Add(_Butt)
                    ButtList(i) = _Butt
                    ' Each later button sits one default width further left: with PosXYAxis 1000
                    ' and width 70, i=0 is at x 680 and i=1 at x 610. All buttons share y = form
                    ' height - 90.
                    ButtList(i).Location = New Point(PosXYAxis - i * BtnDefaultSize.Width - 320, Me.Height - 90)
                    ButtListPos(i) = ButtList(i).Location
                    AddHandler _Butt.MouseDown, AddressOf OnMouseDown
                    AddHandler _Butt.MouseUp, AddressOf OnMouseUp
                    AddHandler _Butt.DragLeave, AddressOf OnPaletteDragLeave
                    AddHandler _Butt.MouseMove, AddressOf PicMouseMove
                Next
            Catch ex As Exception
                ' Any failure is logged and ends the loop; buttons already added stay on the tab.
                ex.Showlog(True)
            End Try
        End Sub

        ''' <summary>
        ''' One handler serves eight add buttons, and the branch is picked by comparing the sender's
        ''' name with each button's name.
        ''' </summary>
        Private Sub Add_Butt_Click(sender As Button, e As EventArgs) Handles AddButtBespoken.Click, AddButtGood.Click, AddButtGoodType.Click, AddButtIngredient.Click, AddButtPackage.Click, AddButtPacking.Click, AddButtScoop.Click, AddIngredientTypeButt.Click
            If sender.Name = AddButtGoodType.Name Then
                GoodTypeMenu.Close()
                If lo._Logined_Users.lo_USER_Name = eStaff_Level.system Then
                    GoodTypeMenu.Label2.Text = Language._Name
                End If
                ' Only this branch checks for OK before refreshing; the other branches refresh
                ' whatever the dialog returns.
                If GoodTypeMenu.ShowDialog(Me) = DialogResult.OK Then
                    ' Passing the search box as sender with no event args reruns the search as
                    ' though its text had changed.
                    Search_Text_Changed(SearchTxtGoodType, Nothing)
                End If
            ElseIf sender.Name = AddButtIngredient.Name Then
                IngredientMenu.Close()
                IngredientMenu.ShowDialog(Me)
                Search_Text_Changed(SearchTxtIngredient, Nothing)
            ElseIf sender.Name = AddIngredientTypeButt.Name Then
                IngredientTypeMenu.Close()
                Dim result1 = IngredientTypeMenu.ShowDialog(Me)
                Search_Text_Changed(SearchTxtIngredientType, Nothing)
            ElseIf sender.Name = AddButtGood.Name Then
                GoodMenu.Close()
                GoodMenu.ShowDialog(Me)
                Search_Text_Changed(SearchTxtGood, Nothing)
            ElseIf sender.Name = AddButtBespoken.Name Then
                BespokenMenu.Close()
                Dim _Result = BespokenMenu.ShowDialog(Me)
                Search_Text_Changed(SearchTxtBespoken, Nothing)
            ElseIf sender.Name = AddButtScoop.Name Then
                ScoopMenu.Close()
                ScoopMenu.ShowDialog(Me)
                Search_Text_Changed(SearchTxtScoop, Nothing)
            ElseIf sender.Name = AddButtPacking.Name Then
                PackingMenu.Close()
                Dim _Result = PackingMenu.ShowDialog(Me)
                Search_Text_Changed(SearchTxtPacking, Nothing)
            ElseIf sender.Name = AddButtPackage.Name Then
                PackageMenu.Close()
                Dim _Result = PackageMenu.ShowDialog(Me)
                Search_Text_Changed(SearchTxtPackage, Nothing)
            End If
        End Sub
    End Class
End Namespace
