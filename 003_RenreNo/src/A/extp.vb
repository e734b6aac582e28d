' Extension helpers that turn form control values into SQL literal text, test database values for
' null, build a DataVisualization chart from a DataTable with specially named columns, and send
' SMTP mail with an optional file attachment and inline images. The SQL helpers return text for
' concatenation into statements, with the word null standing for an absent value. The chart
' builder reads series from columns whose names have colon-separated parts, and it takes axis
' labels from companion columns prefixed List:. Chart and mail failures are caught inside each
' method and reported through LogError or a message box, not thrown to the caller.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Net.Mail
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Net
Namespace A
Partial Module extp


    <System.Runtime.CompilerServices.Extension()>
    Public Function ReceiveData(ByVal tb As TextBox) As String
        ' Text made only of apostrophes counts as empty, so ''' becomes null, as an empty box
        ' does. The Nothing test must come first: OrElse then stops before Replace runs.
        If tb.Text Is Nothing OrElse tb.Text.Replace("'", "") = "" Then
            Return "null"
        Else
            ' Doubling each apostrophe escapes it inside the N-prefixed Unicode literal, so
            ' O'Brien becomes N'O''Brien'.
            Return "N'" & tb.Text.Replace("'", "''") & "'"
        End If
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function ReceiveData(tb As ComboBox) As String
        If tb.SelectedValue Is DBNull.Value OrElse tb.SelectedValue Is Nothing Then
            Return "null"
        Else
            ' The selected value goes out as is, with no quotes or escaping, converted implicitly
            ' to String.
            Return tb.SelectedValue
        End If
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function SQLVCInsert(tb As Object) As String
        ' DBNull maps to Nothing, and any other value comes back converted implicitly to String.
        If tb Is DBNull.Value Then
            Return Nothing
        Else
            Return (tb)
        End If
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function SQLDataCompare(ByVal tb As Object) As Boolean
        ' True means the value is absent, either as DBNull from a data row or as Nothing.
        If tb Is DBNull.Value OrElse tb Is Nothing Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Builds a chart of width by height with one legend and one chart area, then adds a series for
    ''' each column named like 4:key:Name, with one point per row of dt. CharttypeNo is used as a
    ''' SeriesChartType value, and cartname as a color name for the area background. The chart is
    ''' returned even after an error, holding whatever was added before it.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function DrawBarChart(dt As DataTable, width As Integer, height As Integer, cartname As String, CharttypeNo As Integer, ChartTitle As String, ChartXTitle As String, ChartYTitle As String, Show3D As Boolean, ShowToolTip As Boolean) As Chart
        Dim ct = New Chart With {.Width = width, .Height = height}

        Try

            Dim Lg As Legend = ct.Legends.Add(ChartTitle)
            ct.Legends(0).Font = New System.Drawing.Font("Calibri", 10, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            ct.Legends(0).Title = ChartTitle
            ct.Legends(0).Alignment = StringAlignment.Center
            ct.Legends(0).Docking = Docking.Top
            ct.Legends(0).TitleFont = New Font("Calibri", 12, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))


            Dim chart_area As New ChartArea()
            chart_area.Name = "Profit and capital"

            chart_area.AxisX.LabelStyle.Font = New System.Drawing.Font("Calibri", 10, FontStyle.Regular)
            chart_area.AxisY.LabelStyle.Font = New System.Drawing.Font("Calibri", 8, FontStyle.Regular)
            chart_area.AxisY.Title = ChartYTitle
            chart_area.AxisX.Title = ChartXTitle
            chart_area.AxisX.TitleFont = New Font("Calibri", 10, FontStyle.Bold)
            chart_area.AxisY.TitleFont = New Font("Calibri", 10, FontStyle.Bold)
            chart_area.AxisX.LabelStyle.Angle = -60
            chart_area.AxisX.IntervalAutoMode = DataVisualization.Charting.IntervalAutoMode.VariableCount
            chart_area.AxisX.IsLabelAutoFit = False

            ' Zero-width major grid lines hide the grid on both axes.
            chart_area.AxisX.MajorGrid.LineWidth = 0
            chart_area.AxisY.MajorGrid.LineWidth = 0

            chart_area.BackColor = Drawing.Color.FromName(cartname)
            ct.ChartAreas.Add(chart_area)
            ct.Palette = DataVisualization.Charting.ChartColorPalette.BrightPastel


            If dt IsNot Nothing Then

                For Each dc As DataColumn In dt.Columns
                    ' Only columns whose first colon part is 4 become series, and a repeated
                    ' series name is skipped, so its later columns add no points. A column name
                    ' with fewer than three parts makes Split(...)(2) throw; the outer Catch logs
                    ' it, later columns go unread and 3D stays unset.
                    If dc.ColumnName.Split(":")(0) = "4" AndAlso ct.Series.FindByName(dc.ColumnName.Split(":")(2)) Is Nothing Then
                        Dim SerName As String

                        SerName = dc.ColumnName.Split(":")(2)
                        ct.Series.Add(SerName)

                        ct.Series(SerName).ChartType = CharttypeNo
                        ct.Series(SerName).Font = New System.Drawing.Font("Calibri", 12, FontStyle.Regular)
                        ct.Series(SerName).SmartLabelStyle.Enabled = False
                        Dim i = 0
                        For Each dr As DataRow In dt.Rows
                            Dim dv As Double = 0
                            ' A cell that does not parse, DBNull included, leaves dv at 0, so the
                            ' point is still plotted.
                            Double.TryParse(dr(dc.ColumnName).ToString, dv)
                            Dim dp As DataPoint = ct.Series(SerName).Points.Add(dv)
                            ' Reading Count after the Add makes index - 1 the position of the
                            ' point just added.
                            Dim index = ct.Series(SerName).Points.Count
                            Try
                                ' Value labels with two decimals appear only when there are fewer
                                ' than 20 rows, unless ShowToolTip forces them on.
                                If dt.Rows.Count < 20 Or ShowToolTip Then
                                    ct.Series(SerName).Points(index - 1).Label = (dv.ToString("N2"))
                                End If
                                Try
                                    ' The middle colon part names the companion label column, so
                                    ' column 4:7:Sales reads List:7. A numeric label is padded to
                                    ' two digits, so 5 gives 05.
                                    Dim SNo As Integer = dr("List:" & dc.ColumnName.Split(":")(1))
                                    ct.Series(SerName).Points(index - 1).AxisLabel = SNo.ToString("0#")

                                Catch ex As Exception
                                    ' A label that will not convert to Integer, such as text or
                                    ' DBNull, is used as is, and DBNull shows as empty.
                                    ct.Series(SerName).Points(index - 1).AxisLabel = If(dr("List:" & dc.ColumnName.Split(":")(1)) Is DBNull.Value, "", dr("List:" & dc.ColumnName.Split(":")(1)))
                                End Try
                                ct.Series(SerName).Points(index - 1).Font = New System.Drawing.Font("Calibri", 10, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                                ct.Series(SerName).Points(index - 1).LabelForeColor = System.Drawing.Color.Black
                                ct.Series(SerName).Points(index - 1).MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                                ct.Series(SerName).Points(index - 1).LegendText = If(dr("List:" & dc.ColumnName.Split(":")(1)) Is DBNull.Value, "", dr("List:" & dc.ColumnName.Split(":")(1)))
                            Catch ex As Exception
                                ' A failure on one point is logged and the loop goes on; that
                                ' point keeps its value but may lack its label and styling.
                                LogError(ex, True)
                            End Try
                            i = i + 1
                        Next

                    End If

                Next
            End If

            ct.ChartAreas(0).Area3DStyle.Enable3D = Show3D


        Catch ex As Exception
            ex.Source = "Graph Error"
            LogError(ex, True)
        End Try

        Return ct

    End Function

    ''' <summary>
    ''' Sends a message from the configured address to My_MailFrom, which acts as the recipient and
    ''' defaults to the configured address when Nothing. Returns True after sending and False when
    ''' any step throws, with a message box shown in both cases.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function SendMail(ByVal My_Subject As String, ByVal My_MailFrom As String, ByVal My_body As String, ByVal AttachFile As String, ByVal image() As Image)
        Dim SmtpMail As Net.Mail.SmtpClient = Nothing
        Dim Message As System.Net.Mail.MailMessage = Nothing
        Try
            SystemSettings.ValtetecMail1 = SystemSettings.ValtetecMail1
            SystemSettings.ValtetecMailUser1 = SystemSettings.ValtetecMailUser1
            SystemSettings.ValtetecMailPass1 = SystemSettings.ValtetecMailPass1
            SystemSettings.ValtetecMailHost1 = SystemSettings.ValtetecMailHost1
            If My_MailFrom Is Nothing Then
                My_MailFrom = SystemSettings.ValtetecMail1

            End If

            SmtpMail = New Net.Mail.SmtpClient
            Message = New System.Net.Mail.MailMessage
            SmtpMail.UseDefaultCredentials = False
            ' Credentials and host come from SystemSettings, while port and SSL come from
            ' My.Settings.
            SmtpMail.Credentials = New NetworkCredential(SystemSettings.ValtetecMailUser1, SystemSettings.ValtetecMailPass1)
            ' With EnableSsl the connection is upgraded with STARTTLS.
            SmtpMail.Port = My.Settings.ValtetecMailPort1
            SmtpMail.EnableSsl = My.Settings.ValtetecMailSsl1
            SmtpMail.Host = SystemSettings.ValtetecMailHost1

            Message = New MailMessage()
            Message.From = New MailAddress(SystemSettings.ValtetecMail1)
            Message.To.Add(My_MailFrom)
            Message.Subject = My_Subject
            Message.IsBodyHtml = False
            ' Body is sent as HTML, since IsBodyHtml ends up True. The wrapped htmltbl text with
            ' the footer is used only in the alternate view built when images are passed.
            Message.Body = My_body
            Message.IsBodyHtml = True

            Dim htmltbl As String = "<p>" & My_body _
                & "</p> <div style='width:50%;float:right;margin-top:50px'><b>Example Company</b><br /><br /></div>"

            Dim Buffer As Byte() = Nothing
            If AttachFile IsNot Nothing Then
                Dim attachment As Attachment
                ' AttachFile is a file path read from disk. A missing file throws into the Catch,
                ' so nothing is sent.
                attachment = New Attachment(AttachFile)
                Message.Attachments.Add(attachment)

            End If

            Dim m As New MemoryStream()
            If image IsNot Nothing Then
                If image.Length > 0 Then

                    ' One HTML view carries the footer, a reference to each image and one
                    ' linked resource per image, each with its own content ID.
                    For i As Integer = 0 To image.Length - 1
                        ' Each tag's cid:picN must match the ContentId set on the linked resource
                        ' with the same index, or the image will not show inline.
                        htmltbl &= "<img src='cid:pic" & i & "' />"
                    Next
                    Dim attachment As AlternateView = AlternateView.CreateAlternateViewFromString(htmltbl, New System.Net.Mime.ContentType("text/html; charset=utf-8"))
                    For i As Integer = 0 To image.Length - 1
                        m = New MemoryStream()
                        image(i).Save(m, ImageFormat.Jpeg)

                        Dim ic As ImageConverter = New ImageConverter()
                        ' ImageConverter yields the image's encoded bytes, which are then wrapped
                        ' in a stream labeled image/jpeg.
                        Buffer = CType(ic.ConvertTo(image(i), GetType(Byte())), Byte())

                        m = New MemoryStream(Buffer)
                        Dim link As LinkedResource = New LinkedResource(m, "image/jpeg")
                        link.ContentId = "pic" & i
                        attachment.LinkedResources.Add(link)
                    Next
                    Message.AlternateViews.Add(attachment)
                End If
            End If
            SmtpMail.Send(Message)

            If SystemSettings.ShowMSG Then


                ' When ShowMSG is set, the success box reads right to left and is right-aligned;
                ' otherwise the same text appears in the default style.
                MsgBox(Str_Language_Txt(188), MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Str_Language_Txt(101))

            End If

            If Not SystemSettings.ShowMSG Then
                MsgBox(Str_Language_Txt(188), , Str_Language_Txt(101))
            End If

            Return True

        Catch ex As Exception

            If SystemSettings.ShowMSG Then

                ' The failure box replaces the exception, so the caller sees only the False
                ' result.
                MsgBox(Str_Language_Txt(64), MsgBoxStyle.MsgBoxRtlReading, Str_Language_Txt(189))
            End If

            If Not SystemSettings.ShowMSG Then

                MsgBox(Str_Language_Txt(64), , Str_Language_Txt(189))
            End If
            Return False

        Finally
            ' Disposing the message also releases its attachments and alternate views, and
            ' disposing the client closes its connections. Both run whether or not sending
            ' succeeded.
            If Message IsNot Nothing Then Message.Dispose()
            If SmtpMail IsNot Nothing Then SmtpMail.Dispose()
        End Try

    End Function


End Module
End Namespace
