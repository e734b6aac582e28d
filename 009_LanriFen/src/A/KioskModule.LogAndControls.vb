Imports System.IO
Imports System.Text
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media


Namespace A
Partial Module KioskModule

    ''' <summary>
    ''' Logs an exception to ERROR.log beside the executable and shows a right-to-left dialog when
    ''' the flag is True. Text and style are picked by substring match on the message, which is
    ''' case-sensitive and depends on the message language. The outer catch swallows everything, so
    ''' this never throws to its caller.
    ''' </summary>
    Public Sub LogError(errorToLog As Exception, Optional showMessage As Boolean = False)
        Try


            If errorToLog.Message.Contains("A task was canceled") Then
                ' A canceled task is logged but never shown, whatever the caller passed.
                showMessage = False
                ErrorStyle = CType(MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Question, MsgBoxStyle)
                ErrorText = FailureKind.c58faba10f6546ee3e87a99cf16529ba6.ToString
            ElseIf errorToLog.Message.Contains("Unable to connect to the remote server") Then
                ErrorStyle = CType(MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Question, MsgBoxStyle)
                ErrorText = FailureKind.c58faba10f6546ee3e87a99cf16529ba6.ToString
            ElseIf errorToLog.Message.Contains("Error trying to process") Or errorToLog.Message.Contains("جهت پي‌گيري پيغام مربوط به سيستم جامع شتاب") Then
                ErrorStyle = CType(MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Question, MsgBoxStyle)
                ErrorText = FailureKind.c71350e8855e9232aeae5ebaa0b26fa0e.ToString
            Else
                ErrorStyle = MsgBoxStyle.Exclamation
                ErrorText = "Unexpected Error. Contact Admin"
            End If


            Dim trace As StackTrace = New StackTrace(errorToLog, True)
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
                        errWriter.WriteLine(c2365ce7a35342e3934ec4f170c5176bb & "****" & c261c1b32e895c552e7751329f5bb88ad & "****" & errorToLog.Message & "****" & MAdditionalInfo & If(errorToLog.Source IsNot Nothing, "****" & errorToLog.Source, "") & "****" & MError & "%&&&%")
                    End Using
                End Using


                If showMessage = True Then
                    MsgBox(ErrorText, MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "خطا")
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
    Public Sub WriteLogLine(logLineText As String)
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
            sWriter.WriteLine(logLineText)
            sWriter.Flush()
            sWriter.Close()
            fStream.Close()

        Catch ex As Exception
            ' This tag is written into the error log record and tells which helper failed.
            ex.Source = "5119948e1e984de100851964193df83c2e1652dcf0713f8701d3adecf6345cb2"
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a borderless, transparent text box used as a label. With the scale flag, width, left
    ''' and font size are multiplied by the first factor, and height and top by the second. For
    ''' example, width 200 with factor 1.5 gives 300. Only the left and top margins are set.
    ''' </summary>
    Public Function MakeLabelBox(ByVal c0f53f504a0e667b74939a070d69af93a As Integer, _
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
            LogError(ex)
        End Try
        Return r
    End Function

    ''' <summary>
    ''' Loads Resources/&lt;name&gt;.png and sizes it. A width or height of 0 uses the bitmap's
    ''' pixel size, unscaled even when scaling is on. The scale flag defaults to True here.
    ''' </summary>
    Public Function MakeImage(ByVal c0f53f504a0e667b74939a070d69af93a As Integer, _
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
            LogError(ex)
        End Try
        Return img
    End Function

    ''' <summary>
    ''' Builds a three-column string table: "n - name" in Row, quantity with its unit in Product,
    ''' and amount with its currency suffix in Amount.
    ''' </summary>
    Public Function BuildOrderSummaryTable(ByVal c9f1bd540ab62c543ba5becd1adc39730() As KioskModule.BasketLine) As DataTable 'creating datatable from factor rows
        Try
            Dim extraTotal As Integer
            Dim dt As New DataTable
            With dt
                .Columns.Add("Row")
                .Columns.Add("Product")
                .Columns.Add("Amount")
                Dim n As Integer = 1
                For Each item As A.KioskModule.BasketLine In c9f1bd540ab62c543ba5becd1adc39730
                    ' Extras are summed across all items. An Integer overflow lands in the catch
                    ' and the method returns Nothing.
                    extraTotal += item.ItemTaxRate
                    Dim row As DataRow = .NewRow
                    row("Row") = n & " - " & item.DisplayName
                    ' Any language value other than En takes the Persian unit labels and the other
                    ' suffix.
                    If ShopSettings.LanguageSetting = KioskModule.LanguageCode.En Then
                        ' Unit code 1 shows as kilograms; every other value shows as pieces.
                        row("Product") = item.ItemCount & If(item.UnitKind = 1, " kg", " pcs")
                        ' Amount is the quantity times the item value divided by the module
                        ' divisor, rounded by "n0" to a whole number with group separators. For
                        ' example, 2 × 15,000 / 10 gives "3,000".
                        row("Amount") = (item.ItemCount * item.UnitPrice / KioskModule.cc4f0ea5646995bdadf869a15c5da56e4).ToString("n0") & KioskModule.cd8b5399fc36a8e3931e25672c998d9cb
                    Else
                        row("Product") = item.ItemCount & If(item.UnitKind = 1, " کیلوگرم", " عدد")
                        row("Amount") = (item.ItemCount * item.UnitPrice / KioskModule.cc4f0ea5646995bdadf869a15c5da56e4).ToString("n0") & KioskModule.c8d0f3bf7d9510d8b89fd64604bbd89c4
                    End If
                    .Rows.Add(row)
                    n += 1
                Next
                ' The extra row appears only for a positive sum.
                If extraTotal > 0 Then
                    Dim row As DataRow = .NewRow
                    row("Product") = ""
                    If ShopSettings.LanguageSetting = KioskModule.LanguageCode.En Then
                        row("Row") = (n + 1).ToString & " - Other"
                        row("Amount") = extraTotal.ToString("n0") & KioskModule.cd8b5399fc36a8e3931e25672c998d9cb
                    Else
                        row("Row") = (n + 1).ToString & " - سایر"
                        row("Amount") = extraTotal.ToString("n0") & KioskModule.c8d0f3bf7d9510d8b89fd64604bbd89c4
                    End If
                    .Rows.Add(row)
                End If
            End With
            Return dt
        Catch ex As Exception
            ex.Source = ""
            LogError(ex)
            Return Nothing
        End Try
    End Function

    Public ErrorText As String
    ''' <summary>
    ''' The line logger's parameter has this same name and shadows this field inside that method.
    ''' </summary>
    Public logLineText As String
    Public cbce8f88dbd063eef71cd359b8882ea19 As ScaleInfo
    Public ErrorStyle As MsgBoxStyle
    Public c2365ce7a35342e3934ec4f170c5176bb As Integer
    Public c261c1b32e895c552e7751329f5bb88ad As Integer
    Public cc4f0ea5646995bdadf869a15c5da56e4 As Integer
    Public c8d0f3bf7d9510d8b89fd64604bbd89c4 As String
    Public cd8b5399fc36a8e3931e25672c998d9cb As String

End Module
End Namespace
