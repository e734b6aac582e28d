Imports LanviRa
Imports System.IO
Imports RenreNo.ManageModule
Imports CalraRel
Imports RenreNo.ManageSub
Imports RenreNo.CalraRel_Service

Namespace RenreNo
Partial Public Class MenuCustomers
    Inherits System.Windows.Forms.Form

    Private Sub SaveImportFileButt_Click(sender As Object, e As EventArgs) Handles SaveImportFileButt.Click
        LoadData("", False, True, False, 30, False, True)

        For Each n As DataGridViewRow In DGVCustomer.Rows
            LoadData("" & n.Cells(FullNameCol.Name).Value & "" & n.Cells(MobileCol.Name).Value & "" & n.Cells(PhoneCol.Name).Value & "" & n.Cells(AddressColCustomer.Name).Value & "" & n.Cells(CustomerCodeCol.Name).Value & "" & n.Cells(ElseTelCol.Name).Value & "" & n.Cells(RegistrationDateCol.Name).Value & "", False, True, False, 30, False, True)
        Next


        LoadData("", False, True, True, 30, False, True)
    End Sub
    Private Sub ExportButt_Click(sender As Button, e As EventArgs) Handles ExportCustomerButt.Click, ExportCustomerReportButt.Click, ExportExcelButt.Click

        Dim line As String = ""
        Dim DGV As DataGridView
        Dim sw As StreamWriter = Nothing
        Try
            If sender.Name = ExportExcelButt.Name Then
                DGV = DGVBoneCode
            ElseIf sender.Name = ExportCustomerButt.Name Then
                DGV = DGVCustomer
            ElseIf sender.Name = ExportCustomerReportButt.Name Then
                DGV = DGVCustomerReport
            End If

            Dim Dialogue As New SaveFileDialog
            Dialogue.Filter = "ÙÙŽØ§Ù„Ù Ø§Ú©Ø³Ù„(*.csv)|*.csv|ÙÙŽØ§Ù„Ù Ù…ØªÙ†ÛŒ(*.txt)|*.txt"
            If Dialogue.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

            sw = New StreamWriter(Dialogue.FileName, False, System.Text.Encoding.Unicode) 'False is for overwrite

            For i = 0 To DGV.Columns.Count - 1
                If Not (DGV.Columns(i).Name = ChangedCol.Name Or DGV.Columns(i).Name = SelectCol.Name Or DGV.Columns(i).Name = SelectCol.Name Or DGV.Columns(i).Name = CustomerIDCol.Name Or DGV.Columns(i).Name = OrdersCol.Name Or DGV.Columns(i).Name = EditCol.Name) Then
                    Dim value As String = DGV.Columns(i).HeaderText
                    line = line + value + ","
                End If
            Next

            If line.EndsWith(",") Then line = line.Remove(line.Length - 1)
            sw.WriteLine(line)
            line = ""
            For We = 0 To DGV.Rows.Count - 1
                For j = 0 To DGV.Columns.Count - 1
                    If Not (DGV.Columns(j).Name = ChangedCol.Name Or DGV.Columns(j).Name = SelectCol.Name Or DGV.Columns(j).Name = SelectCol.Name Or DGV.Columns(j).Name = CustomerIDCol.Name Or DGV.Columns(j).Name = OrdersCol.Name Or DGV.Columns(j).Name = EditCol.Name) Then
                        Dim value As String
                        If Not TypeOf (DGV.Item(j, We).Value) Is DBNull AndAlso DGV.Item(j, We).FormattedValue IsNot DBNull.Value Then
                            value = DGV.Item(j, We).FormattedValue.ToString.Replace(",", "").Replace(ChrW(160), ChrW(1632)).Replace(ChrW(8204), ChrW(1632))
                        Else
                            value = ""
                        End If
                        line = line + value + ","
                    End If
                Next
                If line.EndsWith(",") Then line = line.Remove(line.Length - 1)
                sw.WriteLine(line)
                line = ""
            Next
            sw.Close()

            MsgBox("Ø§Ø·Ù„Ø§Ø¹Ø§Øª Ø¨Ø±Ø§ÛŒ Ø®Ø±ÙˆØ¬ÛŒ ÙÙŽØ§Ù„ Ø§Ú©Ø³Ù„ Ù‚Ø§Ø¨Ù„ Ù…Ø´Ø§Ù‡Ø¯Ù‡ Ø§Ø³Øª", Microsoft.VisualBasic.MsgBoxStyle.MsgBoxRight + Microsoft.VisualBasic.MsgBoxStyle.MsgBoxRtlReading, "ÙÙŽØ§Ù„ Ø§Ú©Ø³Ù„")
        Catch ex As Exception
            If ex.Message.Contains("The process cannot access") Then
                ex = New Exception("ÙÙŽØ§Ù„ Ù…Ø´Ø®ØµÛŒ Ø§Ø²Ù‚Ø¨Ù„ Ø¨Ø§Ø² Ø§Ø³ØªØŒ Ù„Ø·ÙØ§ Ø¢Ù† Ø±Ø§ Ø¨Ø¨Ù†Ø¯ÛŒØ¯ Ùˆ Ø³Ù¾Ø³ Ø¯ÙˆØ¨Ø§Ø±Ù‡ ØªÙ„Ø§Ø´ Ú©Ù†ÛŒØ¯")
            End If
            ErrorHandler(ex, False)
            MsgBox("Ù…Ø´Ú©Ù„ÛŒ Ø¯Ø± Ø®Ø±ÙˆØ¬ÛŒ ÙÙŽØ§ÛŒÙ„ Ø§Ú©Ø³Ù„ Ø¨ÙˆØ¬ÙˆØ¯ Ø¢Ù…Ø¯Ù‡ Ø§Ø³Øª: " + ex.ToString, MsgBoxStyle.Critical + Microsoft.VisualBasic.MsgBoxStyle.Question + Microsoft.VisualBasic.MsgBoxStyle.MsgBoxRight + Microsoft.VisualBasic.MsgBoxStyle.MsgBoxRtlReading, "")
        Finally
            FileClose(1)
            If sw IsNot Nothing Then sw.Dispose()
        End Try
    End Sub
    Private Sub PayBillButt_Click(sender As Object, e As EventArgs) Handles PayBillButt.Click
        CourierForm.Close()
        PrintSetting.PrintKind = 3
        CourierForm.OnlyCourier = True
        If MsgAndCmd("") Then
            For Each n As DataGridViewRow In DGVCourierOrder.Rows
                If n.Cells(PayBillCol.Name).Value Then
                    Dim Idn As Guid = n.Cells(OrderIDCol.Name).Value
                    If Not HasThisCourier(Idn) Then
                        Dim Result = MsgBox(CourierMsgText, CourierMsgStyle, CourierMsgTitle)
                        Exit Sub
                    End If
                End If
            Next
            Dim Result1 = MsgBox("ÙÙŽØ§Ú©ØªÙˆØ± Ù¾Ù¾ÛŒÚ© Ù¾Ø±ÛŒÙ†Øª Ø´ÙˆØ¯ØŸ", MsgBoxStyle.MsgBoxRight + Microsoft.VisualBasic.MsgBoxStyle.MsgBoxRtlReading, "ÙÙŽØ§Ú©ØªÙˆØ± Ù¾Ù¾ÛŒÚ©")
            CBCourier_SelectedIndexChanged(CBCourier, Nothing)
        End If
    End Sub
    Private Sub ShowAllCouriers_CheckedChanged(sender As CheckBox, e As EventArgs)

        Label3.Visible = Not sender.Checked
        CBCourier.Visible = Not sender.Checked
        DGVCourierOrder.Columns(PayBillCol.Name).Visible = Not sender.Checked
        DGVCourierOrder.Columns(OrderTimeCol.Name).Visible = Not sender.Checked
        DGVCourierOrder.Columns(OrderNumberCol.Name).Visible = Not sender.Checked
        DGVCourierOrder.Columns(AddressCol.Name).Visible = Not sender.Checked
        Panel1.Visible = Not sender.Checked AndAlso Not CheckBoxCurrencyRial.Checked
        Panel2.Visible = Not sender.Checked
        PayBillButt.Visible = Not sender.Checked AndAlso Not CheckBoxCurrencyRial.Checked
        If sender.Checked Then
            Dim datan As Integer = CInt(YEARCOMBOS.SelectedItem & MONTHCOMBOS.SelectedItem & DAYCOMBOS.SelectedItem)
            If datan < 13930000 Then Exit Sub
            Dim HourMins As String = "  AND TimeInt>=" & (HourI.Value * 100 + MinI.Value) & " AND TimeInt<=" & (HourF.Value * 100 + MinF.Value)
            Dim Currency As String = ", CAST((PriceProduct * " & CurrencyRate & ") AS nvarchar(50))  AS PriceProduct " _
                & ", CAST((CostProduct * " & CurrencyRate & ") AS nvarchar(50))  AS CostProduct"
            Dim DTF As DataTable
            If CBPony.SelectedIndex = 0 Then
                DTF = LoadData("SELECT OrderNumber" & Currency & " ,CreditCard ,PayBill ,OrderIDPay ,NOPM ,OrderIDCourier ,DesCode ,OrderID ,COPM ,Row_Number()over(partition by NOPMID order by NOPMID) as OrderTimei,MinOrder ,NOPMID ,PID ,OnlyCourier ,ToPayID ,tmp ,SendCustomer ,ToPayIDPrint ,PayBillPrint  ,MinCost ,UnitTime ,COPMID ,Row_Number()over(order by TimeInt) as RowN ,Row_Number()over(partition by RestPos order by COPMID) as RowNCOPM ,PposID ,OrderIDFor ,OrderTime ,CustomerMobile ,COPMType ,RestPos ,NOPMEmployees ,TimeInt ,Latitude ,CostProduct ,TotalPrice ,CustomerCode ,CustomerName ,Longitude ,NOPMChief ,CourierPayDate ,Descript ,CourierOrderID ,Row_Number()over(partition by CustomerName ,Address ,HomeAddress ,OfficeAddress order by CustomerName ,Address ,HomeAddress ,OfficeAddress ) as RowNAddress ,NOPMMobile ,CustomerTell ,CostSend ,CourierCharge ,DatePrint ,MethodStr ,Address ,DelCost ,NOPMEName ,PriceProduct ,UserEname ,PaymentDate ,PosName ,OrderDate ,DescriptionPayment ,PayName ,PPM ,AcceptedOrderDate ,OrderState ,User_Code ,CourierCode ,Method ,CurrentDateInt ,FinalPrice ,HomeAddress ,OfficeAddress ,RestCost FROM [CourierPayDetailView] WHERE CurrentDateInt=" & datan & HourMins & " ORDER BY NOPMType,OrderID ASC", True, True, True, 30, False, True)
            ElseIf CBPony.SelectedIndex = 1 Then
                DTF = LoadData("SELECT OrderNumber" & Currency & " ,CreditCard ,PayBill ,OrderIDPay ,NOPM ,OrderIDCourier ,DesCode ,OrderID ,COPM ,Row_Number()over(partition by NOPMID order by NOPMID) as OrderTimei,MinOrder ,NOPMID ,PID ,OnlyCourier ,ToPayID ,tmp ,SendCustomer ,ToPayIDPrint ,PayBillPrint  ,MinCost ,UnitTime ,COPMID ,Row_Number()over(order by TimeInt) as RowN ,Row_Number()over(partition by RestPos order by COPMID) as RowNCOPM ,PposID ,OrderIDFor ,OrderTime ,CustomerMobile ,COPMType ,RestPos ,NOPMEmployees ,TimeInt ,Latitude ,CostProduct ,TotalPrice ,CustomerCode ,CustomerName ,Longitude ,NOPMChief ,CourierPayDate ,Descript ,CourierOrderID ,Row_Number()over(partition by CustomerName ,Address ,HomeAddress ,OfficeAddress order by CustomerName ,Address ,HomeAddress ,OfficeAddress ) as RowNAddress ,NOPMMobile ,CustomerTell ,CostSend ,CourierCharge ,DatePrint ,MethodStr ,Address ,DelCost ,NOPMEName ,PriceProduct ,UserEname ,PaymentDate ,PosName ,OrderDate ,DescriptionPayment ,PayName ,PPM ,AcceptedOrderDate ,OrderState ,User_Code ,CourierCode ,Method ,CurrentDateInt ,FinalPrice ,HomeAddress ,OfficeAddress ,RestCost FROM ViewCourierPayDetailView2 WHERE CurrentDateInt=" & datan & HourMins & " ORDER BY NOPMType,OrderID ASC", True, True, True, 30, False, True)
            Else
                DTF = LoadData("SELECT OrderNumber" & Currency & " ,CreditCard ,PayBill ,OrderIDPay ,NOPM ,OrderIDCourier ,DesCode ,OrderID ,COPM ,Row_Number()over(partition by NOPMID order by NOPMID) as OrderTimei,MinOrder ,NOPMID ,PID ,OnlyCourier ,ToPayID ,tmp ,SendCustomer ,ToPayIDPrint ,PayBillPrint  ,MinCost ,UnitTime ,COPMID ,Row_Number()over(order by TimeInt) as RowN ,Row_Number()over(partition by RestPos order by COPMID) as RowNCOPM ,PposID ,OrderIDFor ,OrderTime ,CustomerMobile ,COPMType ,RestPos ,NOPMEmployees ,TimeInt ,Latitude ,CostProduct ,TotalPrice ,CustomerCode ,CustomerName ,Longitude ,NOPMChief ,CourierPayDate ,Descript ,CourierOrderID ,Row_Number()over(partition by CustomerName ,Address ,HomeAddress ,OfficeAddress order by CustomerName ,Address ,HomeAddress ,OfficeAddress ) as RowNAddress ,NOPMMobile ,CustomerTell ,CostSend ,CourierCharge ,DatePrint ,MethodStr ,Address ,DelCost ,NOPMEName ,PriceProduct ,UserEname ,PaymentDate ,PosName ,OrderDate ,DescriptionPayment ,PayName ,PPM ,AcceptedOrderDate ,OrderState ,User_Code ,CourierCode ,Method ,CurrentDateInt ,FinalPrice ,HomeAddress ,OfficeAddress ,RestCost FROM ViewCourierPayDetailView3 WHERE CurrentDateInt=" & datan & HourMins & " ORDER BY NOPMType,OrderID ASC", True, True, True, 30, False, True)
            End If
            DGVCourierOrder.DataSource = DTF
            DGVCourierOrder.Columns(CustomerFullNameCol.Name).HeaderText = "Ù†Ø§Ù… Ø±Ø³ØªÙˆØ±Ø§Ù†"
        Else
            CBCourier_SelectedIndexChanged(CBCourier, Nothing)
            DGVCourierOrder.Columns(CustomerFullNameCol.Name).HeaderText = ""
        End If
    End Sub

    Private Sub CBCompany1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBCompany1.SelectedIndexChanged
        SearchCustomerTxt.Text = ""
    End Sub

    Private Sub CBActive_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CBActive.CheckedChanged

        Dim DTF As DataTable
        If sender.Checked Then
            DTF = LoadData("SELECT Name ,Family ,TotalPrice ,BuyDate ,ConIn ,OrderState ,OrderID ,CourierOrderID ,Tell ,Row_Number()over(partition by ORDERID order by CourierOrderID asc,BuyTime asc) as RowN FROM ViewCompanyOrderDetail3 ORDER BY OrderID ASC", True, True, True, 30, False, True)
        Else
            DTF = LoadData("SELECT * FROM CompanyOrder ORDER BY Active ASC", True, True, True, 30, False, True)
        End If
        CBCourier.DataSource = DTF
        CBCourier.ValueMember = "CourierOrderID"
        CBCourier.DisplayMember = "FullName"
        CBCourier.SelectedValue = DBNull.Value
    End Sub

    Private Sub MinBuyOption_CheckedChanged(sender As RadioButton, e As EventArgs) Handles RBReport.CheckedChanged
        Dim stat As Boolean = Not sender.Checked
        MinBuyTxt.Visible = stat
        Label38.Visible = stat
        Label39.Visible = stat
        Label40.Visible = stat
        NUDMinOrder.Visible = stat
    End Sub
    Private Sub MinBuyTxt_TextChanged(sender As Object, e As EventArgs) Handles MinBuyTxt.TextChanged
        If sender.TextLength > 1 Then
            Dim cp As Integer
            Dim ctext As String

            Try
                cp = sender.Text.Replace(",", "")
            Catch ex As Exception
                MsgBox(sender.Text & "Ù…Ù‚Ø¯Ø§Ø±ÛŒ Ø¯Ø±Ø³ØªÛŒ ÙˆØ§Ø±Ø¯ Ú©Ù†ÛŒØ¯", vbCritical + vbQuestion + vbMsgBoxRight + vbMsgBoxRtlReading, "")
                sender.Text = ""
                Exit Sub
            End Try
            Dim cpd As Integer = sender.SelectionStart
            ctext = sender.Text.Replace(",", "")
            sender.Text = (CDbl(ctext) * 1).ToString("N0")
            sender.SelectionStart = sender.TextLength
        End If
    End Sub
    Private Sub RestaurantCombo_SelectedIndexChanged(sender As ComboBox, e As EventArgs) Handles CBDeliveryType.SelectedIndexChanged
        Dim RestID As String = ""
        If sender IsNot Nothing AndAlso sender.SelectedValue IsNot DBNull.Value AndAlso TypeOf sender.SelectedValue Is Integer Then
            RestID = " WHERE VRestID=" & sender.SelectedValue
        End If
        Dim DTN As DataTable = LoadData("SELECT *FROM NikuManaging.[dbo].VNeighbourhood" & RestID, True, True, True, 30, False, True)
        DGVNeighbourhood.DataSource = DTN
        If DGVNeighbourhood.RowCount > 0 Then
            For i = 0 To DGVNeighbourhood.RowCount - 1
                If DGVNeighbourhood.Rows(i).IsNewRow = False AndAlso DGVNeighbourhood.Rows(i).Cells(TopicCol5.Name).Value IsNot DBNull.Value AndAlso DGVNeighbourhood.Rows(i).Cells(CostCol5.Name).Value IsNot DBNull.Value Then
                    DGVNeighbourhood.Rows(i).Cells(CostCol5.Name).Value /= CurrencyRate
                End If
            Next
        End If
    End Sub
End Class
End Namespace
