Imports System.Globalization

Namespace RenreNo
    ' The members of Main that its start (Main.Load.vb, Main.WindowButtons.vb) calls and the first commit leaves out.
    Partial Public Class Main
        Inherits System.Windows.Forms.Form

        Private Shift_Manger As String
        Private ShiftID As String
        Private Date_Time As DateTimeInfo
        Private TimeInt As String
        Private dateINT As Integer
        Private TimeInt2 As Integer
        Private TimeStrings As String
        Private ClientSocket As SocketClient.ClientClass

        ''' <summary>Opens a screen inside Main (the MDI window) and keeps it as the current one.</summary>
        Public Sub OpenForm(ByVal frm As Form)
            If frm Is Nothing OrElse frm.IsDisposed Then Return
            SubF = frm
            If frm.MdiParent IsNot Me Then frm.MdiParent = Me
            frm.WindowState = FormWindowState.Maximized
            frm.Show()
            frm.BringToFront()
        End Sub

        Private ReadOnly Property MainWidth As Integer
            Get
                Return ClientSize.Width
            End Get
        End Property

        ''' <summary>Date and time now in the three calendars the title bar shows.</summary>
        Private Function GetTime(ByVal dayOffset As Integer) As DateTimeInfo
            Return New DateTimeInfo(Now.AddDays(dayOffset))
        End Function

        ''' <summary>Handles what the caller-ID device sends; nothing here handles it yet.</summary>
        Private Client_OnDataReceived As SocketClient.DataReceived

        ' Start-up settings of the role group and the menus of another Main: this Main has none of
        ' those menus, so they have nothing to set.
        Private Sub LoadRoll(ByVal rollGroup As Integer)
        End Sub
        Private Sub ON_BOARD_DEVELOPMENT()
        End Sub
        Private Sub Main_DoubleCli(ByVal a As Boolean, ByVal b As Boolean)
        End Sub
        Private Sub MaskInvoice_DoubleCli(ByVal a As Boolean, ByVal b As Boolean)
        End Sub
        Private Sub MaskReturnInvoice_DoubleCli(ByVal a As Boolean, ByVal b As Boolean)
        End Sub
        Private Sub MehwarePur_DoubleCli(ByVal a As Boolean, ByVal b As Boolean)
        End Sub
        Private Sub RechargeLine_DoubleCli(ByVal a As Boolean, ByVal b As Boolean)
        End Sub
        Private Sub Suspend_DoubleClick(ByVal a As Boolean, ByVal b As Boolean)
        End Sub
        Private Sub Dayclose_DoubleClick(ByVal a As Boolean, ByVal b As Boolean)
        End Sub
        Private Sub CloseDayXzY_DoubleClick(ByVal a As Boolean, ByVal b As Boolean)
        End Sub
        Private Sub CloseDayspecial_DoubleClick(ByVal a As Boolean, ByVal b As Boolean)
        End Sub
        Private Sub Timer_DoubleClick(ByVal a As Boolean, ByVal b As Boolean)
        End Sub
        Private Sub LogOut_DoubleClick(ByVal a As Boolean, ByVal b As Boolean)
        End Sub
        Private Sub DeP_DoubleClick(ByVal a As Boolean, ByVal b As Boolean)
        End Sub
        Private Sub Inentory_DoubleClick(ByVal a As Boolean, ByVal b As Boolean)
        End Sub
        Private Sub Contract_2_DoubleClick(ByVal a As Boolean, ByVal b As Boolean)
        End Sub
        Private Sub Contract_1_DoubleClick(ByVal a As Boolean, ByVal b As Boolean)
        End Sub
        Private Sub Expenses_DoubleClick(ByVal a As Boolean, ByVal b As Boolean)
        End Sub
        Private Sub Reports_DoubleClick(ByVal a As Boolean, ByVal b As Boolean)
        End Sub
        Private Sub Big_Menus_SelectedIndexChanged(ByVal a As Boolean, ByVal b As Boolean)
        End Sub
        Private Sub CashierMenu_DoubleClick(ByVal a As Boolean, ByVal b As Boolean)
        End Sub
    End Class

    ''' <summary>A moment in the Hijri (Year/Month/Day), Persian (..Fa) and Gregorian (..EN) calendars.</summary>
    Public Class DateTimeInfo
        Public Times, TimeH As String
        Public Year, Month, Day As Integer
        Public YearFa, MonthFa, DayFa As Integer
        Public YearEN, DayEN As Integer
        Public MonthEN As String

        Public Sub New(ByVal moment As DateTime)
            Dim hijri As New HijriCalendar
            Dim persian As New PersianCalendar
            Times = moment.ToString("HH:mm:ss", CultureInfo.InvariantCulture)
            TimeH = moment.ToString("HH:mm", CultureInfo.InvariantCulture)
            Year = hijri.GetYear(moment) : Month = hijri.GetMonth(moment) : Day = hijri.GetDayOfMonth(moment)
            YearFa = persian.GetYear(moment) : MonthFa = persian.GetMonth(moment) : DayFa = persian.GetDayOfMonth(moment)
            YearEN = moment.Year : DayEN = moment.Day
            MonthEN = moment.ToString("MMM", CultureInfo.InvariantCulture)
        End Sub
    End Class
End Namespace
