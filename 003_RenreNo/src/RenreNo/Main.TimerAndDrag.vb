' Drives the main form's periodic work from a timer tick and lets the user move the form by
' dragging a shape. Each tick runs a check on one tick in ten, builds a date filter from the
' orders panel, and on one tick in SecondsCount refreshes orders through NikuEngine, redrawing the
' panel when orders changed. The fields below carry counters and flags from tick to tick, so each
' tick's behaviour depends on the ticks before it. A click on PictureBox1 queries Admins_Info and
' shows a red or green image with a matching message.
Imports CalraRel.Library.Entities
Imports CalraRel.Library.ProgramEntities
Imports CalraRel.Library.POSPublicClasses
Imports CalraRel.Library.UCC
Imports CalraRel.My.Resources
Imports CalraRel.Library.DAL
Imports NorberiaUtils.Utility
Imports NorberiaUtils.EasySQL
Imports NorberiaUtils.Entities
Imports LanviRa
Imports System.Data.SqlClient
Imports RenreNo.GlobalConfigs

Namespace RenreNo
    Partial Public Class Main
        Inherits Form

        ''' <summary>
        ''' Last value of LastOrderNumberOnPrint divided by 100 and floored; it starts at 0, so the
        ''' first order number whose hundreds part is nonzero raises UpdateRealFactorChanged.
        ''' </summary>
        Dim RealFactorNumber As Decimal
        Dim MessageBoxOpen As Boolean
        Dim IsFormBeingDragged As Boolean
        Dim MouseDownOffset As Point
        ''' <summary>
        ''' Tick counter for the periodic check; the check runs whenever it reads a multiple of 10,
        ''' including the initial 0, and leaves it at 1.
        ''' </summary>
        Dim LoopCounter As Short
        ''' <summary>
        ''' Counts checks in a row where the saloon is not on this PC while online properties are
        ''' off; it goes back to 0 only when the saloon is found on this PC.
        ''' </summary>
        Dim AttemptingSync As Short

        ''' <summary>
        ''' Any exception is logged under the refresh description, and because the last two steps
        ''' are then skipped, RefTim does not advance and the next tick repeats the same phase.
        ''' </summary>
        Private Sub TimMethod() Handles Tim.Tick
            Dim timeFilter As Integer
            Dim choice As MsgBoxResult
            Try
                ' Trace: 0 triggers and becomes 1, the ElseIf below raises it through 2 to 10 over
                ' nine ticks, and the tick that sees 10 triggers again, so the check runs on the
                ' first tick and every tenth after.
                If GLOBALPROGRAMMING.Options.NikuCheckEnabled AndAlso
                                     LoopCounter Mod 10 = 0 Then
                    'Niku should run every 10 seconds
                    LoopCounter = 0
                    LoopCounter += 1S
                    If GLOBALPROGRAMMING.Options.OnlinePropertiesEnabled And Not GLOBALPROGRAMMING.IsNikuSaloonOnThisPC() Then
                        Dim RunNowNiku = GLOBALPROGRAMMING.GetLastTimeNikuWasRunned(0)
                        ' Turns the last run date into an approximate day count (years past the
                        ' base times 365 plus day of year, leap days ignored) and subtracts the
                        ' day count stored as UTF-8 text in LastNikuRunValue; a gap larger than
                        ' R_Max_Cook sets NotSynchronosWithTET to text 49.
                        If (CDbl(RunNowNiku.Year) - 1395) * 365 + RunNowNiku.DayOfYear - CDbl(System.Text.Encoding.UTF8.GetString(GLOBALPROGRAMMING.Options.LastNikuRunValue)) > GLOBALPROGRAMMING.Options.R_Max_Cook Then GLOBALPROGRAMMING.NotSynchronosWithTET = LangTexts.Texts(49)

                    ElseIf Not GLOBALPROGRAMMING.IsNikuSaloonOnThisPC() Then
                        ' The second such check in a row, about ten ticks after the first, shows a
                        ' critical message and closes the form.
                        AttemptingSync += 1S
                        If AttemptingSync = 2 Then
                            MsgBox(LangTexts.Texts(50), MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading,
                        Titles.NoneTitle)
                            Me.Close()
                        End If
                    Else
                        ' Finding the saloon on this PC clears the count, so a later miss starts
                        ' over from one.
                        AttemptingSync = 0
                    End If

                ElseIf GLOBALPROGRAMMING.Options.NikuCheckEnabled Then
                    LoopCounter += 1S
                End If
                If G.MDIMAIN.PnlNewOrders.IsMdiChild Then
                    WV_Method()
                    If GLOBALPROGRAMMING.Options.AutoFocusing AndAlso Not G.MDIMAIN.PnlNewOrders.SearchNumber.Focused Then G.MDIMAIN.PnlNewOrders.SearchNumber.Focus()
                End If

                If G.MDIMAIN.PnlNewOrders.CBNowDate.Checked Then
                    ' Below Report_Time_Change*100 the filter uses ToShamsiDM of today's date,
                    ' otherwise today's date itself; the factor 100 matches the division by 100
                    ' that derives the day part further down.
                    timeFilter = CInt(If(GLOBALPROGRAMMING.LastOrderNumberOnPrint < GLOBALPROGRAMMING.Options.Report_Time_Change * 100, NikuEngine.ToShamsiDM(GLOBALPROGRAMMING.TodayDate), GLOBALPROGRAMMING.TodayDate))

                Else
                    Dim yy As Integer
                    Try
                        yy = CInt(G.MDIMAIN.PnlNewOrders.YEARCOMBOS.SelectedItem)
                        ' The filter is the three combo selections joined as text and parsed, e.g.
                        ' "2", "03" and "04" give 20304; a missing or non-numeric selection is
                        ' swallowed and leaves timeFilter at 0.
                        timeFilter = CInt(G.MDIMAIN.PnlNewOrders.YEARCOMBOS.SelectedItem &
                                     G.MDIMAIN.PnlNewOrders.MONTHCOMBOS.SelectedItem &
                                     G.MDIMAIN.PnlNewOrders.DAYCOMBOS.SelectedItem)
                    Catch ex As Exception

                    End Try
                End If

                ' RefTim cycles from 0 to SecondsCount-1, so this refresh block runs on one tick
                ' in SecondsCount, e.g. every fifth tick when SecondsCount is 5.
                If RefTim = 0 Then ' Refreshing orders
                    ' MessageBoxOpen blocks a second message box, because the timer keeps ticking while
                    ' a modal box runs its own message loop.
                    If Not MessageBoxOpen AndAlso Not GetDate() Then
                        MessageBoxOpen = True
                        MsgBox(GLOBALPROGRAMMING.NotSynchronosWithTET,
                                    GLOBALPROGRAMMING.NotSynchronosWithTET_Style, GLOBALPROGRAMMING.Critical_Setting)
                        MessageBoxOpen = False
                    End If

                    If GLOBALPROGRAMMING.LastOrderNumberOnPrint <> 0 Then
                        ' Drops the last two digits, e.g. 12345 gives 123; UpdateRealFactorChanged
                        ' runs only when that value moves.
                        Dim SDAY = Math.Floor(GLOBALPROGRAMMING.LastOrderNumberOnPrint / 100)
                        If CDbl(RealFactorNumber) <> SDAY Then
                            RealFactorNumber = CDec(SDAY)
                            UpdateRealFactorChanged(CInt(SDAY))
                        End If
                    End If
                    ' The print column is hidden on both grids on every refresh whenever the
                    ' pay-bill grid has it.
                    If G.MDIMAIN.PnlNewOrders.DGVPayBillOrders.Columns(fld_PrintIt) IsNot Nothing Then
                        G.MDIMAIN.PnlNewOrders.DGVPayBillOrders.Columns(fld_PrintIt).Visible = False
                        G.MDIMAIN.PnlNewOrders.DGVCanceledOrders.Columns(fld_PrintIt).Visible = False

                    End If
                    If timeFilter <> If(GLOBALPROGRAMMING.LastOrderNumberOnPrint < GLOBALPROGRAMMING.Options.Report_Time_Change * 100, NikuEngine.ToShamsiDM(GLOBALPROGRAMMING.TodayDate), GLOBALPROGRAMMING.TodayDate) And
                    Not MessageBoxOpen Then 'is different
                        MessageBoxOpen = True
                        If choice = MsgBoxResult.Yes Then '  if it is set as default and today
                            G.MDIMAIN.PnlNewOrders.CBNowDate.Checked = True
                            timeFilter = GLOBALPROGRAMMING.TodayDate
                            If GLOBALPROGRAMMING.LastOrderNumberOnPrint < GLOBALPROGRAMMING.Options.Report_Time_Change * 100 And
                            timeFilter = GLOBALPROGRAMMING.TodayDate Then timeFilter = CInt(NikuEngine.ToShamsiDM(timeFilter))

                        End If
                        MessageBoxOpen = False
                    End If
                    ' Orders are fetched with the current filter only on the master saloon and
                    ' never while a message box is up; UpdateTables then redraws the last shown
                    ' saloon when Orders_Are_Changed is set.
                    If Not MessageBoxOpen AndAlso NikuEngine.NikuIsRunning AndAlso NikuEngine.CurrentSaloon.IsMasterSaloon Then
                        NikuEngine.Check_For_Print_and_Delete(False, True, G.MDIMAIN.PnlNewOrders.Selected_Order_Type, timeFilter)
                        If GLOBALPROGRAMMING.Options.Orders_Are_Changed Then
                            GLOBALPROGRAMMING.GRAPHIC_CONTROL_Change(True, True)
                            G.MDIMAIN.PnlNewOrders.UpdateTables(G.MDIMAIN.PnlNewOrders.Last_SaloonID)
                        End If
                    End If
                End If
                ' Runs on any tick, not only refresh ticks, but only when NikuIsRunning was
                ' cleared since the previous tick, because the step below sets it on every tick
                ' that gets that far.
                If Not NikuEngine.NikuIsRunning Then
                    If NikuEngine.IsThereOnLineOrderToCome("Pburn") Then NikuEngine.Check_For_Print_and_Delete(False, True, G.MDIMAIN.PnlNewOrders.Selected_Order_Type, timeFilter)
                    If GLOBALPROGRAMMING.Options.Orders_Are_Changed Then
                        GLOBALPROGRAMMING.GRAPHIC_CONTROL_Change(True, True)
                        G.MDIMAIN.PnlNewOrders.UpdateTables(G.MDIMAIN.PnlNewOrders.Last_SaloonID)
                    End If
                End If
                NikuEngine.NikuIsRunning = True
                ' Reached only when no exception was thrown earlier in the tick.
                RefTim = (RefTim + 1) Mod GLOBALPROGRAMMING.Options.SecondsCount
            Catch ex As Exception
                ex.Source = RefreshOrdersMethodDescription
                GLOBALPROGRAMMING.LogError(ex, True)
            End Try

        End Sub

