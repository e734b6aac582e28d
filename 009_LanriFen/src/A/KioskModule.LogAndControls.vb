' Provides the kiosk's error and text logging and the factories for its WPF label boxes, images
' and order summary table. LogError classifies an exception into the shared ErrorText and
' ErrorStyle fields, appends a record to ERROR.log and may show a message box. WriteLogLine
' appends plain lines to LOG.txt and sends its own failures to LogError. The control and table
' builders also route their exceptions to LogError and still return a result. Both log files roll
' over once they pass 10,000,000 bytes, named after the two shared integer fields.
Imports System.IO
Imports System.Text
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media


Namespace A
Partial Module KioskModule

    ''' <summary>
    ''' Writes one record for the exception to ERROR.log, then shows ErrorText only when showMessage
    ''' is True. Any exception outside the inner Try, such as a Nothing argument failing on Message,
    ''' is swallowed without logging.
    ''' </summary>
    Public Sub LogError(errorToLog As Exception, Optional showMessage As Boolean = False)
        Try


            ' Classification goes by substrings of the message, tested in order, so the first
            ' match wins. A cancelled task forces showMessage to False, so it is logged but never
            ' shown even when the caller asked for a message.
            If errorToLog.Message.Contains("A task was canceled") Then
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


            ' Passing True asks for file and line information where debug symbols exist.
            Dim trace As StackTrace = New StackTrace(errorToLog, True)
            ' The whole stack trace text is kept.
            Dim MError As String = trace.ToString
            Dim MAdditionalInfo As String = ""
            Try

                ' The application directory is used here, while WriteLogLine uses the AppDomain
                ' base directory, so the two logs need not share a folder.
                Dim ERRORFILEADDRESS As String = My.Application.Info.DirectoryPath & "\ERROR.log"
                If System.IO.File.Exists(ERRORFILEADDRESS) Then
                    ' The size check reads the whole file into memory to get its length. A file of
                    ' 10,000,001 bytes or more is rolled before the new record is written.
                    If System.IO.File.ReadAllBytes(ERRORFILEADDRESS).Length > 10000000 Then
                        ' An earlier rolled-over file with the same name is replaced.
                        Dim rolledFile As String = ERRORFILEADDRESS & "@" & c2365ce7a35342e3934ec4f170c5176bb & "@" & c261c1b32e895c552e7751329f5bb88ad & ".log"
                        If System.IO.File.Exists(rolledFile) Then System.IO.File.Delete(rolledFile)
                        ' After the rename the name is free, so the Append below starts a new
                        ' ERROR.log.
                        Rename(ERRORFILEADDRESS, rolledFile)
                    End If
                End If


                ' FileMode.Append creates the file when it is missing, so no separate create
                ' branch is needed here.
                Using errStream As New FileStream(ERRORFILEADDRESS, System.IO.FileMode.Append)
                    Using errWriter As New StreamWriter(errStream, Encoding.UTF8)
                        ' One record per call: stamp, stamp, message, an always-empty info field,
                        ' Source only when it is not Nothing, then the stack trace, ending in
                        ' "%&&&%". Messages may hold line breaks, so readers must split records on
                        ' that end marker rather than on lines.
                        errWriter.WriteLine(c2365ce7a35342e3934ec4f170c5176bb & "****" & c261c1b32e895c552e7751329f5bb88ad & "****" & errorToLog.Message & "****" & MAdditionalInfo & If(errorToLog.Source IsNot Nothing, "****" & errorToLog.Source, "") & "****" & MError & "%&&&%")
                    End Using
                End Using


                If showMessage = True Then
                    MsgBox(ErrorText, MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "خطا")
                End If


            Catch exx As Exception
                ' A failure while rolling or writing the log is shown to the user with its own
                ' message, whatever showMessage was.
                MsgBox(exx.Message, MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "خطا")
            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Appends one line to LOG.txt, rolling the file at the same size limit and with the same
    ''' naming as ERROR.log.
    ''' </summary>
    Public Sub WriteLogLine(logLineText As String)
        Try
            Dim FILELOCATION As String = System.AppDomain.CurrentDomain.BaseDirectory & "LOG.txt"

            If System.IO.File.Exists(FILELOCATION) Then
                If System.IO.File.ReadAllBytes(FILELOCATION).Length > 10000000 Then
                    Dim rolledFile As String = FILELOCATION & "@" & c2365ce7a35342e3934ec4f170c5176bb & "@" & c261c1b32e895c552e7751329f5bb88ad & ".log"
                    If System.IO.File.Exists(rolledFile) Then System.IO.File.Delete(rolledFile)
                    Rename(FILELOCATION, rolledFile)
                End If
            End If

            Dim fStream As FileStream
            Dim sWriter As StreamWriter
            ' Both modes create a missing file, and Create is used only when none exists, so
            ' existing content is never truncated.
            If Not System.IO.File.Exists(FILELOCATION) Then
                fStream = New FileStream(FILELOCATION, FileMode.Create)
                sWriter = New StreamWriter(fStream)
            Else
                fStream = New FileStream(FILELOCATION, FileMode.Append)
                sWriter = New StreamWriter(fStream)
            End If
            sWriter.WriteLine(logLineText)
            sWriter.Flush()
            ' Close runs only on success. If WriteLine throws, the catch below logs it without
            ' closing the stream.
            sWriter.Close()
            fStream.Close()

        Catch ex As Exception
            ' The fixed Source string ends up in the record's source field, so the log shows which
            ' routine failed.
            ex.Source = "5119948e1e984de100851964193df83c2e1652dcf0713f8701d3adecf6345cb2"
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a read-only-looking TextBox used as a label: transparent, borderless and ignoring
    ''' mouse input. On any exception the partly set box is still returned.
    ''' </summary>
    Public Function MakeLabelBox(ByVal leftPos As Integer, _
                                                 ByVal topPos As Integer, _
                                                 ByVal boxWidth As Integer, _
                                                 ByVal boxHeight As Integer, _
                                                 ByVal labelText As String, _
                                                 ByVal elementName As String, _
                                                 ByVal fontFamilyName As String, _
                                                 ByVal fontSizeValue As Integer, _
                                                 ByVal textAlign As TextAlignment, _
                                                 ByVal textBrush As Brush, ByVal scaleToScreen As Boolean, _
                                                 Optional flowDir As System.Windows.FlowDirection = System.Windows.FlowDirection.LeftToRight, _
                                                 Optional zIndexValue As Integer = 0, _
                                                 Optional textWrap As TextWrapping = TextWrapping.NoWrap) As System.Windows.Controls.TextBox
        Dim r As New System.Windows.Controls.TextBox

        Try
            r.FlowDirection = flowDir
            r.Background = Brushes.Transparent
            r.Foreground = textBrush
            r.TextAlignment = textAlign
            r.Text = labelText
            r.Name = elementName
            r.VerticalAlignment = VerticalAlignment.Top
            r.HorizontalAlignment = HorizontalAlignment.Center
            ' Scaling multiplies size, margin and font by the ScreenScale ratios. For example,
            ' width 200 with WidthRatio 1.5 gives 300. Font size follows the width ratio only.
            If scaleToScreen = True Then
                r.Width = boxWidth * ScreenScale.WidthRatio
                r.Height = boxHeight * ScreenScale.HeightRatio
                r.Margin = New System.Windows.Thickness(leftPos * ScreenScale.WidthRatio, topPos * ScreenScale.HeightRatio, 0, 0)
                r.FontSize = fontSizeValue * ScreenScale.WidthRatio
            Else
                r.Width = boxWidth
                r.Height = boxHeight
                r.Margin = New System.Windows.Thickness(leftPos, topPos, 0, 0)
                r.FontSize = fontSizeValue
            End If
            r.FontFamily = New System.Windows.Media.FontFamily(fontFamilyName)
            r.BorderThickness = New System.Windows.Thickness(0)
            r.IsHitTestVisible = False
            r.TextWrapping = textWrap
            ' Z-index 0 is the default, so it is set only for non-zero values.
            If zIndexValue <> 0 Then
                System.Windows.Controls.Panel.SetZIndex(r, zIndexValue)
            End If
        Catch ex As Exception
            ex.Source = "e48495c94009e6f790fbd5eec06c48748ec59d9fb83cc071f3991d0ef4833c5c"
            LogError(ex)
        End Try
        Return r
    End Function

    ''' <summary>
    ''' Builds an Image from Resources/&lt;imageName&gt;.png through LoadImage. A zero width or
    ''' height means the bitmap's pixel size.
    ''' </summary>
    Public Function MakeImage(ByVal leftPos As Integer, _
                                                      ByVal topPos As Integer, _
                                                      ByVal boxWidth As Integer, _
                                                      ByVal boxHeight As Integer, _
                                                      ByVal elementName As String, _
                                                      ByVal imageName As String, _
                                                      Optional scaleToScreen As Boolean = True) As System.Windows.Controls.Image
        Dim img As New System.Windows.Controls.Image

        Try
            img.Name = elementName
            img.VerticalAlignment = VerticalAlignment.Top
            img.HorizontalAlignment = HorizontalAlignment.Center

            Dim Src As Media.Imaging.BitmapImage = New System.Windows.Media.Imaging.BitmapImage
            Src = LoadImage("Resources/" & imageName & ".png", Media.Imaging.Rotation.Rotate0)
            img.Source = Src

            ' Fill stretching is applied only with an explicit width. A zero width with a given
            ' height keeps the default stretch.
            If boxWidth > 0 Then
                img.Stretch = System.Windows.Media.Stretch.Fill
            End If

            If scaleToScreen = True Then
                ' The pixel-size fallback is not multiplied by the screen ratio, so a 0 box shows
                ' the image at native pixels even when scaling is on.
                img.Width = If(boxWidth = 0, Src.PixelWidth, boxWidth * ScreenScale.WidthRatio)
                img.Height = If(boxHeight = 0, Src.PixelHeight, boxHeight * ScreenScale.HeightRatio)
                img.Margin = New System.Windows.Thickness(leftPos * ScreenScale.WidthRatio, topPos * ScreenScale.HeightRatio, 0, 0)
            Else
                img.Width = If(boxWidth = 0, Src.PixelWidth, boxWidth)
                img.Height = If(boxHeight = 0, Src.PixelHeight, boxHeight)
                img.Margin = New System.Windows.Thickness(leftPos, topPos, 0, 0)
            End If
        Catch ex As Exception
            ex.Source = ""
            LogError(ex)
        End Try
        Return img
    End Function

    ''' <summary>
    ''' Turns basket lines into a three-column table of labelled text rows, plus an "Other" row when
    ''' tax rates sum above zero. Returns Nothing on error, so callers must check.
    ''' </summary>
    Public Function BuildOrderSummaryTable(ByVal orderLines() As KioskModule.BasketLine) As DataTable 'creating datatable from factor rows
        Try
            Dim extraTotal As Integer
            Dim dt As New DataTable
            With dt
                .Columns.Add("Row")
                .Columns.Add("Product")
                .Columns.Add("Amount")
                Dim n As Integer = 1
                For Each item As A.KioskModule.BasketLine In orderLines
                    ' ItemTaxRate values are summed as raw integers and are not divided by
                    ' AmountDivisor like line amounts are.
                    extraTotal += item.ItemTaxRate
                    Dim row As DataRow = .NewRow
                    ' Rows are numbered from 1 and the number is folded into the Row text, so the
                    ' column holds strings such as "1 - Name".
                    row("Row") = n & " - " & item.DisplayName
                    If ShopSettings.LanguageSetting = KioskModule.LanguageCode.En Then
                        ' UnitKind 1 means weight text and any other value means a piece count,
                        ' whatever the language.
                        row("Product") = item.ItemCount & If(item.UnitKind = 1, " kg", " pcs")
                        ' The amount is count times unit price divided by AmountDivisor, rounded
                        ' by "n0". For example, 2 × 150000 / 10 gives "30,000" plus the suffix.
                        row("Amount") = (item.ItemCount * item.UnitPrice / KioskModule.AmountDivisor).ToString("n0") & KioskModule.CurrencySuffixEn
                    Else
                        row("Product") = item.ItemCount & If(item.UnitKind = 1, " کیلوگرم", " عدد")
                        row("Amount") = (item.ItemCount * item.UnitPrice / KioskModule.AmountDivisor).ToString("n0") & KioskModule.CurrencySuffixFa
                    End If
                    .Rows.Add(row)
                    n += 1
                Next
                ' After the loop n is one past the last item. With three items, the extra row is
                ' numbered "4".
                If extraTotal > 0 Then
                    Dim row As DataRow = .NewRow
                    row("Product") = ""
                    If ShopSettings.LanguageSetting = KioskModule.LanguageCode.En Then
                        row("Row") = n.ToString & " - Other"
                        row("Amount") = extraTotal.ToString("n0") & KioskModule.CurrencySuffixEn
                    Else
                        row("Row") = n.ToString & " - سایر"
                        row("Amount") = extraTotal.ToString("n0") & KioskModule.CurrencySuffixFa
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

    ''' <summary>
    ''' LogError sets this on each call, and the last classification overwrites any earlier one.
    ''' </summary>
    Public ErrorText As String
    Public logLineText As String
    Public cbce8f88dbd063eef71cd359b8882ea19 As ScaleInfo
    Public ErrorStyle As MsgBoxStyle
    ''' <summary>
    ''' This and the next integer go into every ERROR.log record's first two fields and into both
    ''' logs' rolled file names. Equal values on two rollovers make the second delete the first.
    ''' </summary>
    Public c2365ce7a35342e3934ec4f170c5176bb As Integer
    Public c261c1b32e895c552e7751329f5bb88ad As Integer
    ''' <summary>
    ''' Divides each line amount in BuildOrderSummaryTable before formatting.
    ''' </summary>
    Public AmountDivisor As Integer
    Public CurrencySuffixFa As String
    Public CurrencySuffixEn As String

End Module
End Namespace
