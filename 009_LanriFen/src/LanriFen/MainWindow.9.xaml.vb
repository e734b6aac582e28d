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

    Private txtPersianDate As System.Windows.Controls.TextBox

    Sub UpdateDate()
        Try
            My.Globals.AppState = DbHelpers.getServerInfo
            My.Globals.ServerDateInt = CInt(My.Globals.AppState.ServerShortDate.Replace(helpers.Num(3618), ""))
            Dim y As String = My.Globals.AppState.ServerDateTime.Year
            Dim m As String = My.Globals.AppState.ServerDateTime.Month.ToString(helpers.Num(9604))
            Dim d As Integer = My.Globals.AppState.ServerDateTime.Day
            ' The parts are joined as text before CInt, so the digits are placed side by side, not
            ' added.
            My.Globals.ServerDateInInt = CInt(y & m & d.ToString(helpers.Num(9604)))
            ' Adding 100 and dropping the first character pads to two digits, e.g. "7" becomes 107
            ' and then "07". This holds for values 0 to 99 and relies on VB converting the split
            ' text to a number.
            Dim HH As String = (My.Globals.AppState.ServerTime.Split(":")(0) + 100).ToString.Substring(1)
            Dim MM As String = (My.Globals.AppState.ServerTime.Split(":")(1) + 100).ToString.Substring(1)
            ' Hour "07" and minute "05" join as "0705", stored as 705.
            My.Globals.ServerTimeInInt = CInt(HH & MM)
            If My.Globals.KioskConfig.OutputAdUIEnabled = True Then
                Me.txtPersianDate.FontFamily = New FontFamily(My.Globals.KioskConfig.Output2UIFont)
                ' MonthsList is read with Month - 1 because Month runs 1 to 12. DaysList is read
                ' with DayOfWeek, where Sunday is 0.
                Me.txtPersianDate.Text = My.Globals.AppState.ServerTime.Split(":")(0) & helpers.Num(3624) & My.Globals.AppState.ServerTime.Split(":")(1) & helpers.Num(9609) & My.Globals.DaysList(My.Globals.AppState.ServerDateTime.DayOfWeek) & helpers.Num(9620) & My.Globals.MonthsList(My.Globals.AppState.ServerDateTime.Month - 1) & helpers.Num(3630) & My.Globals.AppState.ServerDateTime.Day
                Me.txtPersianDate.FlowDirection = Windows.FlowDirection.LeftToRight
                Me.txtPersianDate.TextAlignment = Windows.TextAlignment.Left
            Else
                Me.txtPersianDate.FontFamily = New FontFamily(helpers.Num(549))
                Me.txtPersianDate.Text = My.Globals.AppState.ServerLongdate & helpers.Num(3630) & My.Globals.AppState.ServerTDay & helpers.Num(3630) & My.Globals.AppState.SDate & helpers.Num(9609) & My.Globals.AppState.ServerTime.Split(":")(0) & helpers.Num(3624) & My.Globals.AppState.ServerTime.Split(":")(1)
            End If
        Catch ex As Exception
            ex.Source = helpers.Num(9625)
            My.Globals.ShowEx(ex, False)
        End Try
    End Sub

    Private Sub getDbOutTrans()
        Try
            ' Cleared first, so a run with no exception leaves DbStat empty.
            My.Globals.DbStat = ""
            If DbHelpers.CheckDbConnection = False Then
                ' The process ends once the box is closed, whatever button is chosen.
                Dim res As MsgBoxResult = MsgBox(helpers.Num(9646), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, helpers.Num(1142))
                End
            End If
            Dim ImgFolder As String = AppDomain.CurrentDomain.BaseDirectory & helpers.num(9691)
            If Directory.Exists(ImgFolder) = False Then
                Directory.CreateDirectory(ImgFolder)
            End If

            ' A non-numeric UserId throws and a negative one overflows the ULong conversion.
            ' Either lands in the outer handler and stops all three fetches.
            Dim passNo As ULong = Convert.ToInt64(My.Globals.KioskConfig.UserId)
            Dim dt As DataTable = DbHelpers.GetData(helpers.num(9708) & passNo, True, 30)

            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                Dim isHaveM As Boolean = True
                For Each row As DataRow In dt.Rows
                    ' A bad row is reported and skipped without stopping the rest. The third loop
                    ' has no such guard, so one failure there ends it.
                    Try
                        ' A DBNull column writes no file, so a row yields zero, one or two files.
                        If row(helpers.num(707)) IsNot DBNull.Value Then
                            Dim path As String = AppDomain.CurrentDomain.BaseDirectory & helpers.num(9868) & row(helpers.num(9887)) & helpers.num(9900)
                            ' Passing False overwrites an existing file of the same name.
                            FileIO.FileSystem.WriteAllBytes(path, row(helpers.num(707)), False)
                        End If
                        If row(helpers.num(9913)) IsNot DBNull.Value Then
                            Dim path As String = AppDomain.CurrentDomain.BaseDirectory & helpers.num(9868) & row(helpers.num(9887)) & helpers.num(9932)
                            FileIO.FileSystem.WriteAllBytes(path, row(helpers.num(9913)), False)
                        End If
                    Catch ex As Exception
                        ex.Source = helpers.Num(9945)
                        My.Globals.ShowEx(ex, False)
                    End Try
                Next
            End If


            dt = DbHelpers.GetData(helpers.num(9980) & passNo, True, 30)

            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                Dim isHaveM As Boolean = True

                For Each row As DataRow In dt.Rows
                    Try
                        If row(helpers.num(3495)) IsNot DBNull.Value Then
                            Dim path As String = AppDomain.CurrentDomain.BaseDirectory & helpers.num(10140) & row(helpers.num(10159)) & helpers.num(10180)
                            FileIO.FileSystem.WriteAllBytes(path, row(helpers.num(3495)), False)
                        End If

                    Catch ex As Exception
                        ex.Source = helpers.Num(10199)
                        My.Globals.ShowEx(ex, False)
                    End Try
                Next
            End If

            dt = DbHelpers.GetData(helpers.num(10242) & passNo, True, 30)

            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                Dim isHaveM As Boolean = True
                For Each row As DataRow In dt.Rows
                    If row(helpers.num(707)) IsNot DBNull.Value Then
                        Dim path As String = AppDomain.CurrentDomain.BaseDirectory & helpers.num(3188) & row(helpers.num(10380)) & helpers.num(3221)
                        FileIO.FileSystem.WriteAllBytes(path, row(helpers.num(707)), False)
                    End If
                Next
            End If


        Catch ex As Exception
            ex.Source = helpers.Num(10397)
            My.Globals.ShowEx(ex, False)
            ' A message containing the given text gets a fixed status. Any other message is stored
            ' as is.
            If ex.Message.Contains(helpers.Num(10420)) Then
                My.Globals.DbStat = helpers.Num(10435)
            Else
                My.Globals.DbStat = ex.Message
            End If
        End Try
    End Sub

    ''' <summary>
    ''' True only if some byte equals the marker. An empty array returns False.
    ''' </summary>
    Private Function isValidImgData(Data As Byte()) As Boolean
        Dim StartIndex As Integer = 0
        For i As Integer = StartIndex To Data.Length - 1
            If Data(i) = My.Globals.KioskConfig.ImageEndMarker Then
                Return True
            End If
        Next

        Return False
    End Function

End Class
End Namespace
