' Drives the warehousing menu form's tab control: it draws tab captions itself, and on the first
' draw it sets up the numeric keypad buttons. Store, goods-store and ingredient-store tables are
' loaded into shared fields, filtered by user unless the user is admin. Flags saying whether those
' tables have rows decide which good/ingredient radio buttons are enabled and preselected.
' Selecting a tab runs one-time setup for that tab, tracked in _granted, then rebinds combo boxes
' and grids from those tables or from fresh queries.
Namespace RenreNo
Partial Public Class MenuWarehousing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays True until the first DrawItem runs the keypad setup. While it is True, tab selection
    ''' changes also call _LoadCurrent, so the shared tables are loaded only before that first draw.
    ''' </summary>
    Dim _AddNumber As Boolean = True
    Dim _IsGoodBeLoaded As Boolean
    Dim _StoreTypeCorr As Boolean
    Dim _IsIngredientBeLoaded As Boolean
    Dim dtStore As DataTable
    Dim dtGoodStore As DataTable
    Dim dtCorrectionStore As DataTable
    Dim dtIngredientStore As DataTable
    ''' <summary>
    ''' One first-visit flag per tab: index 0 is the receive tab, 1 the report tab and 2 the store
    ''' tab. Once a flag is set, that tab's radio-button defaults are not applied again.
    ''' </summary>
    Dim _granted(2) As Boolean

    ''' <summary>
    ''' Draws each tab caption in black, 6 pixels in from the tab's left edge and centred
    ''' vertically. If e.Index is past the last page, the caption stays Nothing.
    ''' </summary>
    Private Sub MenuWarehousing_DrawItem(sender As Object, e As DrawItemEventArgs) Handles TabControl1.DrawItem
        Dim g As Graphics
        Dim s As String = Nothing
        Try
            Const DISTANCE As Short = 6
            Dim tc As TabControl = CType(sender, TabControl)
            g = e.Graphics
            If tc.TabPages.Count > e.Index Then
                s = tc.TabPages(e.Index).Text
            End If
            Dim sz As SizeF = g.MeasureString(s, tc.Font)

            Dim x As Integer = e.Bounds.Left + DISTANCE
            ' Vertical centring example: with a tab 20 pixels high and text 14 pixels high, the
            ' text starts 3 pixels below the tab's top.
            Dim y As Integer = e.Bounds.Top + (e.Bounds.Height - sz.Height) / 2
            g.DrawString(s, tc.Font, Brushes.Black, x, y)
            ' Runs only on the first draw, because _AddNumber is cleared straight away. Without
            ' that, every redraw would reload the images and attach the Click handlers again.
            If _AddNumber Then
                Label18.Text = "" & AddNumberCaption & ""
                _AddNumber = False
                TabControl1.Height = Me.Height - TabControl1.Location.Y
                Dim Numbutt() As Button = {NumButt1, NumButt2, NumButt3, NumButt4, NumButt5, NumButt6, NumButt7, NumButt8, NumButt9, NumButt0, NumButt00, NumButt000}
                ' Each button at index i gets the image file named by Str(i), so the two arrays
                ' must stay the same length and in the same order.
                Dim Str() As String = {"n", "d", "a", "d", "d", "d", "d", "d", "d", "t", "d", "Z"}
                For i = 0 To Numbutt.Length - 1
                    Numbutt(i).BackgroundImage = Image.FromFile(AppDomain.CurrentDomain.BaseDirectory & "\resources\Button\" & Str(i) & ".png")
                    AddHandler Numbutt(i).Click, AddressOf Num_button_Click
                Next
                NumBack.BackgroundImage = Image.FromFile(AppDomain.CurrentDomain.BaseDirectory & "\resources\Button\B.png")
                AddHandler NumBack.Click, AddressOf BackSpace_ClickEvent
            End If
        Catch ex As Exception
            CatchError(ex, True)
        End Try
    End Sub

    Private Sub Exit_But_Click(sender As Object, e As EventArgs) Handles Exit_But.Click
        ' Closes the active form before opening the next one.
        MainMenuF.NowActiveForm.Close()

        ' With _DontUseTab set, the previously shown form is opened; otherwise the home form is
        ' opened.
        If _DontUseTab Then
            MainMenuF.CL_Tab.OpenForm(MainMenuF.PreviousForm)
        Else
            MainMenuF.CL_Tab.OpenForm(MainMenuF.HomeForm)
        End If
    End Sub

    ''' <summary>
    ''' Fills dtStore, dtIngredientStore, dtGoodStore and dtCorrectionStore, and sets the has-rows
    ''' flags that the tab handler reads. Admins get every row; other users get rows matching their
    ''' UserID plus _PostPaidRunningCode.
    ''' </summary>
    Private Sub _LoadCurrent()
        If _IsAdmin Then
            dtStore = LoadDatatable(_ListStore, True, True, True, 30, False, True)
        Else
            ' The UserID is compared in hexadecimal text: a UserID of 255 gives WHERE UserID='FF'.
            dtStore = LoadDatatable(_ListStore & " WHERE UserID='" & Hex(_Buser.UserID) & "' " & _PostPaidRunningCode, True, True, True, 30, False, True)
        End If
        ' If the store query returns Nothing, the method stops here, and the other tables and both
        ' flags keep their previous values.
        If dtStore Is Nothing Then Exit Sub
        If dtStore.Rows.Count = 0 Then _IsGoodBeLoaded = False Else _IsGoodBeLoaded = True
        'I want to load ingredient here
        dtIngredientStore = LoadDatatable(_GetIngredientStore, True, True, True, 30, False, True)
        If _IsAdmin Then
            dtGoodStore = LoadDatatable(_ListGoodStore, True, True, True, 30, False, True)
            ' dtCorrectionStore is filled by the same query as dtGoodStore, but as a separate
            ' table, so the two can be bound to different controls.
            dtCorrectionStore = LoadDatatable(_ListGoodStore, True, True, True, 30, False, True)
        Else
            dtGoodStore = LoadDatatable(_ListGoodStore & " WHERE UserID='" & Hex(_Buser.UserID) & "' " & _PostPaidRunningCode, True, True, True, 30, False, True)
            dtCorrectionStore = LoadDatatable(_ListGoodStore & " WHERE UserID='" & Hex(_Buser.UserID) & "' " & _PostPaidRunningCode, True, True, True, 30, False, True)
        End If
        ' _IsIngredientBeLoaded depends only on dtIngredientStore having rows. It is also False when
        ' that load returned Nothing.
        If dtIngredientStore Is Nothing OrElse dtIngredientStore.Rows.Count = 0 Then _IsIngredientBeLoaded = False Else _IsIngredientBeLoaded = True

    End Sub
    ''' <summary>
    ''' Also handles TabIndexChanged. Every call re-fits the tab control to the form height before
    ''' the tab-specific work.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.TabIndexChanged, TabControl1.SelectedIndexChanged
        Try
            TabControl1.Height = Me.Height - TabControl1.Location.Y
            If _AddNumber Then
                _LoadCurrent()
            End If
            ' With no pages there is no SelectedTab, so the method stops before reading its name.
            If TabControl1.TabPages.Count = 0 Then Exit Sub
            If TabControl1.SelectedTab.Name = TabRecieveGood.Name Then
                If Not _granted(0) Then
                    _granted(0) = True
                    ' The first visit to the receive tab also sets the enabled state of the radio
                    ' buttons on the report and store tabs.
                    RBGood.Enabled = _IsGoodBeLoaded 'Only if user has goods in store
                    RBGood1.Enabled = _IsGoodBeLoaded
                    RBGood2.Enabled = _IsGoodBeLoaded
                    RBIngredient.Enabled = _IsIngredientBeLoaded
                    RBIngredient1.Enabled = _IsIngredientBeLoaded
                    RBIngredient2.Enabled = _IsIngredientBeLoaded

                    RBGood.Checked = False
                    RBIngredient.Checked = False

                    ' Goods are preferred over ingredients; neither radio button is checked when
                    ' Panel2 is hidden or both tables are empty.
                    If Panel2.Visible Then
                        If _IsGoodBeLoaded Then
                            RBGood.Checked = True
                        ElseIf _IsIngredientBeLoaded Then
                            RBIngredient.Checked = True
                        End If
                    End If
                End If
                ' On this tab _StoreTypeCorr is set on every visit, as on the Report and
                ' Store tabs.
                _StoreTypeCorr = RBGood.Checked
            ElseIf TabControl1.SelectedTab.Name = TabReport.Name Then
                If Not _granted(1) Then
                    _granted(1) = True
                    RBGood1.Checked = False
                    RBIngredient1.Checked = False
                    ' Same default rule as the receive tab, gated on RBGood1 being visible. Date
                    ' and good filters start at today and all goods.
                    If RBGood1.Visible Then
                        If _IsGoodBeLoaded Then
                            RBGood1.Checked = True
                        ElseIf _IsIngredientBeLoaded Then
                            RBIngredient1.Checked = True
                        End If
                    End If

                    NowDayRButt.Checked = True
                    SpecificGood.Checked = False
                End If

                _StoreTypeCorr = RBGood1.Checked

            ElseIf TabControl1.SelectedTab.Name = TabStore.Name Then
                If Not _granted(2) Then
                    _granted(2) = True
                    RBGood2.Checked = False
                    RBIngredient2.Checked = False
                    If RBGood2.Visible Then
                        If _IsGoodBeLoaded Then
                            RBGood2.Checked = True
                        ElseIf _IsIngredientBeLoaded Then
                            RBIngredient2.Checked = True
                        End If
                    End If
                    Dim Dt As DataTable
                    ' Only stores of type '1' are listed, newest StoreID first.
                    Dim cond As String = "AND STR.StoreType='1' "
                    Dt = LoadDatatable(_ListStoreWithType & cond & " ORDER BY StoreID DESC", True, True, True, 30, False, True)
                    If Dt.Rows.Count > 0 Then
                        Dim pop As Popup
                        Dim l As New UCList(Dt)
                        l.DGV.Columns(l.Col_Date.Name).Visible = False
                        l.DGV.Columns(l.Col_Type.Name).HeaderText = "Warehouse"
                        ' The popup is anchored at the bottom-left of the sender, which is the tab
                        ' control.
                        pop = New Popup(l, CType(sender, Control), Popup.ePlacement.BottomLeft, 0)
                        pop.Show()
                        ' The list is resized after the popup is shown.
                        l.Size = New Size(500, 400)
                    End If
                End If
                _StoreTypeCorr = RBGood2.Checked

            ElseIf TabControl1.SelectedTab.Name = TabPurchase.Name Then
                Dim dt As New DataTable()
                ' The three ID columns use the type named by fType; Col_Report uses the default
                ' column type.
                dt.Columns.Add(Col_Value, Type.GetType(fType))
                Dim col As DataColumn = dt.Columns.Add(Col_ID, Type.GetType(fType))
                dt.Columns.Add(Col_FromToID, Type.GetType(fType))
                dt.Columns.Add(Col_Report)

                If dtIngredientStore.Rows.Count > 0 Then
                    For i = 0 To dtIngredientStore.Rows.Count - 1
                        Dim row As DataRow
                        row = dt.NewRow()
                        ' Each ingredient store's value goes into all three ID columns. This lets
                        ' the two grid combo columns share one table while using different
                        ' ValueMembers.
                        row.Item(Col_ID) = dtIngredientStore.Rows(i).Item(Col_Value)
                        row.Item(Col_FromToID) = dtIngredientStore.Rows(i).Item(Col_Value)
                        row.Item(Col_Value) = dtIngredientStore.Rows(i).Item(Col_Value)
                        row.Item(Col_Report) = dtIngredientStore.Rows(i).Item(Col_Report)
                        dt.Rows.Add(row)
                    Next
                End If
                'Load the request tab
                Col_fromStoreID_Request.ValueMember = Col_ID
                Col_fromStoreID_Request.DisplayMember = Col_Report
                Col_fromStoreID_Request.DataSource = dt

                Col_toStoreID.ValueMember = Col_FromToID
                Col_toStoreID.DisplayMember = Col_Report
                ' Both grid combo columns are bound to the same table, which is rebuilt on every
                ' visit to this tab.
                Col_toStoreID.DataSource = dt

                CB_fromStore_Request.DataSource = dtIngredientStore
                CB_fromStore_Request.ValueMember = Col_Value
                CB_fromStore_Request.DisplayMember = Col_Report
                ' A new BindingContext gives this combo its own position in dtGoodStore, so
                ' changing its selection does not move other controls on the form bound to that
                ' table.
                CB_toStore_Request.BindingContext = New BindingContext()
                CB_toStore_Request.DataSource = dtGoodStore
                CB_toStore_Request.ValueMember = Col_Value
                CB_toStore_Request.DisplayMember = Col_Report

                If CB_fromStore_Request.Items.Count > 0 Then CB_fromStore_Request.SelectedIndex = 0
                If CB_toStore_Request.Items.Count > 0 Then CB_toStore_Request.SelectedIndex = 0

                ' Lets pending window messages, such as the binding updates above, be processed
                ' before the radio defaults are set.
                Application.DoEvents()
                If Not RBDaily.Checked AndAlso Not RBMonthly.Checked Then RBDaily.Checked = True
                ' With exactly one ingredient store there is nothing to choose, so both store
                ' combos are disabled.
                If dt.Rows.Count = 1 Then
                    CB_fromStore_Request.Enabled = False
                    CB_toStore_Request.Enabled = False
                End If
            ElseIf TabControl1.SelectedTab.Name = TabStores.Name Then
                Dim DT_Ingredient As DataTable = LoadDatatable(_ListStoreIngredient, True, True, True, 30, False, True)
                DGVStoreIngredient.DataSource = DT_Ingredient
                ' The "All" row with value 0 is added only to the copy, so the ingredient grid
                ' does not show it while the combo column offers it.
                Dim DT_Ingredient2 As DataTable = DT_Ingredient.Copy
                Dim Dr As DataRow

                Dr = DT_Ingredient2.NewRow
                Dr.Item(Col_Report) = "All"
                Dr.Item(Col_Value) = 0
                DT_Ingredient2.Rows.Add(Dr)

                IngredientStoreIDCol1.DataSource = DT_Ingredient2
                IngredientStoreIDCol1.ValueMember = Col_Value
                IngredientStoreIDCol1.DisplayMember = Col_Report

                DGVStoreGood.DataSource = LoadDatatable(_ListStoreGood, True, True, True, 30, False, True)
            End If
            ' Reached after any tab branch finishes without an exception, hiding the search label.
            LB_Search.Visible = False
        Catch ex As Exception
            CatchError(ex, True)
        End Try
    End Sub
End Class
End Namespace
