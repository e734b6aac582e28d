' Looks up an order's customer from the order number the user types and, when the customer's first
' phone number looks valid, fills a branch SMS template and sends it on a background thread.
' Pressing Enter in the order box and clicking the button both run the same send routine. The
' order's receipt print status decides which template is used. Escape closes the form, which works
' because Load turns on KeyPreview. After any attempt whose order number parses, the form closes,
' even when the lookup or send fails.
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Data.SqlTypes
Imports System.Threading

Namespace RenreNo
Public Class SMSOrder
    ''' <summary>
    ''' Holds the most recently started send thread; nothing waits for it before the form closes.
    ''' </summary>
    Private SendSMStr As Thread

    Private Sub OrderNumberTxt_KeyDown(sender As Object, e As KeyEventArgs) Handles OrderNumberTxt.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            ' The click handler takes no parameters, so it can be called directly here.
            SendSMSButt_Click()
        End If
    End Sub

    Private Sub SMSOrder_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If (e.KeyCode = Keys.Escape) Then
            Me.Close()
        End If
    End Sub

    Private Sub SendSMSButt_Click() Handles SendSMSButt.Click
        Dim OrderNumber As Integer
        Dim Timer As Long = 0
        Dim Phone As String = ""
        Dim Name As String = ""
        Try
            ' The Text-to-Integer conversion throws on empty or non-numeric input such as "12a";
            ' the handler then returns before Me.Close, so the form stays open for another try.
            OrderNumber = OrderNumberTxt.Text
        Catch ex As Exception
            MsgBox("برجاء ادخال رقم الطلب", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical + vbQuestion, "تنبيه")
            Exit Sub
        End Try
        Try
            Dim DR As DataTable
            Dim ORD As String
            ' ISNULL turns a missing receipt-status row into Ix_Printed 0. DateA goes in as is
            ' when DBVersion is at least MinDBVersion*100; otherwise Tools.ToSqlDate formats it
            ' first.
            ORD = "SELECT xx.Cl_ID, Cust_Phone1, Cust_FName, OD_Dates.Date_Date, ISNULL(ix.Ix_Printed, 0) [Ix_Printed] FROM OD_Orders AS xx INNER JOIN RCPT_Customers ON xx.Cl_ID = RCPT_Customers.Cl_ID INNER JOIN OD_Dates ON xx.Or_ID = OD_Dates.Or_ID LEFT JOIN OD_ReceiptStatus AS ix ON xx.Or_Status = ix.Ix_Code WHERE xx.Or_ID = " & OrderNumber & " AND OD_Dates.Date_Date >= " & If(PO.DBVersion >= PO.sa.MinDBVersion * 100, PO.DateA, Tools.ToSqlDate(PO.DateA))
            DR = PO.QueryDR(ORD, True, True, True, 30, False, True)
            If DR Is Nothing OrElse DR.Rows.Count = 0 Then
                MsgBox("رقم الطلب غير موجود", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical + vbQuestion, "تنبيه")
            Else
                ' A phone number must be non-null, exactly 11 characters and start with "01":
                ' "01012345678" passes, while the 10-character "1012345678" gets the message
                ' below.
                If (Not DR.Rows(0).Item("Cust_Phone1") Is DBNull.Value) AndAlso DR.Rows(0).Item("Cust_Phone1").ToString.Length = 11 AndAlso DR.Rows(0).Item("Cust_Phone1").ToString.Substring(0, 2) = "01" Then
                    If (Not DR.Rows(0).Item("Cust_FName") Is DBNull.Value) Then
                        ' The variables hold different fields than their names suggest: Phone gets
                        ' the first name (filling {NAME}), Timer gets Cl_ID ({CODE}) and Name gets
                        ' the phone ({PHONE}).
                        Phone = DR.Rows(0).Item("Cust_FName")
                    End If
                    If (Not DR.Rows(0).Item("Cl_ID") Is DBNull.Value) Then
                        Timer = DR.Rows(0).Item("Cl_ID")
                    End If
                    If (Not DR.Rows(0).Item("Cust_Phone1") Is DBNull.Value) Then
                        Name = DR.Rows(0).Item("Cust_Phone1")
                    Else
                        If (Not DR.Rows(0).Item("Cust_Phone1") Is DBNull.Value) Then
                            Name = DR.Rows(0).Item("Cust_Phone1")
                        End If
                    End If

                    Dim Customer As Object = PO.QueryDR("SELECT DISTINCT(OD_Dates.Date_Date), OD_Dates.Date_isOperated from OD_Dates INNER JOIN OD_Orders ON OD_Dates.Or_ID = OD_Orders.Or_ID where OD_Orders.Br_ID = " & PO.BranchID & " AND OD_Orders.Or_ID = " & OrderNumber & " AND OD_Dates.Date_Date >= " & If(PO.DBVersion < PO.sa.MinDBVersion * 100, Tools.ToSqlDate(PO.DateA), PO.DateA), False, True, True, 30, False, True)
                    Dim SMS_TXT As String
                    ' A status of Printed or Delivered selects template Sms; any other status,
                    ' including 0, selects Sms2.
                    If DR.Rows(0).Item("Ix_Printed") = PO.PrintStatus.Printed Or DR.Rows(0).Item("Ix_Printed") = PO.PrintStatus.Delivered Then
                        If PO.sa.Branch.Sms = "" Then
                            ' If the chosen template is empty, a fixed message containing the
                            ' order number is sent instead.
                            SMS_TXT = "تعذر العثور على هذا العميل ( " & OrderNumber & " )"
                        Else
                            ' Only the first row's Date_Date fills {DATE_CONC}, even when the
                            ' order has several qualifying dates.
                            SMS_TXT = PO.sa.Branch.Sms.Replace("{CODE}", Timer).Replace("{REQUEST}", OrderNumber).Replace("{NAME}", Phone).Replace("{DATE_CONC}", DR.Rows(0).Item("Date_Date")).Replace("{PHONE}", Name).Replace("{PLACE}", If(PO.sa.Name Is Nothing, "", PO.sa.Name))
                        End If
                    Else
                        If PO.sa.Branch.Sms2 = "" Then
                            SMS_TXT = "تعذر العثور على هذا العميل ( " & OrderNumber & " )"
                        Else
                            SMS_TXT = PO.sa.Branch.Sms2.Replace("{CODE}", Timer).Replace("{REQUEST}", OrderNumber).Replace("{NAME}", Phone).Replace("{DATE_CONC}", DR.Rows(0).Item("Date_Date")).Replace("{PHONE}", Name).Replace("{PLACE}", If(PO.sa.Name Is Nothing, "", PO.sa.Name))
                        End If
                    End If

                    SendSMStr = New Thread(AddressOf Tools.SendSMS)
                    ' The thread takes a single argument, so the phone number and the text are
                    ' joined with "|".
                    SendSMStr.Start(DR.Rows(0).Item("Cust_Phone1") & "|" & SMS_TXT)
                Else
                    MsgBox("رقم الهاتف غير موجود أو غير صحيح من قبل", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical + vbQuestion, "تنبيه")
                End If
            End If
        Catch ex As Exception
            ' Errors are logged, and execution still falls through to close the form.
            PO.ErrWriter(ex, True)
        End Try
        Me.Close()
    End Sub

    Private Sub SMSOrder_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.KeyPreview = True
    End Sub
End Class
End Namespace
