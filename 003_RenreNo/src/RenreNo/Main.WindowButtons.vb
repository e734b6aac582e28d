' Handles the main window's caption buttons, fills the date and time labels, and paints a colour
' gradient across the header. GetDate reads the current time from GetTime(0), writes both labels
' and several shared time fields, and reports success as a Boolean. PageColor takes an integer
' code, picks text and gradient colours for its range, and rebuilds the header shape with a new
' gradient bitmap. It then calls ButtBack for each header control, so that each control's
' background continues the header colours at the control's position.
Imports System.Drawing.Drawing2D

Namespace RenreNo
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Height given to the rebuilt RectangleShape1 in PageColor.
    ''' </summary>
    Private hi As Integer
    ''' <summary>
    ''' Form handed to OpenForm after every maximize or restore toggle.
    ''' </summary>
    Private SubF As System.Windows.Forms.Form

    Public Sub Exit_But_Click(sender As Object, e As EventArgs) Handles Exit_But.Click
        Me.Close()

    End Sub
    Private Sub Minimize_Click(sender As Object, e As EventArgs) Handles Minimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub
    Private Sub Butt_User_Click(sender As Object, e As EventArgs) Handles Butt_User.Click
        ' ChangePass is closed before its properties are set, and then shown modally for the
        ' current user's PersonalID and SelectedRoll with PassWord set to True.
        ChangePass.Close()
        ChangePass.PersonalID = GB.CurrentUser.PersonalID
        ChangePass.RollID = GB.CurrentUser.SelectedRoll
        ChangePass.PassWord = True

        ChangePass.ShowDialog()
    End Sub
    Private Sub Butt_Help_Click(sender As Object, e As EventArgs) Handles Butt_Help.Click
        ' Process.Start runs whatever the resource string names through the shell.
        Process.Start(rm(276253))
    End Sub
    Private Sub Butt_Maximize_Click(sender As Object, e As EventArgs) Handles Butt_Maximize.Click

        ' Restoring does not bring back the earlier bounds: the window moves to the origin and
        ' takes the primary screen's full width and its height minus 40. On a 1920x1080 screen the
        ' window becomes 1920x1040.
        If Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal
            Me.Location = New Point(0, 0)
            Butt_Maximize.Image = My.Resources.Resources.max
            Me.Size = New Size(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height - 40)
        Else
            Me.WindowState = FormWindowState.Maximized
            Butt_Maximize.Image = My.Resources.Resources.max1
        End If
        ' Runs after both branches, so SubF is reopened once the window state has changed.
        OpenForm(SubF)
    End Sub


    Function GetDate() As Boolean
        Try
            ' The result is False when Times is Nothing, or when any step throws; in that case the
            ' exception is logged with its Source replaced.
            Date_Time = GetTime(0)
            If Not Date_Time.Times Is Nothing Then
                ' Select Case 0 with only Case Else always runs this block.
                Select Case 0
                    Case Else
                        TimeLab.Text = Date_Time.TimeH.Split(":")(0) & rm(135191) & Date_Time.TimeH.Split(":")(1)

                        If Sys.RTL = True Then
                            If Sys.Lang = MC.Language.Ar Then
                                DateLab.Text = Date_Time.Year & rm(3402) & Date_Time.Month & rm(3402) & Date_Time.Day
                            ElseIf Sys.Lang = MC.Language.Fa Then
                                DateLab.Text = Date_Time.YearFa & rm(3402) & Date_Time.YearEN & rm(3402) & Date_Time.DayFa
                            End If
                            ' The left edge of DateLab is set so its right edge meets TimeLab's
                            ' left edge. If RTL is on but the language is neither Ar nor Fa, the
                            ' text stays as it was and only the position changes.
                            DateLab.Location = New Point(TimeLab.Location.X - DateLab.Width, DateLab.Location.Y)
                        Else
                            DateLab.Text = Date_Time.DayEN & rm(198482) & Date_Time.MonthEN & rm(3402) & Date_Time.YearEN
                            DateLab.Location = New Point(TimeLab.Location.X - DateLab.Width, DateLab.Location.Y)
                        End If
                        TimeInt = Date_Time.Times.Replace(rm(28595), "")
                        ' Joins the hour and minute text before converting it, so "14" and "30"
                        ' give 1430.
                        dateINT = CInt(Date_Time.TimeH.Split(":")(0) & Date_Time.TimeH.Split(":")(1))
                        TimeInt2 = CInt(Date_Time.TimeH.Replace(rm(135191), ""))
                        ' Adding 100 and dropping the first character zero-pads each part to two
                        ' digits. An hour of 7 becomes 107, which yields "07".
                        TimeStrings = Date_Time.Times.Replace(rm(28595), "") & (CDbl(Date_Time.TimeH.Split(":")(0)) + 100).ToString.Substring(1) & (CDbl(Date_Time.TimeH.Split(":")(1)) + 100).ToString.Substring(1)
                        Return True
                End Select
            Else
                Return False
            End If
        Catch ex As Exception
            ex.Source = rm(276270)
            CurrentLogger.LogException(ex, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Code picks both the text colour and the gradient pair. The loc counter records how far the
    ''' method got, and it is appended to the exception Source if a step fails.
    ''' </summary>
    Private Sub PageColor(ByVal Code As Integer)
        Dim loc As Integer = 0

        Try
            Dim TextColor As Color

            Select Case True
                ' White text for codes 16 and up or below 6, teal for 6 to 15.
                Case Code >= 16 Or Code < 6
                    TextColor = Color.White
                Case Else
                    TextColor = Color.Teal
            End Select
            TimeLab.ForeColor = TextColor
            DateLab.ForeColor = TextColor
            LbStoreName.ForeColor = TextColor
            LabFullName.ForeColor = TextColor
            loc += 1
            Dim head As Point = New Point(0, 0)
            Dim tail As Point = New Point(0, RectangleShape1.Height)
            Dim headColor As Color = Color.FromArgb(255, 148, 190, 228)
            Dim tailColor As Color = Color.FromArgb(255, 204, 248, 255)
            loc += 1
            ' Every integer falls into exactly one of these branches, so the initial head and tail
            ' colours are always replaced.
            If Code >= 6 And Code < 8 Then
                headColor = Color.FromArgb(255, 110, 174, 233)
                tailColor = Color.FromArgb(255, 235, 249, 255)
            ElseIf Code >= 8 And Code < 10 Then
                headColor = Color.FromArgb(255, 177, 217, 238)
                tailColor = Color.FromArgb(255, 255, 255, 255)
            ElseIf Code >= 10 And Code < 16 Then
                headColor = Color.FromArgb(255, 162, 195, 239)
                tailColor = Color.FromArgb(255, 255, 254, 206)
            ElseIf Code >= 16 And Code < 18 Then
                headColor = Color.FromArgb(255, 134, 144, 224)
                tailColor = Color.FromArgb(255, 255, 201, 188)
            ElseIf Code >= 18 And Code < 20 Then
                headColor = Color.FromArgb(255, 58, 86, 177)
                tailColor = Color.FromArgb(255, 167, 152, 222)
            ElseIf Code >= 20 Or Code < 6 Then
                headColor = Color.FromArgb(255, 0, 3, 43)
                tailColor = Color.FromArgb(255, 106, 114, 181)
            End If
            loc += 1
            ' The per-pixel change of each channel down the shape's height. With a red of 148 at
            ' the head, 204 at the tail and a height of 100, aR is 0.56. The clamp below turns any
            ' falling channel's negative slope into 0.
            Dim aR As Double = CDbl(CInt(tailColor.R) - headColor.R) / CDbl(tail.Y - head.Y)
            If aR > 255.0 Then aR = 255.0 Else If aR < 0.0 Then aR = 0.0
            Dim aG As Double = CDbl(CInt(tailColor.G) - headColor.G) / CDbl(tail.Y - head.Y)
            If aG > 255.0 Then aG = 255.0 Else If aG < 0.0 Then aG = 0.0
            Dim aB As Double = CDbl(CInt(tailColor.B) - headColor.B) / CDbl(tail.Y - head.Y)
            If aB > 255.0 Then aB = 255.0 Else If aB < 0.0 Then aB = 0.0
            loc += 1
            ' The bitmap is sized from the old RectangleShape1 before that shape is disposed and
            ' replaced.
            Dim bmp As New Bitmap(RectangleShape1.Width, RectangleShape1.Height)
            Dim backBrush As LinearGradientBrush = New LinearGradientBrush(head, tail, headColor, tailColor)
            Dim gfx As Graphics = Graphics.FromImage(bmp)
            gfx.FillRectangle(backBrush, New RectangleF(0, 0, bmp.Width, bmp.Height))
            gfx.Dispose()
            backBrush.Dispose()
            loc += 1
            ' The old container and shape are disposed and rebuilt on every call. The new
            ' container is added to Controls again with the gradient bitmap as the shape's
            ' background.
            ShapeContainer1.Dispose()
            RectangleShape1.Dispose()
            RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
            RectangleShape1.BackColor = System.Drawing.Color.Black
            RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
            RectangleShape1.FillGradientColor = System.Drawing.Color.Black
            RectangleShape1.Location = New System.Drawing.Point(0, 0)
            RectangleShape1.Size = New System.Drawing.Size(ScreenWidth, hi)
            RectangleShape1.Name = rm(271455)
            RectangleShape1.BackgroundImage = bmp
            loc += 1
            ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
            ShapeContainer1.Location = New System.Drawing.Point(0, 0)
            ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
            ShapeContainer1.Name = rm(2055)
            ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape1})
            ShapeContainer1.Size = New System.Drawing.Size(1600, 835)
            ShapeContainer1.TabIndex = 3
            ShapeContainer1.TabStop = False
            Me.Controls.Add(Me.ShapeContainer1)
            RectangleShape1.Refresh()
            loc += 1
            ' Only the left-to-right layout changes direction and fonts here. The RTL case keeps
            ' the current settings.
            If Sys.RTL = True Then
            Else
                Me.RightToLeft = RightToLeft.No
                Me.RightToLeftLayout = False
                DateLab.Font = New Font(rm(272370), 22.75, FontStyle.Bold, GraphicsUnit.Point, 178)
                TimeLab.Font = New Font(rm(272370), 34, FontStyle.Bold, GraphicsUnit.Point, 178)
                LabFullName.Font = New Font(rm(272370), 25, System.Drawing.FontStyle.Regular, GraphicsUnit.Point, 178)
                LbStoreName.Font = New Font(rm(272370), 16, System.Drawing.FontStyle.Regular, GraphicsUnit.Point, 178)
            End If
            loc += 1
            ' Each ButtBack call returns a new bitmap that becomes the control's image or
            ' background. The two colours come from the header's head colour shifted by the slopes
            ' at the control's X position.
            Exit_But.BackgroundImage = ButtBack(Exit_But, headColor, aR, aG, aB, Exit_But.Width, Exit_But.Height)
            loc += 1
            Minimize.BackgroundImage = ButtBack(Exit_But, headColor, aR, aG, aB, Minimize.Width, Minimize.Height)
            loc += 1
            Butt_Maximize.BackgroundImage = ButtBack(Exit_But, headColor, aR, aG, aB, Butt_Maximize.Width, Butt_Maximize.Height)
            loc += 1
            Butt_Help.BackgroundImage = ButtBack(Exit_But, headColor, aR, aG, aB, Butt_Help.Width, Butt_Help.Height)
            loc += 1
            Butt_User.BackgroundImage = ButtBack(Exit_But, headColor, aR, aG, aB, Butt_User.Width, Butt_User.Height)
            loc += 1
            DateLab.Image = ButtBack(DateLab, headColor, aR, aG, aB, DateLab.Width, DateLab.Height)
            loc += 1
            TimeLab.Image = ButtBack(TimeLab, headColor, aR, aG, aB, TimeLab.Width, TimeLab.Height)
            loc += 1
            ' LbStoreName is skipped when its width is 0.
            If LbStoreName.Width > 0 Then LbStoreName.Image = ButtBack(LbStoreName, headColor, aR, aG, aB, LbStoreName.Width, LbStoreName.Height)
            loc += 1
            LabFullName.Image = ButtBack(LabFullName, headColor, aR, aG, aB, LabFullName.Width, LabFullName.Height)
            loc += 1
            PictureBox1.BackgroundImage = ButtBack(PictureBox1, headColor, aR, aG, aB, PictureBox1.Width, PictureBox1.Height)
            loc += 1

        Catch ex As Exception
            ex.Source = rm(276285) & loc
            CurrentLogger.LogException(ex, True)

        End Try
    End Sub

    ''' <summary>
    ''' pbb is late-bound as Object, so it needs Location and Width members at run time. W and H set
    ''' the size of the returned bitmap, and the caller owns it.
    ''' </summary>
    Private Function ButtBack(ByVal pbb As Object, ByVal Back_C As Color, ByVal aR As Double, ByVal aG As Double, ByVal aB As Double, ByVal W As Integer, ByVal H As Integer) As Image
        ' Channel value at the control's left edge: head R 148, aR 0.56 and X 100 give 148 + 56 =
        ' 204. Values are capped at 255, the most Color.FromArgb accepts.
        Dim R As Integer = Math.Min(255, CInt(CInt(Back_C.R) + (aR * pbb.Location.X)))
        Dim G As Integer = Math.Min(255, CInt(CInt(Back_C.G) + (aG * pbb.Location.X)))
        Dim B As Integer = Math.Min(255, CInt(CInt(Back_C.B) + (aB * pbb.Location.X)))
        ' The second colour uses the control's right edge, so the two colours span the control's
        ' horizontal extent. Because the slopes are clamped to zero or more, only the upper cap at
        ' 255 is needed.
        Dim R1 As Integer = Math.Min(255, CInt(CInt(Back_C.R) + (aR * (pbb.Location.X + pbb.Width))))
        Dim G1 As Integer = Math.Min(255, CInt(CInt(Back_C.G) + (aG * (pbb.Location.X + pbb.Width))))
        Dim B1 As Integer = Math.Min(255, CInt(CInt(Back_C.B) + (aB * (pbb.Location.X + pbb.Width))))
        Dim Back_C1 As New Color
        Back_C1 = Color.FromArgb(255, R, G, B)
        Dim Back_C2 As New Color
        Back_C2 = Color.FromArgb(255, R1, G1, B1)

        Dim bi As Image = New Bitmap(W, H)
        Dim gr As Graphics = Graphics.FromImage(bi)


        Dim gradient As Brush

        ' The brush runs from top to bottom, so the left-edge colour fills the top of the image
        ' and the right-edge colour the bottom.
        gradient = New LinearGradientBrush(New PointF(0.0F, 0.0F), New PointF(0.0F, bi.Height), Back_C1, Back_C2)


        gr.Dispose()
        gr = Graphics.FromImage(bi)
        gr.FillRectangle(gradient, New RectangleF(0.0F, 0.0F, bi.Width, bi.Height))
        gr.Dispose()
        gradient.Dispose()

        Return bi
    End Function

End Class
End Namespace
