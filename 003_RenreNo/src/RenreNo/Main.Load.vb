' Runs once when the main window loads: it sets right-to-left Persian, shows a loading dialog,
' lays out the window, then fills in and shows the login dialog, leaving the application when the
' login code is rejected. After login it reads a sale privilege and resets many menu panels
' through their own handlers. It then fills the store and user labels, derives shift captions and
' a transaction type from the user type, and opens the first page. It starts the timer and, for an
' active client, opens a socket client or a serial port. Any exception stops the rest of the
' sequence and goes to CurrentLogger.LogException.
Imports LanviRa
Imports CalraRel.PrintClasses
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports CalraRel
Imports System.Threading
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.PowerPacks
Imports TaxCollectData.Library
Imports RenreNo.Classes
Imports CalraRel.WebService
Imports Newtonsoft.Json


Namespace RenreNo
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Private TitleBar As Integer


    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Sys.Lang is set to Fa just below, so with these settings the Arabic branch of the
            ' loading form and the Else branch of the window layout are not reached.
            Sys.RTL = True
            Sys.Lang = MC.Language.Fa

            Dim sDate As Object = Fun.ServiceDate()
            MC.AppCaption = rm(271991)

            Call VALTETEC_MVC.Used_Shared_Folder(My.Application.Info.DirectoryPath & rm(272277), My.Application.Info.DirectoryPath & rm(272300))

            Dim LoadingFrm As New LoadingForm
            If Sys.Lang = MC.Language.Ar Then

                LoadingFrm.Label1.Font = New System.Drawing.Font("Arial Black", 40.0!, System.Drawing.FontStyle.Regular)
                LoadingFrm.Label1.Text = "الرجاء الانتظار ..."

            End If
            ' Any dialog result other than OK ends the process at once with End, before the main
            ' window appears.
            If LoadingFrm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Else
                End
            End If


            GetDate()
            Me.Location = New Point(0, 0)

            ' In Persian the window is maximized and the maximize button hidden, and the other
            ' title buttons each move one slot toward it. The order matters: each line reads a
            ' location before that location is overwritten, and Butt_Maximize itself is never
            ' moved, so its slot goes to Minimize.
            If Sys.Lang = MC.Language.Fa Then
                Me.WindowState = FormWindowState.Maximized
                Butt_Maximize.Visible = False
                Butt_User.Location = Butt_Help.Location
                Butt_Help.Location = Minimize.Location
                Minimize.Location = Butt_Maximize.Location
            Else
                Me.WindowState = FormWindowState.Normal
                ' The window fills the primary screen width and its height less 40 pixels; for
                ' example, a 1920x1080 screen gives 1920x1040.
                Me.Size = New System.Drawing.Size(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height - 40)
            End If

            RectangleShape1.Location = New Point(0, 0)
            RectangleShape1.Size = New Size(MainWidth, TitleBar)
            ' The selected role is divided by 100 and floored, so a SelectedRoll of 345 gives 3.45
            ' and loads role 3.
            LoadRoll(CInt(Math.Floor(GB.CurrentUser.SelectedRoll / 100)))

            If VALTETEC_MVC._IsDevelopmentComputer Then
                ON_BOARD_DEVELOPMENT()
            End If

            Login.Close()

            Login.Label1.BackColor = Color.FromArgb(154, 163, 176)
            Login.Label2.BackColor = Color.FromArgb(154, 163, 176)

            ' Login captions come from language table entries 37 to 40; the same entry 39 serves
            ' as both the form title and the button text.
            Login.Text = SetValuLang.DisplayContentSet(39)
            Login.LoginButt.Text = SetValuLang.DisplayContentSet(39)
            Login.Label1.Text = SetValuLang.DisplayContentSet(38)

            Login.Label4.Text = SetValuLang.DisplayContentSet(40)
            Login.Label2.Text = SetValuLang.DisplayContentSet(37)


            If Sys.RTL = True Then

                Login.RightToLeftLayout = True
                Login.RightToLeft = Windows.Forms.RightToLeft.Yes
                Login.CBRoll.RightToLeft = Windows.Forms.RightToLeft.Yes
                Login.PassWordTxt.RightToLeft = Windows.Forms.RightToLeft.Yes
            Else
                Login.RightToLeftLayout = False
                Login.RightToLeft = Windows.Forms.RightToLeft.No
                Login.Label1.Font = New Font("Sakkal Majalla", 12, FontStyle.Regular, GraphicsUnit.Point, CType(178, Byte))
                Login.Label2.Font = New Font("Sakkal Majalla", 12, FontStyle.Regular, GraphicsUnit.Point, CType(178, Byte))
                Login.PassWordTxt.Location = New Point(114, 282)
                Login.CBRoll.Location = New Point(114, 244)
                ' Each label is placed so that its right edge meets the left edge of its input at
                ' x 114; for example, a label 80 pixels wide goes to x 34 and keeps its own Y.
                Login.Label1.Location = New Point(Login.PassWordTxt.Location.X - Login.Label1.Width, Login.Label1.Location.Y)
                Login.Label2.Location = New Point(Login.CBRoll.Location.X - Login.Label2.Width, Login.Label2.Location.Y)
                Login.Label4.Font = New Font("Sakkal Majalla", 13.25!)
                Login.Label4.Location = New Point(70, 206)
            End If

            Login.ShowDialog()

            ' After the login dialog, this code value or an empty code leads to exit, and the
            ' screen is first set back to ScreenResolution.SavedWidth by ScreenResolution.SavedHeight when the width differs.
            If (Flag.ValtetecCode = rm(9781) Or Flag.ValtetecCode = "") Then
                If Screen.PrimaryScreen.Bounds.Width <> ScreenResolution.SavedWidth Then
                    Dim aa0 As Object = ScreenResolution.ChangeResolution(ScreenResolution.SavedWidth, ScreenResolution.SavedHeight)
                End If
                Application.Exit()
            End If


            ' The privilege is read only for a positive sale id, using the first column of the
            ' first row. A missing table, no rows or a DBNull leaves Sys.PrivilegeMsSeL as it was.
            If Sys.MsSaleId > 0 Then
                Dim dtt_Sales As DataTable = A.ExecuteQuery(rm(272391) & Sys.MsSaleId, True, True, True, 30, False, True)
                If Not dtt_Sales Is Nothing AndAlso dtt_Sales.Rows.Count > 0 Then
                    If dtt_Sales.Rows(0)(0) Is DBNull.Value = False Then
                        Sys.PrivilegeMsSeL = dtt_Sales.Rows(0)(0)
                    End If
                End If
            End If
            ' These handlers are called directly, with Boolean values in place of sender and event
            ' arguments, to put each panel in its starting state.
            Main_DoubleCli(False, False)
            MaskInvoice_DoubleCli(False, False)
            MaskReturnInvoice_DoubleCli(False, False)
            MehwarePur_DoubleCli(False, False)
            RechargeLine_DoubleCli(False, False)

            ' This group runs only when IsValtetecCode accepts the code. Suspend is the only one
            ' here called with True as its first argument, and the menu selection handler is the
            ' only one with True as its second.
            If VALTETEC_MVC.IsValtetecCode(rm(2348)) Then

                Suspend_DoubleClick(True, False)
                Dayclose_DoubleClick(False, False)
                CloseDayXzY_DoubleClick(False, False)
                CloseDayspecial_DoubleClick(False, False)
                Timer_DoubleClick(False, False)
                LogOut_DoubleClick(False, False)
                DeP_DoubleClick(False, False)
                Inentory_DoubleClick(False, False)
                Contract_2_DoubleClick(False, False)
                Contract_1_DoubleClick(False, False)
                Expenses_DoubleClick(False, False)
                Reports_DoubleClick(False, False)
                Big_Menus_SelectedIndexChanged(False, True)
            End If


            MC.ShowDatainCashierDataGrid()
            CashierMenu_DoubleClick(False, False)

            If (Sys.Get_Store IsNot Nothing) Then
                LbStoreName.Text = Sys.Get_Store
            Else
                LbStoreName.Visible = False
            End If
            LabFullName.Text = SetValuLang.DisplayContentSet(1) & rm(198637) & GB.CurrentUser.UserName
            ' Each user type sets a shift caption, a shift id text and a transaction type of 1,
            ' 10, 1000 or 10000. A type matching none of these leaves all three unchanged.
            If Sys.User_Type = MC.EmpType.GeneralManager Then
                Shift_Manger = SetValuLang.DisplayContentSet(0)
                ShiftID = rm(272504)
                MC.ThransType = 1
            ElseIf Sys.User_Type = MC.EmpType.BranchManger Then
                Shift_Manger = rm(272513)
                ShiftID = rm(272524)
                MC.ThransType = 10
            ElseIf Sys.User_Type = MC.EmpType.BranchEmp Then
                Shift_Manger = rm(272535)
                ShiftID = rm(272552)
                MC.ThransType = 1000
            ElseIf Sys.User_Type = MC.EmpType.TechnicalBranchEmp Then
                Shift_Manger = rm(272563)
                ShiftID = rm(272582)
                MC.ThransType = 10000
            End If
            ' For any language but Arabic, a non-empty table entry 0 replaces the caption chosen
            ' above, so the per-type captions show only in Arabic.
            If Sys.Lang <> MC.Language.Ar AndAlso SetValuLang.DisplayContentSet(0) IsNot Nothing AndAlso SetValuLang.DisplayContentSet(0) <> "" Then Shift_Manger = SetValuLang.DisplayContentSet(0)

            If VALTETEC_MVC.IsValtetecCode(rm(2348)) And GB.CurrentUser.UserName <> rm(271181) Then
                VALTETEC_MVC.FullName_State_Setaba = True
            Else
                VALTETEC_MVC.FullName_State_Setaba = False
            End If

            If VALTETEC_MVC.IsValtetecCode(rm(2348)) Then
                VALTETEC_MVC.FullName_State_Setaba = True
            Else
                VALTETEC_MVC.FullName_State_Setaba = False
            End If


            If VALTETEC_MVC.FullName_State_Setaba Then
                OpenForm(My.Forms.FirstPage)
            Else
                OpenForm(My.Forms.FirstPage)
            End If


            ' The timer is enabled only after the first page is open.
            Tim.Enabled = True

            ' Port handling runs only for an active client with a non-empty port name. One
            ' specific value selects the socket client, and any other value is opened as a serial
            ' port name.
            If Sys.ActiveCLient Then
                If Sys.PortSerial IsNot Nothing AndAlso Sys.PortSerial <> "" Then
                    If Sys.PortSerial = rm(272595) Then

                        Dim RowUserId As String = ""
                        Dim NumberOfbooting As Integer = 0

                        If SocketClient.GetPortSerialActivated(RowUserId, NumberOfbooting) = 0 Then
                            Dim resMsg As DialogResult = MessageBox.Show(rm(272604))
                            Me.Close()
                        End If

                        ' The client gets Client_OnDataReceived as its data handler, is kept
                        ' reachable through GC.KeepAlive, and is then connected with 5 as the
                        ' second argument.
                        ClientSocket = New SocketClient.ClientClass(Client_OnDataReceived)
                        GC.KeepAlive(ClientSocket)
                        Dim StatusNumber As Integer = SocketClient.OpenConnection(ClientSocket, 5)

                    Else
                        theSP = New SerialPort(Sys.PortSerial)
                        Try
                            If Not theSP.Open() Then
                            End If
                        Catch ex As Exception
                        End Try
                    End If

                End If
            End If

            Me.Top = 0
            Me.Left = 0
            ' Only at exactly 1440 by 900 is the maximize click handler run once, with the button
            ' passed as sender.
            If Screen.PrimaryScreen.Bounds.Width = 1440 And Screen.PrimaryScreen.Bounds.Height = 900 Then Call Butt_Maximize_Click(Butt_Maximize, Nothing)
            CodeToolTip()
        Catch ex As Exception
            ' The source is replaced with fixed text before logging, so the log names this load
            ' step rather than the component that threw.
            ex.Source = rm(272643)
            CurrentLogger.LogException(ex, True)
        End Try
    End Sub


    ''' <summary>
    ''' Builds a balloon tooltip that fades and animates, shows even when the form is inactive,
    ''' appears after 1000 ms, stays 5000 ms and reshows after 500 ms.
    ''' </summary>
    Private Sub CodeToolTip()
        Dim Tip As New ToolTip
        With Tip
            .UseFading = True
            .UseAnimation = True
            .IsBalloon = True
            .ShowAlways = True
            .AutoPopDelay = 5000
            .InitialDelay = 1000
            .ReshowDelay = 500
            .IsBalloon = True
        End With
    End Sub
End Class
End Namespace