#Region "form drag"
        Private Sub PictureBox7_MouseDown(sender As Object, e As EventArgs) Handles RectangleShape1.MouseDown
            IsFormBeingDragged = True
            ' Stores the cursor's offset from the form's top-left corner in screen coordinates;
            ' e.g. form at (100,50) and cursor at (130,60) give (30,10).
            MouseDownOffset = New Point(MousePosition.X - Location.X, MousePosition.Y - Location.Y)
        End Sub

        Private Sub PictureBox7_MouseMove(sender As Object, e As EventArgs) Handles RectangleShape1.MouseMove
            ' Keeping that offset fixed moves the form with the cursor: a cursor at (200,100)
            ' places the form at (170,90).
            If IsFormBeingDragged Then Location = New Point(MousePosition.X - MouseDownOffset.X, MousePosition.Y - MouseDownOffset.Y)
        End Sub

        Private Sub PictureBox7_MouseUp(sender As Object, e As EventArgs) Handles RectangleShape1.MouseUp
            IsFormBeingDragged = False

        End Sub

        Private Sub Main_Resize(sender As Object, e As EventArgs) Handles Me.Resize
            ' Hides the menu panel while the form is minimized and shows it for any other window
            ' state.
            If WindowState = FormWindowState.Minimized Then  'minimize codes
                G.MDIMAIN.PnlMenu.Opacity = 0
            Else    'else codes
                G.MDIMAIN.PnlMenu.Opacity = 100
            End If
        End Sub
