' Refreshes five customer rows on the menu form from the check-in visit entries. Each row is made
' of a line button, a phone label, customer code and name labels, and customer and edit buttons,
' and an entry picks its row by GridNumber. Only entries flagged as changed are processed, and
' their flag is cleared so each change is drawn once. An eating entry without a customer ID
' triggers one database lookup by its code, taken directly for a single match or through the
' CheckinBox dialog otherwise. A paying entry has its row cleared and its slot replaced by a new
' visit.
Imports System.ServiceModel
Imports LanviRa
Imports SergeUtils
Imports System.Linq

Namespace RenreNo
Partial Public Class Main
    Inherits Form

#Region "料理付きメニュー"

    Private Sub SetGrid()
        Try
            ' The five arrays are parallel: position n in each holds the controls of grid row n,
            ' so a GridNumber outside 0 to 4 indexes past them and lands in the outer Catch.
            Dim LineButt As Button() = New Button() {MenuForm.LineButt0, MenuForm.LineButt1, MenuForm.LineButt2, MenuForm.LineButt3, MenuForm.LineButt4}
            Dim TelBox As Label() = New Label() {MenuForm.TelNumber0, MenuForm.TelNumber1, MenuForm.TelNumber2, MenuForm.TelNumber3, MenuForm.TelNumber4}
            Dim CustomerButton As Button() = New Button() {MenuForm.CustomOrder0, MenuForm.CustomOrder1, MenuForm.CustomOrder2, MenuForm.CustomOrder3, MenuForm.CustomOrder4}
            Dim CouCode As Label() = New Label() {MenuForm.CustomerCode0, MenuForm.CustomerCode1, MenuForm.CustomerCode2, MenuForm.CustomerCode3, MenuForm.CustomerCode4}
            Dim CouName As Label() = New Label() {MenuForm.CustomerName0, MenuForm.CustomerName1, MenuForm.CustomerName2, MenuForm.CustomerName3, MenuForm.CustomerName4}
            Dim CustomEditButton As Button() = New Button() {MenuForm.CustomEdit0, MenuForm.CustomEdit1, MenuForm.CustomEdit2, MenuForm.CustomEdit3, MenuForm.CustomEdit4}

            ' When Kitchenn is False every row is blanked first, and rows whose entry has no
            ' ChangeFlg set are not redrawn afterwards, so they stay blank; when True, rows keep
            ' what an earlier call drew.
            If Defines.Kitchenn = False Then

                For i As Integer = 0 To LineButt.Length - 1
                    LineButt(i).BackColor = Color.Transparent
                    CustomerButton(i).Visible = False
                    CustomEditButton(i).Visible = False
                    CouName(i).Text = ""
                    CouCode(i).Text = ""
                    TelBox(i).Text = ""
                Next
                MenuForm.CustomerInfoText.Visible = False

            End If


            For index As Integer = 0 To Defines.CheckInVisitManager.Length - 1
                If Defines.CheckInVisitManager(index).ChangeFlg Then
                    ' Clearing the flag before drawing means the entry is skipped on later calls
                    ' unless something sets it again.
                    Defines.CheckInVisitManager(index).ChangeFlg = False

                    Dim i As Integer = Defines.CheckInVisitManager(index).GridNumber

                    If Defines.CheckInVisitManager(index).State = Defines.Statecommon.Eating Then

                        LineButt(i).BackColor = Color.Lime

                        ' A checked-in entry shows only the customer button, tagged with the raw
                        ' code; the code is left out of the tag when it equals AddSystemStr.
                        If Defines.CheckInVisitManager(index).CheckinFlg Then
                            CustomerButton(i).Visible = True
                            CustomEditButton(i).Visible = False

                            CustomerButton(i).Text = Resource1.Japanese(106)
                            CustomerButton(i).Tag = Wording.ResourceUtil.Translate(Wording.CheckInText, Wording.Msg.COUSTOMERCODE) & If(Defines.CheckInVisitManager(index).CouseheCode = Defines.AddSystemStr, "", Defines.CheckInVisitManager(index).CouseheCode)
                            CouCode(i).BackColor = Color.Lime
                        Else
                            ' The lookup runs at most once per entry: LoadChDB is cleared before
                            ' querying, so a failed or cancelled lookup is not retried, and codes
                            ' of three characters or fewer are never looked up.
                            If Defines.CheckInVisitManager(index).LoadChDB AndAlso Defines.CheckInVisitManager(index).CustomerID = 0 AndAlso Defines.CheckInVisitManager(index).CouseheCode.Length > 3 Then
                                Defines.CheckInVisitManager(index).LoadChDB = False
                                Dim tbl As DataTable
                                ' When the first character matches AddSystemStr, parts of the code
                                ' after it fill the query; for a six-character code abcdef,
                                ' Substring(3) gives def and Substring(2) gives cdef. Otherwise
                                ' the whole code fills all three slots, and single quotes are
                                ' doubled so the value stays inside the SQL string literal.
                                If Defines.CheckInVisitManager(index).CouseheCode.Substring(0, 1) = Defines.AddSystemStr Then
                                    tbl = DB3Public(ComCChSelectTelDB +
                                                    Defines.CheckInVisitManager(index).CouseheCode.Substring(3).Replace("'", "''") + ComCChSelectTelDBCon1 +
                                                    Defines.CheckInVisitManager(index).CouseheCode.Substring(2).Replace("'", "''") + ComCChSelectTelDB2 +
                                                    Defines.CheckInVisitManager(index).CouseheCode.Substring(3).Replace("'", "''") + ";", True, True, True, 30UI, False, True)
                                Else
                                    tbl = DB3Public(ComCChSelectTelDB +
                                                    Defines.CheckInVisitManager(index).CouseheCode.Replace("'", "''") + ComCChSelectTelDBCon1 +
                                                    Defines.CheckInVisitManager(index).CouseheCode.Replace("'", "''") + ComCChSelectTelDB2 +
                                                    Defines.CheckInVisitManager(index).CouseheCode.Replace("'", "''") + ";", True, True, True, 30UI, False, True)
                                End If

                                If tbl Is Nothing And db3Error <> "" Then
                                    MsgBox(db3Error, db3ErrorStyle, db3ErrorTitle)
                                ElseIf tbl.Rows.Count = 1 Then
                                    Defines.CheckInVisitManager(index).CustomerName = If(tbl.Rows(0).Item(Defines.ChLastName) Is DBNull.Value, "", tbl.Rows(0).Item(Defines.ChLastName))
                                    Defines.CheckInVisitManager(index).TelNumber = If(tbl.Rows(0).Item(Defines.ChTelNumber) Is DBNull.Value, "", tbl.Rows(0).Item(Defines.ChTelNumber))
                                    Defines.CheckInVisitManager(index).CustomerID = tbl.Rows(0).Item(Defines.ChCustomerID)
                                Else
                                    ' With other result counts the user picks a row in CheckinBox,
                                    ' whose table and type are set before ShowDialog; if the
                                    ' dialog does not return OK, the first row of the result is
                                    ' used instead.
                                    CheckinBox.Close()
                                    Try
                                        CheckinBox.DGVCustomer.DataSource = tbl
                                        CheckinBox.theTypeID = SelectCustomer.TypeID.Customer
                                        If CheckinBox.ShowDialog = DialogResult.OK Then
                                            Defines.CheckInVisitManager(index).CustomerName = If(CheckinBox.ro(Defines.ChLastName) Is DBNull.Value, "", CheckinBox.ro(Defines.ChLastName))
                                            Defines.CheckInVisitManager(index).TelNumber = If(CheckinBox.ro(Defines.ChTelNumber) Is DBNull.Value, "", CheckinBox.ro(Defines.ChTelNumber))
                                            Defines.CheckInVisitManager(index).CustomerID = CheckinBox.ro(Defines.ChCustomerID)
                                        Else
                                            Defines.CheckInVisitManager(index).CustomerName = If(tbl.Rows(0).Item(Defines.ChLastName) Is DBNull.Value, "", tbl.Rows(0).Item(Defines.ChLastName))
                                            Defines.CheckInVisitManager(index).TelNumber = If(tbl.Rows(0).Item(Defines.ChTelNumber) Is DBNull.Value, "", tbl.Rows(0).Item(Defines.ChTelNumber))
                                            Defines.CheckInVisitManager(index).CustomerID = tbl.Rows(0).Item(Defines.ChCustomerID)
                                        End If
                                    Catch ex As Exception
                                        ' Errors around the dialog are reported under their own
                                        ' source and don't stop the rest of this entry from being
                                        ' drawn.
                                        ex.Source = "SetGrid SelectCustomer"
                                        ShowExclamationException(ex, True)
                                    End Try
                                End If
                            End If

                            ' Both buttons carry the same tag, the translated prefix followed by
                            ' the customer ID, which is still 0 if no customer was found.
                            CustomerButton(i).Text = Resource1.Japanese(107)
                            CustomerButton(i).Tag = Wording.ResourceUtil.Translate(Wording.CheckInText, Wording.Msg.COUSTOMERCODE) & CStr(Defines.CheckInVisitManager(index).CustomerID)

                            CustomEditButton(i).Tag = Wording.ResourceUtil.Translate(Wording.CheckInText, Wording.Msg.COUSTOMERCODE) & CStr(Defines.CheckInVisitManager(index).CustomerID)
                            CouCode(i).BackColor = Color.Transparent
                        End If

                        ' The buttons are made visible only once a customer ID is known; with ID 0
                        ' they keep whatever visibility was set before.
                        If Defines.CheckInVisitManager(index).CustomerID <> 0 Then
                            CustomerButton(i).Visible = True
                            CustomEditButton(i).Visible = True
                        End If
                    ElseIf Defines.CheckInVisitManager(index).State = Defines.Statecommon.Paying Then
                        CustomerButton(i).Visible = False
                        CustomEditButton(i).Visible = False
                        LineButt(i).BackColor = Color.Transparent
                        CouName(i).Text = ""
                        CouCode(i).Text = ""
                        TelBox(i).Text = ""
                        ' The slot is replaced by a new visit, so the labels set below are filled
                        ' from that fresh entry rather than from the paid one.
                        Defines.CheckInVisitManager(index) = New Defines.CheckInVisit
                    End If
                    ' These labels are refreshed for every changed entry, whatever its state; a
                    ' code equal to AddSystemStr and an ID of 0 both display as empty.
                    TelBox(i).Text = If(Defines.CheckInVisitManager(index).CouseheCode = Defines.AddSystemStr, "", Defines.CheckInVisitManager(index).CouseheCode)

                    CouName(i).Text = Defines.CheckInVisitManager(index).CustomerName
                    CouCode(i).Text = If(Defines.CheckInVisitManager(index).CustomerID = 0, "", CStr(Defines.CheckInVisitManager(index).CustomerID))

                End If

            Next

        Catch ex As Exception
            ' Any other failure ends the whole refresh, so entries not yet reached keep their
            ' ChangeFlg for the next call.
            ex.Source = Wording.ResourceUtil.Translate(Wording.CheckInText, Wording.Msg.C06)
            ShowExclamationException(ex, True)
        End Try
    End Sub

#End Region

End Class
End Namespace
