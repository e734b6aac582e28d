' Load1 prepares the main form's startup state. It loads the message table for the configured
' language and creates the item buttons, opens the database, and applies the user and
' single-instance checks. It then reads a comma-separated settings file: its first line holds
' numeric values, and later marker lines each introduce groups of four lines (texts, prices,
' weight flags, exclusion flags) that are copied into parallel lists. It then chooses a reference
' width and height from the primary screen and returns the result of GetDate. Close_button lays
' out the header controls as offsets from that reference width, so it expects biaozhuWidth to have
' been set by Load1 first.
Namespace RenreNo
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False when the database did not open, when the user check fails, when another
    ''' instance is running, or when GetDate returns False. It returns True only when GetDate
    ''' returns True, and a failure while reading the settings file does not change the result.
    ''' </summary>
    Public Function Load1() As Boolean


        ' The message table is loaded before anything else because the single-instance check below
        ' reads entry 41 from it.
        MessageTable.LoadTable(SysConfig.LanguageId)
        ' Fills every existing slot of btnItem with a new ItemButton, so the array must already
        ' have its size.
        For i = 0 To btnItem.Length - 1
            btnItem(i) = New ItemButton
        Next

        TitleText = PubLib.LanguageManager.Caption(271991)

        SetBACz(My.Application.Info.DirectoryPath + PubLib.LanguageManager.Caption(272277), My.Application.Info.DirectoryPath + PubLib.LanguageManager.Caption(272300))


        ' The open result is kept but checked only after SetWorkDirectory, so the work directory
        ' is set even when the database fails to open.
        Dim dbOpened As Boolean = OpenDB()

        SetWorkDirectory(My.Application.Info.DirectoryPath + PubLib.LanguageManager.Caption(272300))

        If Not dbOpened Then Return False

        ' And does not short-circuit, so GetUser(10) always runs. Load1 stops only when GetUser
        ' fails and User_CN is non-empty; with an empty User_CN it continues even after a failed
        ' GetUser.
        If Not GetUser(10) And User_CN <> "" Then Return False

        If Not SysConfig.BaoLiuChengXu Then

            ' More than one process with this assembly name means another copy is running. Message
            ' 41 is stored in User_CN before returning False.
            If Process.GetProcessesByName(My.Application.Info.AssemblyName).Length > 1 Then

                User_CN = MessageTable.Table(41)
                Return False
            End If
        End If

        ' The key sequence is sent only while NumLock is off.
        If Not Control.IsKeyLocked(Keys.NumLock) Then KeyboardHelper.PressKeys(PubLib.LanguageManager.Caption(272670))


        Try

            ' Any exception here, such as a missing file, too few lines or a bad number, goes to
            ' Catchr. Startup then continues with whatever fields were set before the failure.
            Dim Lines() As String = System.IO.File.ReadAllLines(AppDomain.CurrentDomain.BaseDirectory + PubLib.LanguageManager.Caption(271822))

            ' For a first line "5,100,200", mima is 5, ctime is 100 and expdate is 200.
            ' numbertosolder and StartupMode become 0, because only three fields exist and each
            ' needs more than 3 or 4 fields.
            mima = CInt(Lines(0).Split(",")(0))
            If Lines(0).Split(",").Length > 2 Then
                BACH_Regedit.BACH.ctime = CLng(Lines(0).Split(",")(1))
                BACH_Regedit.BACH.expdate = CLng(Lines(0).Split(",")(2))
            End If
            Yezhen.numbertosolder = If(Lines(0).Split(",").Length > 3, CInt(Lines(0).Split(",")(3)), 0)
            SysConfig.StartupMode = If(Lines(0).Split(",").Length > 4, CInt(Lines(0).Split(",")(4)), 0)
            ' Every line is compared exactly against each marker. A matching block always reads
            ' the following lines, so a marker too close to the end raises an index error and ends
            ' the scan.
            For ki = 0 To Lines.Length - 1
                If Lines(ki) = PubLib.LanguageManager.Caption(47115) Then

                    Dim itext() As String = Lines(ki + 1).Split(",")

                    Dim iy() As String = Lines(ki + 2).Split(",")
                    Dim ig() As String = Lines(ki + 3).Split(",")
                    Dim itextDelExclude() As String = Lines(ki + 4).Split(",")
                    itemtext = New List(Of String)
                    itemprice = New List(Of Byte)
                    ifweight = New List(Of Boolean)
                    itextDelExcludePrice = New List(Of Boolean)
                    ' Only this block requires more than one text field. With a single field, the
                    ' four lists are still replaced but left empty.
                    If itext.Length > 1 Then

                        For i = 0 To itext.Length - 1
                            itemtext.Add(itext(i))
                            ' The price and weight strings are converted implicitly to Byte and
                            ' Boolean, so a price outside 0 to 255 or an unparsable flag throws.
                            ' Both lines need at least as many fields as the text line.
                            itemprice.Add(iy(i))
                            ifweight.Add(ig(i))
                            ' The flag is True only when the field exists and is non-empty. An
                            ' exclusion line "a,,b" against four texts gives True, False, True,
                            ' False.
                            itextDelExcludePrice.Add(If(itextDelExclude.Length > i AndAlso itextDelExclude(i) <> "", True, False))
                        Next

                    End If

                ElseIf Lines(ki) = PubLib.LanguageManager.Caption(272685) Then

                    Dim itext() As String = Lines(ki + 1).Split(",")

                    Dim iy() As String = Lines(ki + 2).Split(",") 'i price
                    Dim ig() As String = Lines(ki + 3).Split(",") 'i weight
                    Dim itextDelExclude() As String = Lines(ki + 4).Split(",")
                    itemtext3 = New List(Of String)
                    itemprice3 = New List(Of Byte)
                    ifweight3 = New List(Of Boolean)
                    itextDelExcludePrice3 = New List(Of Boolean)

                    For i = 0 To itext.Length - 1
                        itemtext3.Add(itext(i))
                        itemprice3.Add(iy(i))
                        ifweight3.Add(ig(i))
                        itextDelExcludePrice3.Add(If(itextDelExclude.Length > i AndAlso itextDelExclude(i) <> "", True, False))
                    Next

                ElseIf Lines(ki) = PubLib.LanguageManager.Caption(217774) Then

                    Dim itext() As String = Lines(ki + 1).Split(",")

                    Dim iy() As String = Lines(ki + 2).Split(",")
                    Dim ig() As String = Lines(ki + 3).Split(",")
                    Dim itextDelExclude() As String = Lines(ki + 4).Split(",")
                    itemtextCoinvalue = New List(Of String)
                    itempriceCoinvalue = New List(Of Byte)
                    ifweightCoinvalue = New List(Of Boolean)
                    itextDelExcludePriceCoinvalue = New List(Of Boolean)

                    For i = 0 To itext.Length - 1
                        itemtextCoinvalue.Add(itext(i))
                        itempriceCoinvalue.Add(iy(i))
                        ifweightCoinvalue.Add(ig(i))
                        itextDelExcludePriceCoinvalue.Add(If(itextDelExclude.Length > i AndAlso itextDelExclude(i) <> "", True, False))
                    Next

                ElseIf Lines(ki) = PubLib.LanguageManager.Caption(272702) Then


                    Dim itext() As String = Lines(ki + 1).Split(",")

                    Dim iy() As String = Lines(ki + 2).Split(",")
                    Dim ig() As String = Lines(ki + 3).Split(",")
                    Dim itextDelExclude() As String = Lines(ki + 4).Split(",")
                    itemtextTiyan = New List(Of String)
                    itempriceTiyan = New List(Of Byte)
                    ifweightTiyan = New List(Of Boolean)
                    itextDelExcludePriceTiyan = New List(Of Boolean)

                    For i = 0 To itext.Length - 1
                        itemtextTiyan.Add(itext(i))
                        itempriceTiyan.Add(iy(i))
                        ifweightTiyan.Add(ig(i))
                        itextDelExcludePriceTiyan.Add(If(itextDelExclude.Length > i AndAlso itextDelExclude(i) <> "", True, False))
                    Next

                ElseIf Lines(ki) = PubLib.LanguageManager.Caption(272715) Then

                    Dim itext() As String = Lines(ki + 1).Split(",")

                    Dim iy() As String = Lines(ki + 2).Split(",")
                    Dim ig() As String = Lines(ki + 3).Split(",")
                    Dim itextDelExclude() As String = Lines(ki + 4).Split(",")
                    itemtextCC = New List(Of String)
                    itempriceCC = New List(Of Byte)
                    ifweightCC = New List(Of Boolean)
                    itextDelExcludePriceCC = New List(Of Boolean)

                    For i = 0 To itext.Length - 1
                        itemtextCC.Add(itext(i))
                        itempriceCC.Add(iy(i))
                        ifweightCC.Add(ig(i))
                        itextDelExcludePriceCC.Add(If(itextDelExclude.Length > i AndAlso itextDelExclude(i) <> "", True, False))
                    Next

                ElseIf Lines(ki) = PubLib.LanguageManager.Caption(272740) Then

                    Dim itext() As String = Lines(ki + 1).Split(",")

                    Dim iy() As String = Lines(ki + 2).Split(",")
                    Dim ig() As String = Lines(ki + 3).Split(",")
                    Dim itextDelExclude() As String = Lines(ki + 4).Split(",")
                    itemtextCardBinding = New List(Of String)
                    itempriceCardBinding = New List(Of Byte)
                    ifweightCardBinding = New List(Of Boolean)
                    itextDelExcludePriceCardBinding = New List(Of Boolean)

                    For i = 0 To itext.Length - 1
                        itemtextCardBinding.Add(itext(i))
                        itempriceCardBinding.Add(iy(i))
                        ifweightCardBinding.Add(ig(i))
                        itextDelExcludePriceCardBinding.Add(If(itextDelExclude.Length > i AndAlso itextDelExclude(i) <> "", True, False))
                    Next

                ElseIf Lines(ki) = PubLib.LanguageManager.Caption(149279) Then


                    ' One marker covers all button groups, with group i starting at line ki+1+i*4.
                    ' With three groups, these are lines ki+1 to ki+4, ki+5 to ki+8 and ki+9 to
                    ' ki+12, so twelve lines must follow.
                    For i = 0 To btnitemtext.Length - 1

                        Dim itext() As String = Lines(ki + 1 + i * 4).Split(",")
                        Dim iy() As String = Lines(ki + 2 + i * 4).Split(",")
                        Dim ig() As String = Lines(ki + 3 + i * 4).Split(",")

                        Dim itextDelExclude() As String = Lines(ki + 4 + i * 4).Split(",")
                        btnitemtext(i) = New List(Of String)
                        btnitemprice(i) = New List(Of Byte)
                        btnifweight(i) = New List(Of Boolean)
                        btnitemtextDelExcludePrice(i) = New List(Of Boolean)
                        For b = 0 To itext.Length - 1
                            btnitemtext(i).Add(itext(b))
                            btnitemprice(i).Add(iy(b))
                            btnifweight(i).Add(ig(b))
                            btnitemtextDelExcludePrice(i).Add(If(itextDelExclude.Length > b AndAlso itextDelExclude(b) <> "", True, False))
                        Next

                    Next

                ElseIf Lines(ki) = PubLib.LanguageManager.Caption(8896) Then
                    ' Guarded against the marker being the last line, and only the text before the
                    ' first tab is kept.
                    If Lines.Length > ki + 1 Then SysConfig.rejinfo = Lines(ki + 1).Split(vbTab)(0)


                End If
            Next


        Catch ex As Exception
            ' Source is overwritten so Catchr reports this settings step rather than the original
            ' origin.
            ex.Source = PubLib.LanguageManager.Caption(272757)
            Catchr(ex, True)
        End Try


        standardScreenHeight = Screen.PrimaryScreen.Bounds.Height '得到當前設備分辨率高
        standardScreenWidth = Screen.PrimaryScreen.Bounds.Width '得到當前設備分辨率寬

        ' The fixed 1024 by 768 reference applies only when rejsize is g1024, the screen is not
        ' 1024 wide, and ScreenFacetoFace(1024, 768) returns True. Otherwise the real screen
        ' bounds are used.
        If SysConfig.rejsize = tianosize.g1024 And standardScreenWidth <> 1024 Then


            If ScreenFacetoFace(1024, 768) Then

                biaozhuWidth = 1024
                biaozhuHeight = 768
            Else
                biaozhuWidth = Screen.PrimaryScreen.Bounds.Width
                biaozhuHeight = Screen.PrimaryScreen.Bounds.Height
            End If
        Else
            biaozhuWidth = Screen.PrimaryScreen.Bounds.Width
            biaozhuHeight = Screen.PrimaryScreen.Bounds.Height
        End If

        If GetDate() Then
            TFDB(PubLib.LanguageManager.Caption(272768), False, True, True, 30, False, True)

            ' With info1p 2 the threshold is 200, so an XishuCheck of 150 shows SC20(Xishu), while
            ' 250 shows Xishu unchanged.
            TFDB(PubLib.LanguageManager.Caption(272883) & If(XishuCheck < SysConfig.info1p * 100, SC20(Xishu), Xishu) & PubLib.LanguageManager.Caption(273339), False, True, True, 30, False, True)
            Return True
        Else

            Return False
        End If
    End Function

    ''' <summary>
    ''' Every position is subtracted from biaozhuWidth. With a width of 1024, DateLab sits at x 865,
    ''' TimeLab at 524, both name labels at 16, the close button at 781 and the reduce button at
    ''' 744.
    ''' </summary>
    Private Sub Close_button()
        Me.BackgroundImage = Image.FromFile(System.AppDomain.CurrentDomain.BaseDirectory + PubLib.LanguageManager.Caption(271276)) '圖片文件說明

        DateLab.Font = New Font(PubLib.LanguageManager.Caption(1529), 14, FontStyle.Bold) '設置日期和時間和操作員的大小和粗體及顏色、位置
        DateLab.Location = New Point(biaozhuWidth - 159, 10)
        TimeLab.Font = New Font(PubLib.LanguageManager.Caption(1529), 25, FontStyle.Bold)
        TimeLab.Location = New Point(biaozhuWidth - 500, 0)
        LabFullName.Font = New Font(PubLib.LanguageManager.Caption(1529), 14, FontStyle.Bold)
        LabFullName.Location = New Point(biaozhuWidth - 1008, 14)
        ' The store name label is placed at the same point as LabFullName, so the two overlap.
        LbStoreName.Location = New Point(biaozhuWidth - 1008, 14) '店鋪

        RectangleShape1.BackgroundImage = Image.FromFile(System.AppDomain.CurrentDomain.BaseDirectory + PubLib.LanguageManager.Caption(273603)) '圖片文件說明
        RectangleShape1.Height = 50

        Dim ClosePic As New Button
        Dim ReducePic As New Button
        ClosePic.FlatStyle = FlatStyle.Flat

        ReducePic.FlatStyle = FlatStyle.Flat
        ' These transparent values are replaced by Black further down, so the buttons end up
        ' black.
        ClosePic.BackColor = Color.Transparent '背景色为透明色，使底图能显示 
        ReducePic.BackColor = Color.Transparent '背景色为透明色，使底图能显示 
        ClosePic.Location = New Point(biaozhuWidth - 243, 0) '關閉按鈕
        ReducePic.Location = New Point(biaozhuWidth - 280, 0) '縮小按鈕

        ClosePic.Image = Image.FromFile(System.AppDomain.CurrentDomain.BaseDirectory + PubLib.LanguageManager.Caption(271319)) '關閉圖片文件說明
        ReducePic.Image = Image.FromFile(System.AppDomain.CurrentDomain.BaseDirectory + PubLib.LanguageManager.Caption(273642)) '縮小圖片文件說明

        ' Each button takes the size of its loaded image, so a different image file changes the
        ' button size.
        ClosePic.Size = ClosePic.Image.Size
        ReducePic.Size = ReducePic.Image.Size

        ClosePic.BackColor = Color.Black
        ReducePic.BackColor = Color.Black
        ' The buttons are added straight to the form's controls, and each call of this method adds
        ' another pair.
        Me.Controls.Add(ClosePic)

        Me.Controls.Add(ReducePic)
    End Sub
End Class
End Namespace
