' Refreshes the server-derived date and time state and its on-screen caption, and saves per-user
' binary data from the database to disk. UpdateDate loads server info into Globals.AppState and
' derives integer forms of the date and time. It then writes a caption whose font and layout
' depend on a kiosk config flag. getDbOutTrans runs three queries keyed by the configured user id
' and writes each non-null blob column to a file under the application base directory, reporting
' failures through Globals.DbStat. isValidImgData checks a byte array for a configured marker
' byte.
Imports System.IO
Imports System.Data.SqlTypes
Imports System.Windows.Threading

Imports System.Windows
Imports System.Windows.Media.Animation
Imports System.Windows.Shapes
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Windows.Media

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Caption box that UpdateDate writes to; if it is Nothing, the property writes throw and the
    ''' exception is only logged.
    ''' </summary>
    Private txtPersianDate As System.Windows.Controls.TextBox

    Sub UpdateDate()
        Try
            ' Every later step reads this refreshed snapshot, so it must come first; if
            ' getServerInfo throws, none of the Globals below are updated.
            Globals.AppState = getServerInfo()
            ' Every occurrence of a string-table separator is removed before CInt, so the
            ' remaining digits parse as one integer; CInt throws if anything non-numeric is left.
            Globals.ServerDateInt = CInt(Globals.AppState.ServerShortDate.Replace(StringTable.GetString(3618), ""))
            Dim y As String = Globals.AppState.ServerDateTime.Year
            Dim m As String = Globals.AppState.ServerDateTime.Month.ToString(StringTable.GetString(9604))
            Dim d As Integer = Globals.AppState.ServerDateTime.Day
            ' Year, month and day are joined as text and then parsed, so the result sorts in date
            ' order only if the shared format string pads month and day to a fixed width.
            Globals.ServerDateInInt = CInt(y & m & d.ToString(StringTable.GetString(9604)))
            ' Adding 100 and dropping the first character pads to two digits: hour "7" becomes 107
            ' and then "07", and hour "15" becomes 115 and then "15".
            Dim HH As String = (Globals.AppState.ServerTime.Split(":")(0) + 100).ToString.Substring(1)
            Dim MM As String = (Globals.AppState.ServerTime.Split(":")(1) + 100).ToString.Substring(1)
            ' For 07:05 this gives "0705", which is stored as 705.
            Globals.ServerTimeInInt = CInt(HH & MM)
            If Globals.KioskConfig.OutputAdUIEnabled = True Then
                Me.txtPersianDate.FontFamily = New FontFamily(Globals.KioskConfig.Output2UIFont)
                ' DaysList is indexed by DayOfWeek, which starts at 0 for Sunday, while MonthsList
                ' uses Month - 1 because Month starts at 1.
                Me.txtPersianDate.Text = Globals.AppState.ServerTime.Split(":")(0) & StringTable.GetString(3624) & Globals.AppState.ServerTime.Split(":")(1) & StringTable.GetString(9609) & Globals.DaysList(Globals.AppState.ServerDateTime.DayOfWeek) & StringTable.GetString(9620) & Globals.MonthsList(Globals.AppState.ServerDateTime.Month - 1) & StringTable.GetString(3630) & Globals.AppState.ServerDateTime.Day
                Me.txtPersianDate.FlowDirection = Windows.FlowDirection.LeftToRight
                Me.txtPersianDate.TextAlignment = Windows.TextAlignment.Left
            Else
                Me.txtPersianDate.FontFamily = New FontFamily(StringTable.GetString(549))
                Me.txtPersianDate.Text = Globals.AppState.ServerLongdate & StringTable.GetString(3630) & Globals.AppState.ServerTDay & StringTable.GetString(3630) & Globals.AppState.SDate & StringTable.GetString(9609) & Globals.AppState.ServerTime.Split(":")(0) & StringTable.GetString(3624) & Globals.AppState.ServerTime.Split(":")(1)
            End If
        Catch ex As Exception
            ' Errors are logged rather than rethrown, so any caption or Globals value not yet
            ' assigned keeps its earlier contents.
            ex.Source = StringTable.GetString(9625)
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    Private Sub getDbOutTrans()
        Try
            ' DbStat is cleared first, so a non-empty value after the call comes from this run's
            ' outer catch.
            Globals.DbStat = ""
            If KioskData.CanConnect() = False Then
                ' Without a connection, a message box is shown and End then terminates the whole
                ' process.
                MsgBox(StringTable.GetString(9646), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, StringTable.GetString(1142))
                End
            End If
            Dim ImgFolder As String = AppDomain.CurrentDomain.BaseDirectory & StringTable.GetString(9691)
            If Directory.Exists(ImgFolder) = False Then
                Directory.CreateDirectory(ImgFolder)
            End If

            ' Convert.ToInt64 throws on a non-numeric user id, which skips all three downloads and
            ' goes to the outer catch.
            Dim passNo As ULong = Convert.ToInt64(Globals.KioskConfig.UserId)
            ' The numeric id is appended to the query text. Each file is named from a key column
            ' of its row, and WriteAllBytes with append False overwrites any earlier file of that
            ' name.
            Dim dt As DataTable = KioskData.RunQuery(StringTable.GetString(9708) & passNo, True, 30)

            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                Dim isHaveM As Boolean = True
                For Each row As DataRow In dt.Rows
                    ' The per-row Try logs a bad row or a failed write and still saves the
                    ' remaining rows.
                    Try
                        If row(StringTable.GetString(707)) IsNot DBNull.Value Then
                            Dim path As String = AppDomain.CurrentDomain.BaseDirectory & StringTable.GetString(9868) & row(StringTable.GetString(9887)) & StringTable.GetString(9900)
                            FileIO.FileSystem.WriteAllBytes(path, row(StringTable.GetString(707)), False)
                        End If
                        ' A second blob column of the same row goes to a file with the same key
                        ' but a different suffix.
                        If row(StringTable.GetString(9913)) IsNot DBNull.Value Then
                            Dim path As String = AppDomain.CurrentDomain.BaseDirectory & StringTable.GetString(9868) & row(StringTable.GetString(9887)) & StringTable.GetString(9932)
                            FileIO.FileSystem.WriteAllBytes(path, row(StringTable.GetString(9913)), False)
                        End If
                    Catch ex As Exception
                        ex.Source = StringTable.GetString(9945)
                        KioskModule.LogError(ex, False)
                    End Try
                Next
            End If


            dt = KioskData.RunQuery(StringTable.GetString(9980) & passNo, True, 30)

            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                Dim isHaveM As Boolean = True

                For Each row As DataRow In dt.Rows
                    Try
                        If row(StringTable.GetString(3495)) IsNot DBNull.Value Then
                            Dim path As String = AppDomain.CurrentDomain.BaseDirectory & StringTable.GetString(10140) & row(StringTable.GetString(10159)) & StringTable.GetString(10180)
                            FileIO.FileSystem.WriteAllBytes(path, row(StringTable.GetString(3495)), False)
                        End If

                    Catch ex As Exception
                        ex.Source = StringTable.GetString(10199)
                        KioskModule.LogError(ex, False)
                    End Try
                Next
            End If

            dt = KioskData.RunQuery(StringTable.GetString(10242) & passNo, True, 30)

            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                Dim isHaveM As Boolean = True
                ' This loop has no per-row Try, so one failed write stops the remaining rows and
                ' reaches the outer catch, which sets DbStat.
                For Each row As DataRow In dt.Rows
                    If row(StringTable.GetString(707)) IsNot DBNull.Value Then
                        Dim path As String = AppDomain.CurrentDomain.BaseDirectory & StringTable.GetString(3188) & row(StringTable.GetString(10380)) & StringTable.GetString(3221)
                        FileIO.FileSystem.WriteAllBytes(path, row(StringTable.GetString(707)), False)
                    End If
                Next
            End If


        Catch ex As Exception
            ex.Source = StringTable.GetString(10397)
            KioskModule.LogError(ex, False)
            ' A message containing a known string-table substring maps to a fixed status text; any
            ' other error puts its raw message in DbStat.
            If ex.Message.Contains(StringTable.GetString(10420)) Then
                Globals.DbStat = StringTable.GetString(10435)
            Else
                Globals.DbStat = ex.Message
            End If
        End Try
    End Sub

    Private Function isValidImgData(Data As Byte()) As Boolean
        Dim StartIndex As Integer = 0
        ' The function returns True at the first byte anywhere in the array that equals
        ' ImageEndMarker; an empty array returns False, and Nothing throws.
        For i As Integer = StartIndex To Data.Length - 1
            If Data(i) = Globals.KioskConfig.ImageEndMarker Then
                Return True
            End If
        Next

        Return False
    End Function

End Class
End Namespace
