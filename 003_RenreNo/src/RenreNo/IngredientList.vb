' Exports the visible columns of the DGVStore grid to a user-chosen CSV file, and sets up that
' grid when the form loads. The export writes one header line of column titles, then one line per
' grid row, and puts a comma after every visible field except the one in the last visible column,
' which LastVisibleColumnIndex finds. When the form loads, the first row with a given topic is
' highlighted, and the price column can be hidden depending on a stored setting. Hiding that
' column also leaves it out of the export, because only visible columns are written.
Namespace RenreNo
Public Class IngredientList

    Private Sub Butt_ExcelExport_Click(sender As Object, e As EventArgs) Handles Butt_ExcelExport.Click
        Dim iCols As Int32, iRows As Int32, text As String, line As String = ""
        Try
            With DGVStore

                Dim saveFileDialog1 As New SaveFileDialog()

                saveFileDialog1.Filter = "CSV files (*.csv)|*.csv|All files (*.*)|*.*"

                If saveFileDialog1.ShowDialog() = DialogResult.OK Then

                    Select Case 2
                        Case 2
                            ' The False argument overwrites any existing file instead of appending
                            ' to it, and Encoding.Unicode writes UTF-16 text, which keeps the
                            ' Persian and Arabic characters intact.
                            Dim writer As New System.IO.StreamWriter(saveFileDialog1.FileName, False, System.Text.Encoding.Unicode)


                            iCols = 0
                            While (iCols <= (.Columns.Count - 1))
                                If .Columns(iCols).Visible Then
                                    text = .Columns(iCols).HeaderText

                                    ' Example: with columns A, B and C where only B is hidden, the
                                    ' last visible index is 2, so the header becomes "A,C" with no
                                    ' trailing comma. A hidden column at the end does not leave a
                                    ' dangling comma either.
                                    If iCols <> LastVisibleColumnIndex() Then
                                        line = line & text & ","
                                    Else
                                        line = line & text
                                    End If
                                End If
                                iCols += 1
                            End While

                            writer.WriteLine(line)

                            ' The header was built up in line, so line must be emptied here or the
                            ' header would be repeated at the start of the first data row.
                            line = ""
                            iRows = 0
                            While (iRows <= (.Rows.Count - 1))

                                iCols = 0
                                While (iCols <= (.Columns.Count - 1))
                                    If .Columns(iCols).Visible Then

                                        ' A DBNull cell still writes an empty field followed by
                                        ' its separator, so the fields in each row stay lined up
                                        ' with the header.
                                        If Not (TypeOf (.Item(iCols, iRows).Value) Is DBNull) Then
                                            text = ""
                                            Try
                                                If .Item(iCols, iRows).FormattedValue IsNot DBNull.Value Then
                                                    If .Item(iCols, iRows).FormattedValue.ToString <> "" Then
                                                        ' Quote marks are dropped, tatweel and the Arabic thousands
                                                        ' separator become spaces, and a field holding a comma
                                                        ' is wrapped in quotes.
                                                        text = .Item(iCols, iRows).FormattedValue.ToString.Replace("""", "").Replace("ـ", " ").Replace("٬", " ")
                                                        ' Example: a formatted value of 1,200 is written as
                                                        ' "1,200" inside quotes, so a CSV reader sees one
                                                        ' field instead of two.
                                                        If text.Contains(",") Then text = """" & text & """"
                                                    End If
                                                End If
                                            Catch e1 As Exception
                                                ' If reading or formatting one cell fails, the error
                                                ' is logged and that field stays empty, and the rest
                                                ' of the export carries on.
                                                LogException(e1, True)
                                            End Try
                                        Else
                                            text = ""
                                        End If


                                        If iCols <> LastVisibleColumnIndex() Then
                                            line = line & text & ","
                                        Else
                                            line = line & text
                                        End If
                                    End If
                                    iCols += 1
                                End While

                                writer.WriteLine(line)
                                line = ""
                                iRows += 1
                            End While

                            writer.Close()
                            MsgBox("خروجی با موفقیت ایجاد شد", MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "پایان عملیات")
                            ' This opens the finished file in whatever program the system has
                            ' associated with its extension.
                            Process.Start(saveFileDialog1.FileName)


                    End Select

                End If


            End With

        Catch ex As Exception
            ' The message for a file held open by another process, usually the CSV still open in a
            ' spreadsheet, is replaced with a localized request to close that file and try again.
            If ex.Message.Contains("process cannot") Then
                ex = New Exception("این فایل قبلا باز شده و مجدد قادر به بازنویسی آن نمی‌باشید، ابتدا فایل قبلی را بسته و مجدد تلاش کنید.")
            End If
            LogException(ex, False)
            MsgBox("خطای در حین عملیات" & vbCrLf & "پیام باگ: " & ex.ToString, MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.MsgBoxRight Or vbCritical, ProgramName)
        Finally
            FileClose(1)
        End Try

    End Sub

    ''' <summary>
    ''' Scans from the rightmost column and returns the first visible index it finds, or -1 if no
    ''' column is visible. When it returns -1, the export loops write no fields, so every line is
    ''' empty.
    ''' </summary>
    Private Function LastVisibleColumnIndex() As Int32
        For i As Int32 = DGVStore.Columns.Count - 1 To 0 Step -1
            If DGVStore.Columns(i).Visible Then Return i
        Next
        Return -1
    End Function

    Private Sub FrmAddFood_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' One style object is created here, and only the first matching row receives it. Its font
        ' keeps the grid's default font family but is set to 12 point bold.
        Dim HighlightStyle As New DataGridViewCellStyle() With {
        .BackColor = Color.BlueViolet,
        .ForeColor = Color.White,
        .Font = New Font(DGVStore.DefaultCellStyle.Font.FontFamily.Name, 12, FontStyle.Bold)
    }

        ' Iterate through the rows of the DataGridView
        For Each Row As DataGridViewRow In DGVStore.Rows

            ' Check the value of the topic cell in each row
            If Row.Cells(Col_Topic.Name).Value = "کیک" Then

                ' If the condition is met, apply the highlight style to the entire row
                Row.DefaultCellStyle = HighlightStyle

                ' Exit the loop after highlighting the first matching row
                Exit For

            End If

        Next


        ' When this setting is off, the price column is hidden, which also keeps prices out of any
        ' CSV export made later from this grid.
        If Not GetSetting("ShowRamadanIngredientPrice") Then
            DGVStore.Columns(PriceCol.Name).Visible = False

        End If
    End Sub

End Class
End Namespace
