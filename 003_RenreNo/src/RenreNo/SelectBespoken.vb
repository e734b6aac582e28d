' Shows a modal picker of packages from DataMdl.AllBespoken: each allowed item becomes a button
' tiled in columns of ten, and the choice comes back through BespokenID with DialogResult OK. A
' choice can come from clicking a button, from digits typed anywhere on the form, or from the text
' box confirmed by EnterButt. GoodBespoken and LastBespokenID must be set before the form loads,
' because the load step filters and colours the buttons with them.
Namespace RenreNo
Public Class SelectBespoken
    ''' <summary>
    ''' Codes allowed as buttons. Nothing, or a single entry that is blank once JGEC is removed,
    ''' means no limit.
    ''' </summary>
    Public GoodBespoken As String()
    ''' <summary>
    ''' Holds the selected code or title as text. Typed digits are appended to it, and clicks
    ''' replace it.
    ''' </summary>
    Public BespokenID As String
    Public GoodTopic As String
    ''' <summary>
    ''' Codes shown with the stronger magenta tint. It must not be Nothing, or FindIndex throws
    ''' during load.
    ''' </summary>
    Public LastBespokenID As List(Of Integer)

    Private Sub SelectBespoken_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub SelectForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.KeyPreview = True
            Me.Text = "انتخاب بسته " & GoodTopic
            Dim i As Integer = 0
            For j As Integer = 0 To DataMdl.AllBespoken.Length - 1
                ' Skips items whose CondType is false. It also skips items whose code is missing
                ' from a GoodBespoken list that is set and not blank.
                If Not DataMdl.AllBespoken(j).CondType OrElse (GoodBespoken IsNot Nothing AndAlso Not (GoodBespoken.Length = 1 And GoodBespoken(0).Replace(JGEC, "") = "") AndAlso GoodBespoken.ToList.FindIndex(Function(aa) aa = DataMdl.AllBespoken(j).Code) = -1) Then
                    Continue For
                End If
                Dim btn As New Button
                btn.Name = "224120" & DataMdl.AllBespoken(j).Code
                btn.Text = DataMdl.AllBespoken(j).Code & IJ & DataMdl.AllBespoken(j).Title & JGEC & (DataMdl.AllBespoken(j).Price / pscale).ToString("N0") & JGEC & CurrencyName
                btn.BackgroundImage = Image.FromFile(System.AppDomain.CurrentDomain.BaseDirectory & "\Resources\Mylaptopdell.jpg")
                btn.BackgroundImageLayout = ImageLayout.Stretch
                ' Items found in LastBespokenID get alpha 100 magenta; the rest get alpha 60 blue.
                Dim ix As Integer = LastBespokenID.FindIndex(Function(aa) aa = DataMdl.AllBespoken(j).Code)
                If ix = -1 Then
                    btn.BackColor = Color.FromArgb(60, 0, 0, 255)
                Else
                    btn.BackColor = Color.FromArgb(100, 255, 0, 255)
                End If
                btn.ForeColor = Color.Black
                btn.TextAlign = ContentAlignment.MiddleLeft
                btn.ImageAlign = ContentAlignment.MiddleRight
                btn.RightToLeft = RightToLeft.Yes
                btn.Size = New Size(150, 46)
                ' Fills columns of ten rows, each row 47 pixels tall. For example, the 14th button
                ' (i=13) goes to x=150*1=150 and y=47*3=141.
                btn.Location = New Point(btn.Width * Math.Floor(i / 10), 47 * (i Mod 10))
                btn.FlatStyle = FlatStyle.Flat
                btn.FlatAppearance.BorderSize = 0
                Dim fontFamily As String = "B Nazanin"
                Dim fontStyle As FontStyle = FontStyle.Regular
                btn.Font = New Font(fontFamily, 12, fontStyle)
                Dim mainBitmap As New Bitmap(btn.Width * 2, btn.Height)
                Dim graphicsImage = Graphics.FromImage(mainBitmap)
                ' The width limit is btn.Width minus -16, which is 166. Text is measured against
                ' the 300-pixel bitmap width.
                Dim textPadding As Integer = -16
                Dim stringWidth As Integer = graphicsImage.MeasureString(btn.Text, btn.Font, mainBitmap.Width).Width
                Dim i2 = 12
                ' Shrinks the font one point at a time from 12 until the measured text fits within
                ' 166 pixels.
                While stringWidth > btn.Width - textPadding
                    i2 -= 1
                    btn.Font = New Font(fontFamily, i2, fontStyle)
                    stringWidth = graphicsImage.MeasureString(btn.Text, btn.Font, mainBitmap.Width).Width
                End While
                graphicsImage.Dispose()
                mainBitmap.Dispose()
                btn.Tag = DataMdl.AllBespoken(j).Code
                Me.Controls.Add(btn)
                btn.BringToFront()
                ' The handler runs on MouseDown rather than Click, so a choice is made as soon as
                ' the button is pressed.
                AddHandler btn.MouseDown, AddressOf Me.BespokenOption_Click
                i += 1
            Next
            Me.AcceptButton = EnterButt
        Catch ex As Exception
            ExceptionHandling(ex, True)
        End Try
        ' Runs after the Try block, so the text box gets focus even if building the buttons
        ' failed.
        SpecialBespokenTxt.Focus()
    End Sub

    ''' <summary>
    ''' Because KeyPreview is set, this receives every digit typed on the form and appends it to
    ''' BespokenID.
    ''' </summary>
    Private Sub SpecialBespokenTxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        If CStr(e.KeyChar) >= "0" And CStr(e.KeyChar) <= "9" Then
            Try
                BespokenID &= Convert.ToChar(e.KeyChar)
            Catch ex As Exception
                BespokenID = ""
            End Try
        End If
    End Sub

    Private Sub BespokenOption_Click(sender As Button, e As System.EventArgs)
        ' The Tag holds the item's code. Setting DialogResult closes the modal form with that
        ' code.
        BespokenID = sender.Tag
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub EnterButt_Click(sender As Object, e As EventArgs) Handles EnterButt.Click
        If BespokenID = "" And SpecialBespokenTxt.Text.Replace(JGEC, "") = "" Then
            MsgBox("ابتدا بسته مطلوب را انتخاب و یا شماره آنرا وارد نمایید.", MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical, "توجه")
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Else
            ' Text in the box takes priority over any digits already gathered in BespokenID.
            If SpecialBespokenTxt.Text.Replace(JGEC, "") <> "" Then
                BespokenID = SpecialBespokenTxt.Text
            End If
            ' An entry matches an item by either its code as text or its exact title.
            Dim bespokenIndex As Integer = AllBespoken.ToList.FindIndex(Function(aa) CStr(aa.Code) = BespokenID Or aa.Title = BespokenID)
            If bespokenIndex > -1 Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                Try
                    ' If the entry converts to a number, it is treated as a wrong code and the
                    ' dialog is cancelled. If the conversion throws, the text is returned with OK.
                    Dim b As Integer = BespokenID
                    MsgBox("شماره بسته مورد نظر اشتباه است، لطفا مجددا بررسی نمایید.", MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "توجه")
                    BespokenID = ""
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Catch ex As Exception
                    Me.DialogResult = DialogResult.OK
                End Try
            End If
            SpecialBespokenTxt.Text = ""
        End If
    End Sub


    Private Sub SpecialBespokenTxt_GotFocus(sender As Object, e As EventArgs) Handles SpecialBespokenTxt.GotFocus
        BringToEnglishKeyboard()
    End Sub

    Private Sub SpecialBespokenTxt_TextChanged(sender As Object, e As EventArgs) Handles SpecialBespokenTxt.TextChanged
        ' Previews the title of the matching item while typing, and clears the label when nothing
        ' matches.
        Dim bespokenIndex As Integer = AllBespoken.ToList.FindIndex(Function(aa) CStr(aa.Code) = SpecialBespokenTxt.Text Or aa.Title = SpecialBespokenTxt.Text)
        If bespokenIndex > -1 Then
            Label1.Text = AllBespoken(bespokenIndex).Title
        Else
            Label1.Text = ""
        End If
    End Sub

    Private Sub EnterButt_GotFocus(sender As Object, e As EventArgs) Handles EnterButt.GotFocus
        ' Clears any result already set, so reaching the button does not by itself close the
        ' dialog.
        Me.DialogResult = Windows.Forms.DialogResult.None
    End Sub
End Class
End Namespace
