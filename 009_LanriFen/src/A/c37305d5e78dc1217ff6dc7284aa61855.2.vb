Imports System.IO
Imports System.Text
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media


Namespace A
Partial Module c37305d5e78dc1217ff6dc7284aa61855

    ''' <summary>
    ''' Logs an exception to ERROR.log beside the executable and shows a right-to-left dialog when
    ''' the flag is True. Text and style are picked by substring match on the message, which is
    ''' case-sensitive and depends on the message language. The outer catch swallows everything, so
    ''' this never throws to its caller.
    ''' </summary>
    Public Sub c61ba90f001b3b84b800ed40e2c389895(c36307175508208111322a71b736fca03 As Exception, Optional cd0d4fcea5ad6fdfce2aa2cd9fcc2e628 As Boolean = False)
        Try


            If c36307175508208111322a71b736fca03.Message.Contains("A task was canceled") Then
                ' A canceled task is logged but never shown, whatever the caller passed.
                cd0d4fcea5ad6fdfce2aa2cd9fcc2e628 = False
                ca75ba595435709878de1d67d8a86b84d = CType(MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Question, MsgBoxStyle)
                c4e2e9bcd4e05dab57d44135169aef29a = c7e5815a90ed250c7524d3d621f8e7115.c58faba10f6546ee3e87a99cf16529ba6.ToString
            ElseIf c36307175508208111322a71b736fca03.Message.Contains("Unable to connect to the remote server") Then
                ca75ba595435709878de1d67d8a86b84d = CType(MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Question, MsgBoxStyle)
                c4e2e9bcd4e05dab57d44135169aef29a = c7e5815a90ed250c7524d3d621f8e7115.c58faba10f6546ee3e87a99cf16529ba6.ToString
            ElseIf c36307175508208111322a71b736fca03.Message.Contains("Error trying to process") Or c36307175508208111322a71b736fca03.Message.Contains("جهت پي‌گيري پيغام مربوط به سيستم جامع شتاب") Then
                ca75ba595435709878de1d67d8a86b84d = CType(MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Question, MsgBoxStyle)
                c4e2e9bcd4e05dab57d44135169aef29a = c7e5815a90ed250c7524d3d621f8e7115.c71350e8855e9232aeae5ebaa0b26fa0e.ToString
            Else
                ca75ba595435709878de1d67d8a86b84d = MsgBoxStyle.Exclamation
                c4e2e9bcd4e05dab57d44135169aef29a = "Unexpected Error. Contact Admin"
            End If


            Dim trace As StackTrace = New StackTrace(c36307175508208111322a71b736fca03, True)
            ' Only the last five characters of the stack trace text are kept.
            Dim MError As String = Right(trace.ToString, 5)
            Dim MAdditionalInfo As String = ""
            Try

                Dim ERRORFILEADDRESS As String = My.Application.Info.DirectoryPath & "\ERROR.log"
                If System.IO.File.Exists(ERRORFILEADDRESS) Then
                    ' The whole file is read just to measure it. Past 10,000,000 bytes it is
                    ' renamed aside and a new file starts.
                    If System.IO.File.ReadAllBytes(ERRORFILEADDRESS).Length > 10000000 Then
                        ' Rollover uses the VB Rename, which throws if the target name already
                        ' exists. The two stamp values must differ between rollovers, or the inner
                        ' catch shows a box and this entry is not written.
                        Rename(ERRORFILEADDRESS, ERRORFILEADDRESS & "@" & c2365ce7a35342e3934ec4f170c5176bb & "@" & c261c1b32e895c552e7751329f5bb88ad & ".log")
                    End If
                End If


                ' Append creates the file when it is missing.
                Using errStream As New FileStream(ERRORFILEADDRESS, System.IO.FileMode.Append)
                    Using errWriter As New StreamWriter(errStream, Encoding.UTF8)
                        ' One record per call: stamp, stamp, message, an always-empty info field,
                        ' Source only when it is not Nothing, then the stack tail, ending in
                        ' "%&&&%". Messages may hold line breaks, so readers must split records on
                        ' that end marker rather than on lines.
                        errWriter.WriteLine(c2365ce7a35342e3934ec4f170c5176bb & "****" & c261c1b32e895c552e7751329f5bb88ad & "****" & c36307175508208111322a71b736fca03.Message & "****" & MAdditionalInfo & If(c36307175508208111322a71b736fca03.Source IsNot Nothing, "****" & c36307175508208111322a71b736fca03.Source, "") & "****" & MError & "%&&&%")
                    End Using
                End Using


                If cd0d4fcea5ad6fdfce2aa2cd9fcc2e628 = True Then
                    MsgBox(c4e2e9bcd4e05dab57d44135169aef29a, MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "خطا")
                End If


            Catch exx As Exception
                ' Reached when renaming or writing fails. This box appears even when the caller
                ' asked for no dialog.
                Dim rslt As MsgBoxResult = MsgBox(exx.Message, MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "خطا")
            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Appends one line to LOG.txt in the base directory, with the same 10,000,000-byte rollover as
    ''' the error log. Failures go to the error log with no dialog.
    ''' </summary>
    Public Sub c9f8bcfb637386a84888a5c9d5aaf95ed(cc8cffa17895b2f6e2c479e9d7ca93b28 As String)
        Try
            Dim FILELOCATION As String = System.AppDomain.CurrentDomain.BaseDirectory & "LOG.txt"

            If System.IO.File.Exists(FILELOCATION) Then
                If System.IO.File.ReadAllBytes(FILELOCATION).Length > 10000000 Then
                    Rename(FILELOCATION, FILELOCATION & "@" & c2365ce7a35342e3934ec4f170c5176bb & "@" & c261c1b32e895c552e7751329f5bb88ad & ".log")
                End If
            End If

            Dim fStream As FileStream
            Dim sWriter As StreamWriter
            If Not System.IO.File.Exists(FILELOCATION) Then
                fStream = New FileStream(FILELOCATION, FileMode.Create)
                sWriter = New StreamWriter(fStream)
            Else
                fStream = New FileStream(FILELOCATION, FileMode.Append)
                sWriter = New StreamWriter(fStream)
            End If
            sWriter.WriteLine(cc8cffa17895b2f6e2c479e9d7ca93b28)
            sWriter.Flush()
            sWriter.Close()
            fStream.Close()

        Catch ex As Exception
            ' This tag is written into the error log record and tells which helper failed.
            ex.Source = "5119948e1e984de100851964193df83c2e1652dcf0713f8701d3adecf6345cb2"
            c61ba90f001b3b84b800ed40e2c389895(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a borderless, transparent text box used as a label. With the scale flag, width, left
    ''' and font size are multiplied by the first factor, and height and top by the second. For
    ''' example, width 200 with factor 1.5 gives 300. Only the left and top margins are set.
    ''' </summary>
    Public Function cd930f5ea6b57fbbaa5c5c4c58b633d63(ByVal c0f53f504a0e667b74939a070d69af93a As Integer, _
                                                 ByVal cd9245eb8943e006c30de96c978aaf0cd As Integer, _
                                                 ByVal c51014ea48453e7f4a45911224da0e372 As Integer, _
                                                 ByVal c60191131a09a2f8ca7016581100456df As Integer, _
                                                 ByVal c9498f16a84acaf174563ecdeaaa239ac As String, _
                                                 ByVal ca41f09bfa85a78b5928a6b140e78d704 As String, _
                                                 ByVal c72ab89cd31e4c0949ba21a6e5df1a211 As String, _
                                                 ByVal c00bf5bd00d2f50bf94098b610213b6af As Integer, _
                                                 ByVal cd814440f63b14e58ae1f8d153f142d3b As TextAlignment, _
                                                 ByVal c48dcdd15208962f68fea318ef4d0f4e8 As Brush, ByVal c4435278ec68f6307ebdf541ed83bb685 As Boolean, _
                                                 Optional c3e09db7e74cc59b564e310c5a4006f79 As System.Windows.FlowDirection = System.Windows.FlowDirection.LeftToRight, _
                                                 Optional c1a9c391fa2dd3ed699067bf163ef37f8 As Integer = 0, _
                                                 Optional c5e4180026551447b3447e42e52438e00 As TextWrapping = TextWrapping.NoWrap) As System.Windows.Controls.TextBox
        Dim r As New System.Windows.Controls.TextBox

        Try
            r.FlowDirection = c3e09db7e74cc59b564e310c5a4006f79
            r.Background = Brushes.Transparent
            r.Foreground = c48dcdd15208962f68fea318ef4d0f4e8
            r.TextAlignment = cd814440f63b14e58ae1f8d153f142d3b
            r.Text = c9498f16a84acaf174563ecdeaaa239ac
            r.Name = ca41f09bfa85a78b5928a6b140e78d704
            r.VerticalAlignment = VerticalAlignment.Top
            r.HorizontalAlignment = HorizontalAlignment.Center
            If c4435278ec68f6307ebdf541ed83bb685 = True Then
                r.Width = c51014ea48453e7f4a45911224da0e372 * ScreenScale.WidthRatio
                r.Height = c60191131a09a2f8ca7016581100456df * ScreenScale.HeightRatio
                r.Margin = New System.Windows.Thickness(c0f53f504a0e667b74939a070d69af93a * ScreenScale.WidthRatio, cd9245eb8943e006c30de96c978aaf0cd * ScreenScale.HeightRatio, 0, 0)
                r.FontSize = c00bf5bd00d2f50bf94098b610213b6af * ScreenScale.WidthRatio
            Else
                r.Width = c51014ea48453e7f4a45911224da0e372
                r.Height = c60191131a09a2f8ca7016581100456df
                r.Margin = New System.Windows.Thickness(c0f53f504a0e667b74939a070d69af93a, cd9245eb8943e006c30de96c978aaf0cd, 0, 0)
                r.FontSize = c00bf5bd00d2f50bf94098b610213b6af
            End If
            r.FontFamily = New System.Windows.Media.FontFamily(c72ab89cd31e4c0949ba21a6e5df1a211)
            r.BorderThickness = New System.Windows.Thickness(0)
            ' Clicks and touches pass through to whatever lies beneath.
            r.IsHitTestVisible = False
            r.TextWrapping = c5e4180026551447b3447e42e52438e00
            ' Zero leaves the z-index at its default.
            If c1a9c391fa2dd3ed699067bf163ef37f8 <> 0 Then
                System.Windows.Controls.Panel.SetZIndex(r, c1a9c391fa2dd3ed699067bf163ef37f8)
            End If
        Catch ex As Exception
            ex.Source = "e48495c94009e6f790fbd5eec06c48748ec59d9fb83cc071f3991d0ef4833c5c"
            c61ba90f001b3b84b800ed40e2c389895(ex)
        End Try
        Return r
    End Function

    ''' <summary>
    ''' Loads Resources/&lt;name&gt;.png and sizes it. A width or height of 0 uses the bitmap's
    ''' pixel size, unscaled even when scaling is on. The scale flag defaults to True here.
    ''' </summary>
    Public Function c29de9362aa68b980c75b9888559b0c09(ByVal c0f53f504a0e667b74939a070d69af93a As Integer, _
                                                      ByVal cd9245eb8943e006c30de96c978aaf0cd As Integer, _
                                                      ByVal c51014ea48453e7f4a45911224da0e372 As Integer, _
                                                      ByVal c60191131a09a2f8ca7016581100456df As Integer, _
                                                      ByVal ca41f09bfa85a78b5928a6b140e78d704 As String, _
                                                      ByVal cb2175be790234d386c55fa3ad2bd581a As String, _
                                                      Optional c4435278ec68f6307ebdf541ed83bb685 As Boolean = True) As System.Windows.Controls.Image
        Dim img As New System.Windows.Controls.Image

        Try
            img.Name = ca41f09bfa85a78b5928a6b140e78d704
            img.VerticalAlignment = VerticalAlignment.Top
            img.HorizontalAlignment = HorizontalAlignment.Center

            Dim Src As Media.Imaging.BitmapImage = New System.Windows.Media.Imaging.BitmapImage
            Src = LoadImage("Resources/" & cb2175be790234d386c55fa3ad2bd581a & ".png", Media.Imaging.Rotation.Rotate0)
            img.Source = Src

            ' Only a given width switches to Fill, which stretches the image to the exact box and
            ' may distort it. With width 0 the default stretch stays.
            If c51014ea48453e7f4a45911224da0e372 > 0 Then
                img.Stretch = System.Windows.Media.Stretch.Fill
            End If

            If c4435278ec68f6307ebdf541ed83bb685 = True Then
                img.Width = If(c51014ea48453e7f4a45911224da0e372 = 0, Src.PixelWidth, c51014ea48453e7f4a45911224da0e372 * ScreenScale.WidthRatio)
                img.Height = If(c60191131a09a2f8ca7016581100456df = 0, Src.PixelHeight, c60191131a09a2f8ca7016581100456df * ScreenScale.HeightRatio)
                img.Margin = New System.Windows.Thickness(c0f53f504a0e667b74939a070d69af93a * ScreenScale.WidthRatio, cd9245eb8943e006c30de96c978aaf0cd * ScreenScale.HeightRatio, 0, 0)
            Else
                img.Width = If(c51014ea48453e7f4a45911224da0e372 = 0, Src.PixelWidth, c51014ea48453e7f4a45911224da0e372)
                img.Height = If(c60191131a09a2f8ca7016581100456df = 0, Src.PixelHeight, c60191131a09a2f8ca7016581100456df)
                img.Margin = New System.Windows.Thickness(c0f53f504a0e667b74939a070d69af93a, cd9245eb8943e006c30de96c978aaf0cd, 0, 0)
            End If
        Catch ex As Exception
            ex.Source = ""
            c61ba90f001b3b84b800ed40e2c389895(ex)
        End Try
        Return img
    End Function

    ''' <summary>
    ''' Builds a three-column string table: "n - name" in Row, quantity with its unit in Product,
    ''' and amount with its currency suffix in Amount.
    ''' </summary>
    Public Function cfbc244ebe32062d1a8e34c21d2b44b22(ByVal c9f1bd540ab62c543ba5becd1adc39730() As c37305d5e78dc1217ff6dc7284aa61855.cc3043767e7723d33b021cb7e628b39ee) As DataTable 'creating datatable from factor rows
        Try
            Dim extraTotal As Integer
            Dim dt As New DataTable
            With dt
                .Columns.Add("Row")
                .Columns.Add("Product")
                .Columns.Add("Amount")
                Dim n As Integer = 1
                For Each item As A.c37305d5e78dc1217ff6dc7284aa61855.cc3043767e7723d33b021cb7e628b39ee In c9f1bd540ab62c543ba5becd1adc39730
                    ' Extras are summed across all items. An Integer overflow lands in the catch
                    ' and the method returns Nothing.
                    extraTotal += item.ce142246fe283a06cf1618ec38599fd46
                    Dim row As DataRow = .NewRow
                    row("Row") = n & " - " & item.c582e13d3c77db126587dbb5a136882e5
                    ' Any language value other than En takes the Persian unit labels and the other
                    ' suffix.
                    If cf2c726005d70f0d41903b7308749b340.c29d163aec72a633a83933718699a66b1 = c37305d5e78dc1217ff6dc7284aa61855.cb94c872cc602f3f427545560fd8eb01a.En Then
                        ' Unit code 1 shows as kilograms; every other value shows as pieces.
                        row("Product") = item.c17b864043a3cd167d3bc1fa445a33460 & If(item.c3e7576bd4188262dc616944148f040a5 = 1, " kg", " pcs")
                        ' Amount is the quantity times the item value divided by the module
                        ' divisor, rounded by "n0" to a whole number with group separators. For
                        ' example, 2 × 15,000 / 10 gives "3,000".
                        row("Amount") = (item.c17b864043a3cd167d3bc1fa445a33460 * item.c3fc189dfdee798c01dc55d4925f9b58a / c37305d5e78dc1217ff6dc7284aa61855.cc4f0ea5646995bdadf869a15c5da56e4).ToString("n0") & c37305d5e78dc1217ff6dc7284aa61855.cd8b5399fc36a8e3931e25672c998d9cb
                    Else
                        row("Product") = item.c17b864043a3cd167d3bc1fa445a33460 & If(item.c3e7576bd4188262dc616944148f040a5 = 1, " کیلوگرم", " عدد")
                        row("Amount") = (item.c17b864043a3cd167d3bc1fa445a33460 * item.c3fc189dfdee798c01dc55d4925f9b58a / c37305d5e78dc1217ff6dc7284aa61855.cc4f0ea5646995bdadf869a15c5da56e4).ToString("n0") & c37305d5e78dc1217ff6dc7284aa61855.c8d0f3bf7d9510d8b89fd64604bbd89c4
                    End If
                    .Rows.Add(row)
                    n += 1
                Next
                ' The extra row appears only for a positive sum.
                If extraTotal > 0 Then
                    Dim row As DataRow = .NewRow
                    row("Product") = ""
                    If cf2c726005d70f0d41903b7308749b340.c29d163aec72a633a83933718699a66b1 = c37305d5e78dc1217ff6dc7284aa61855.cb94c872cc602f3f427545560fd8eb01a.En Then
                        row("Row") = (n + 1).ToString & " - Other"
                        row("Amount") = extraTotal.ToString("n0") & c37305d5e78dc1217ff6dc7284aa61855.cd8b5399fc36a8e3931e25672c998d9cb
                    Else
                        row("Row") = (n + 1).ToString & " - سایر"
                        row("Amount") = extraTotal.ToString("n0") & c37305d5e78dc1217ff6dc7284aa61855.c8d0f3bf7d9510d8b89fd64604bbd89c4
                    End If
                    .Rows.Add(row)
                End If
            End With
            Return dt
        Catch ex As Exception
            ex.Source = ""
            c61ba90f001b3b84b800ed40e2c389895(ex)
            Return Nothing
        End Try
    End Function

    Public c4e2e9bcd4e05dab57d44135169aef29a As String
    ''' <summary>
    ''' The line logger's parameter has this same name and shadows this field inside that method.
    ''' </summary>
    Public cc8cffa17895b2f6e2c479e9d7ca93b28 As String
    Public cbce8f88dbd063eef71cd359b8882ea19 As ScaleInfo
    Public ca75ba595435709878de1d67d8a86b84d As MsgBoxStyle
    Public c2365ce7a35342e3934ec4f170c5176bb As Integer
    Public c261c1b32e895c552e7751329f5bb88ad As Integer
    Public cc4f0ea5646995bdadf869a15c5da56e4 As Integer
    Public c8d0f3bf7d9510d8b89fd64604bbd89c4 As String
    Public cd8b5399fc36a8e3931e25672c998d9cb As String

End Module
End Namespace