#End Region

        Private Sub PictureBox1_Click(sender As PictureBox, e As EventArgs) Handles PictureBox1.Click
            ' Does nothing unless an online order is pending for "Pburn".
            If NikuEngine.IsThereOnLineOrderToCome("Pburn") Then
                Dim Data As DataTable = CType(GLOBALPROGRAMMING.GetData_by_Thread_Query("select Saloon_ID_G,Test from Admins_Info", True, True, True, 30UI, False, True), DataTable)
                If Data IsNot Nothing Then
                    ' The first column of the first Admins_Info row picks the state: 0 shows
                    ' red.png with text 51, 1 shows green.png with text 52, and any other value
                    ' changes nothing.
                    If Data.Rows(0)(0) = 0 Then
                        Using FS As New IO.FileStream(System.AppDomain.CurrentDomain.BaseDirectory() & "\red.png",
                                                               IO.FileMode.Open)
                            Using Img = System.Drawing.Image.FromStream(FS)
                                ' Copying into a new Bitmap lets the file stream close at the end
                                ' of the Using blocks; an Image read from a stream needs that
                                ' stream kept open for its lifetime.
                                sender.Image = New System.Drawing.Bitmap(Img)
                            End Using
                        End Using
                        ' Exactly one of these two boxes appears: right-to-left styling when
                        ' MemoryOptionFastUpSafeDown is set, default styling otherwise.
                        If GLOBALPROGRAMMING.Options.MemoryOptionFastUpSafeDown Then MsgBox(LangTexts.Texts(51), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, LangTexts.Texts(103))
                        If Not GLOBALPROGRAMMING.Options.MemoryOptionFastUpSafeDown Then
                            MsgBox(LangTexts.Texts(51), , LangTexts.Texts(103))
                        End If
                    ElseIf Data.Rows(0)(0) = 1 Then
                        Using FS As New IO.FileStream(System.AppDomain.CurrentDomain.BaseDirectory() & "\green.png",
                                                               IO.FileMode.Open)
                            Using Img = System.Drawing.Image.FromStream(FS)
                                sender.Image = New System.Drawing.Bitmap(Img)
                            End Using
                        End Using
                        If GLOBALPROGRAMMING.Options.MemoryOptionFastUpSafeDown Then MsgBox(LangTexts.Texts(52), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, LangTexts.Texts(103))
                        If Not GLOBALPROGRAMMING.Options.MemoryOptionFastUpSafeDown Then
                            MsgBox(LangTexts.Texts(52), , LangTexts.Texts(103))
                        End If
                    End If
                Else
                    ' A null query result shows text 53, styled by the same option.
                    If GLOBALPROGRAMMING.Options.MemoryOptionFastUpSafeDown Then
                        MsgBox(LangTexts.Texts(53), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, LangTexts.Texts(102))
                    End If

                    If Not GLOBALPROGRAMMING.Options.MemoryOptionFastUpSafeDown Then
                        MsgBox(LangTexts.Texts(53), MsgBoxStyle.Exclamation, LangTexts.Texts(102))
                    End If

                End If
            End If
        End Sub

    End Class
End Namespace
