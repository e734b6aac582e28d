' Runs a dialog that creates or edits one tablet record in POSTerminals.PosTerminal. On load it
' fills the account, detail-account and store combo boxes from lookup queries, hiding any list
' whose table fails the Valid check. When TabletID is set, it then copies that record's fields and
' option bits into the controls. Save checks the required fields, the IP format and that the name
' is unique, then packs the option check boxes into one byte and passes everything to
' ChangeTabletID.
Namespace RenreNo
Public Class AddTablet
    ''' <summary>
    ''' Zero means a new tablet. Any other value is the POSID whose row is loaded, which is left out
    ''' of the duplicate-name check, and which is passed to ChangeTabletID.
    ''' </summary>
    Public TabletID As Integer = 0


    Private ProcessKeyboard As Process

    Private Sub AddTablet_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' This only fires while a child control has focus because Load sets KeyPreview to True.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub AddTablet_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    Private Sub AddTablet_Load() Handles Me.Load
        Try
            Me.KeyPreview = True
            ShowKeyboard()
            If Valid("Maintains.DetailAccount") Then
                ' The query already supplies an 'All' row with ID 0. The code then adds a second
                ' 'All' row whose ID is DBNull, so that setting SelectedValue to DBNull, for a new
                ' record or a stored null, has a matching item.
                Dim DetailAccount As DataTable = GetDataTable("Select 0 AS AccountID, 'All' AS Name union Select AccountID, dbo.AccountName(AccountID) as Name From Maintains.DetailAccount Where DetailAccountType=1 and SUBSTRING(ActivityType,4,1)='1' and Active=1", True, True, True, 30, False, True)
                If DetailAccount Is Nothing Then
                    MsgBox(LastError)
                Else
                    Dim Row As DataRow = DetailAccount.NewRow
                    Row.Item("Name") = "All"
                    Row.Item("AccountID") = DBNull.Value
                    DetailAccount.Rows.Add(Row)
                    CBAccountID.DataSource = DetailAccount
                    CBAccountID.DisplayMember = "Name"
                    CBAccountID.ValueMember = "AccountID"
                End If

                ' Detail accounts are the type 2 rows. The account list above takes type 1 rows
                ' whose fourth ActivityType character is '1'.
                Dim DetailAccountIDs As DataTable = GetDataTable("Select 0 AS DetailAccountID, 'All' AS Name union Select DetailAccountID, dbo.DetailAccountName(DetailAccountID) as Name From Maintains.DetailAccount Where DetailAccountType=2 and Active=1", True, True, True, 30, False, True)
                If DetailAccountIDs Is Nothing Then
                    Dim MsgBoxResult As MsgBoxResult = MsgBox(LastError)
                Else
                    Dim Row As DataRow = DetailAccountIDs.NewRow
                    Row.Item("Name") = "All"
                    Row.Item("DetailAccountID") = DBNull.Value
                    DetailAccountIDs.Rows.Add(Row)
                    CBDetailAccount.DataSource = DetailAccountIDs
                    CBDetailAccount.DisplayMember = "Name"
                    CBDetailAccount.ValueMember = "DetailAccountID"
                    CBDetailAccount.SelectedValue = DBNull.Value
                End If
            Else
                ' When the detail-account table is not valid, both account pickers and their
                ' labels are hidden, and their values then stay whatever the unbound combo boxes
                ' return.
                CBAccountID.Visible = False
                LabAccountID.Visible = False
                CBDetailAccount.Visible = False
                LabDetailAccount.Visible = False
            End If


            If Valid("Stores.Store") Then
                Dim Stores As DataTable = GetDataTable("Select 0 AS StoreID,'All' AS Name Union Select StoreID,dbo.StoreName(StoreID) as Name From Stores.Store ", True, True, True, 30, False, True)
                If Stores Is Nothing Then
                    MsgBox(LastError)
                Else
                    Dim Row As DataRow = Stores.NewRow
                    Row.Item("Name") = "All"
                    Row.Item("StoreID") = DBNull.Value
                    Stores.Rows.Add(Row)
                    CBStoreID.DataSource = Stores
                    CBStoreID.DisplayMember = "Name"
                    CBStoreID.ValueMember = "StoreID"
                End If
            Else
                CBStoreID.Visible = False
                LabStoreID.Visible = False
            End If


            ' For a new tablet the pickers start on the DBNull 'All' row. The detail-account
            ' picker was already set that way when it was bound.
            If TabletID = 0 Then
                CBAccountID.SelectedValue = DBNull.Value
                CBStoreID.SelectedValue = DBNull.Value
            Else
                Dim Tablets As DataTable = GetDataTable("SELECT * FROM [POSTerminals].[PosTerminal] WHERE [POSID]=" & TabletID, True, True, True, 30, False, True)
                If Tablets Is Nothing Then
                    Dim MsgBoxResult As MsgBoxResult = MsgBox(LastError, MsgBoxStyle.Exclamation, TitleError)
                    ' Closing here happens inside Load, so the form never shows a partly filled
                    ' record.
                    Me.Close()
                ElseIf Tablets.Rows.Count = 0 Then
                    Dim MsgBoxResult As MsgBoxResult = MsgBox("No Tablet with this ID.", MsgBoxStyle.Exclamation, TitleError)
                    Me.Close()
                Else
                    ' Null text columns become empty strings, so a never-set field later saves as
                    ' "" rather than null.
                    InstanceNameTxt.Text = If(Tablets.Rows(0).Item("InstanceName") Is DBNull.Value, "", Tablets.Rows(0).Item("InstanceName"))
                    PCNameTxt.Text = If(Tablets.Rows(0).Item("PCName") Is DBNull.Value, "", Tablets.Rows(0).Item("PCName"))
                    PlaceTxt.Text = If(Tablets.Rows(0).Item("Place") Is DBNull.Value, "", Tablets.Rows(0).Item("Place"))
                    IPTxt.Text = If(Tablets.Rows(0).Item("IP") Is DBNull.Value, "", Tablets.Rows(0).Item("IP"))
                    ' A null foreign key selects the added DBNull 'All' row in each list.
                    CBDetailAccount.SelectedValue = Tablets.Rows(0).Item("DetailAccountID")
                    CBAccountID.SelectedValue = Tablets.Rows(0).Item("AccountID")
                    CBStoreID.SelectedValue = Tablets.Rows(0).Item("StoreID")
                    CBActive.Checked = If(Tablets.Rows(0).Item("Active") Is DBNull.Value, False, Tablets.Rows(0).Item("Active"))
                    ' Only the first byte of Options is read, as bit flags. For example, a byte of
                    ' 5 (bits 0 and 2) checks CBFa and CBAr and clears CBEn and CBBespoken.
                    Dim Compressed As Byte() = If(Tablets.Rows(0).Item("Options") Is DBNull.Value, Nothing, Tablets.Rows(0).Item("Options"))
                    If Not Compressed Is Nothing Then
                        CBFa.Checked = Compressed(0) And 1
                        CBEn.Checked = Compressed(0) And 2
                        CBAr.Checked = Compressed(0) And 4
                        CBBespoken.Checked = Compressed(0) And 8
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure during loading goes to LogException instead of escaping the Load event.
            LogException(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Detail accounts are picked through the WaitForm dialog rather than the drop-down list. A
    ''' returned ID of 0 is turned into DBNull so that it selects the added 'All' row.
    ''' </summary>
    Private Sub CBDetailAccount_Click(ByVal sender As ComboBox, ByVal e As System.EventArgs) Handles CBDetailAccount.Click
        WaitForm.Close()
        WaitForm.OnlyActive = True
        WaitForm.IDType = False
        If WaitForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            sender.SelectedValue = IIf(WaitForm.DetailAccountID = 0, DBNull.Value, WaitForm.DetailAccountID)
        End If
    End Sub

    Private Sub SaveButt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButt.Click
        ' Only line breaks are stripped, so a name made of spaces passes this check.
        If InstanceNameTxt.Text.Replace(vbCrLf, "") = "" Then
            MsgBox("Must fill in the Tablet name field.", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Application.ProductName)
            Exit Sub
        End If
        If PCNameTxt.Text.Replace(vbCrLf, "") = "" Then
            MsgBox("Must fill in the Computer name field.", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Application.ProductName)
            Exit Sub
        End If
        Dim EnteredIP As String = IPTxt.Text
        If Not EnteredIP = "" Then
            ' Four dot-separated parts, each a number from 0 to 255. An empty IP is allowed.
            If Not (EnteredIP.Split("."c).Length = 4 And Array.TrueForAll(EnteredIP.Split("."c), AddressOf MainSetting._IsIPv4Part)) Then
                Dim MsgBoxResult As MsgBoxResult = MsgBox("IP Not Valied.", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Application.ProductName)
                Exit Sub
            End If
        End If
        ' Doubling single quotes keeps the name a valid SQL literal. Because PosID<>TabletID
        ' leaves out the row being edited, it can keep its own name.
        Dim dt2 As DataTable = GetDataTable("select * From POSTerminals.POSTerminal Where InstanceName='" & InstanceNameTxt.Text.Replace("'", "''") & "' And PosID<>" & TabletID, True, True, True, 30, False, True)
        If dt2 Is Nothing Then
            MsgBox(LastError, NotificationError, TitleError)
            Exit Sub
        End If
        If dt2.Rows.Count > 0 Then
            MsgBox("this name Exists on Another Record.", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Application.ProductName)
            Exit Sub
        Else
            ' A checked box is True, or -1, so negating it gives 1 or 0, which is then weighted by
            ' its bit. With Fa and Ar checked, Options = 1 + 4 = 5, the same layout Load reads
            ' back.
            Dim Options As Short = 0
            Options += -CBFa.Checked * 2 ^ 0
            Options += -CBEn.Checked * 2 ^ 1
            Options += -CBAr.Checked * 2 ^ 2
            Options += -CBBespoken.Checked * 2 ^ 3
            Dim Name As String = InstanceNameTxt.Text
            Dim Device As String = PCNameTxt.Text
            Dim Place As String = PlaceTxt.Text
            Dim IP As String = IPTxt.Text
            ' All three IDs map the 0 'All' row and the DBNull 'All' row to DBNull, and keep any
            ' real ID. For example, AccountID 0 gives DBNull, and StoreID 12 gives 12.
            Dim StoreID = If(CBStoreID.SelectedValue IsNot DBNull.Value AndAlso CBStoreID.SelectedValue = 0, DBNull.Value, CBStoreID.SelectedValue)
            Dim AccountID = If(CBAccountID.SelectedValue IsNot DBNull.Value AndAlso Not CBAccountID.SelectedValue = 0, CBAccountID.SelectedValue, DBNull.Value)
            Dim DetailAccountID = If(Not (CBDetailAccount.SelectedValue IsNot DBNull.Value AndAlso Not CBDetailAccount.SelectedValue = 0), DBNull.Value, CBDetailAccount.SelectedValue)
            ' The Short is stored as a one-byte array. Its largest value, 15, fits in a Byte.
            If ChangeTabletID(Name, Device, Place, IP, StoreID, AccountID, DetailAccountID, CBActive.Checked, New Byte() {Options}, TabletID) Then
                Dim MsgBoxResult As MsgBoxResult = MsgBox("Done Successfully.", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Application.ProductName)
                ' DialogResult OK lets the caller know a record was saved.
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                MsgBox(LastError, NotificationError, TitleError)
            End If


        End If
    End Sub

    Private Sub VirtualKeyboardButt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VirtualKeyboardButt.Click
        ' The keyboard program is started from a fixed relative path, and the returned Process is
        ' not kept.
        Dim KeyboardProcess As Process = Process.Start("\Cyrenix\CyrenixSoft\Uni.exe")
    End Sub

    ''' <summary>
    ''' The computer-name and IP boxes call ShowComputerKeyboard, while the name and place boxes
    ''' below call ShowKeyboard.
    ''' </summary>
    Private Sub ShowComputerKeyboard_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PCNameTxt.GotFocus, IPTxt.GotFocus
        ShowComputerKeyboard()
    End Sub

    Private Sub ShowKeyboard_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InstanceNameTxt.GotFocus, PlaceTxt.GotFocus
        ShowKeyboard()
    End Sub


End Class
End Namespace
