Imports RenreNo.VisionAPI
Imports System.Runtime.CompilerServices
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.Runtime.InteropServices
Imports System.ServiceModel
Imports System.Text.RegularExpressions
Imports System.IO.Ports
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Drawing.Printing
Imports ThoughtWorks.QRCode
Imports System.Net.Mail
Imports CalraRel
Imports RenreNo.TaxCollectDataLibrary

Namespace RenreNo
Partial Public Class MenuWarehousing
    Inherits System.Windows.Forms.Form

    Private Sub SearchButtons_Click(Btn As System.Windows.Forms.Button, e As System.EventArgs) Handles Search.Click, SearchFactureButt.Click, SearchPurchase.Click
        Try
            If Btn.Name = SearchFactureButt.Name Then
                Try
                    If YEARCOMBOS_.Text = "" Then
                        Exit Sub
                    End If
                    If YEARCOMBOF_.Visible = True Then


                    Else
                        YEARCOMBOF_.Text = YEARCOMBOS_.Text
                        MONTHCOMBOF_.Text = MONTHCOMBOS_.Text
                        DAYCOMBOF_.Text = DAYCOMBOS_.Text
                    End If
                    Dim DateS As Integer = YEARCOMBOS_.Text * 10000 + MONTHCOMBOS_.Text * 100 + DAYCOMBOS_.Text
                    Dim DateF As Integer = YEARCOMBOF_.Text * 10000 + MONTHCOMBOF_.Text * 100 + DAYCOMBOF_.Text

                    Dim HourS As Integer = 0
                    Dim HourF As Integer = 2400
                    Dim Query As String = ""
                    Dim dt As New DataTable
                    Dim CustomerT As String = "کاربر"
                    Dim Repair As String = "شرکت"
                    Dim Buy As String = "خرید"
                    Dim [Return] As String = "برگشت از خرید"
                    Dim Inventory = "اول دوره"
                    Dim TotalRepair_Repair = "(دریافت از" & " " & Repair & "-" & " " & "تحویل به" & ")"
                    Dim TotalCustomer_Customer = "(دریافت از" & " " & CustomerT & "-" & " " & "تحویل به" & ")"
                    CB_Status_Facture.Visible = False
                    Lb_Status.Visible = False
                    DGVFacture_.Columns(Col_Status_Facture.Name).Visible = False
                    If CBFactoreType.SelectedValue = PublicFactoreType.Buy_Facture _
                        Or CBFactoreType.SelectedValue = PublicFactoreType.Buy_Khadamati _
                        Or CBFactoreType.SelectedValue = PublicFactoreType.BuyReturnFromCustomer_Facture _
                        Or CBFactoreType.SelectedValue = PublicFactoreType.TamirKala_Khadamat _
                        Or CBFactoreType.SelectedValue = PublicFactoreType.TamirKala_Return _
                        Or CBFactoreType.SelectedValue = PublicFactoreType.OnvanInventoryFacture Then
                        CB_Status_Facture.Visible = True
                        Lb_Status.Visible = True
                        DGVFacture_.Columns(Col_Status_Facture.Name).Visible = True
                        Query = "WHERE (dbo.Facture.DateF>= " & DateS & " AND dbo.Facture.DateF<= " & DateF & ")" _
                        & " AND dbo.Facture.ModifiedDate>= " & HourS & " AND dbo.Facture.ModifiedDate<= " & HourF
                        If CBDetailAccountFacture.SelectedValue IsNot Nothing AndAlso CBDetailAccountFacture.SelectedValue IsNot DBNull.Value Then
                            Query &= ("And dbo.DetailAccount.IDDetailAccount=" & CBDetailAccountFacture.SelectedValue)
                            Query &= ("AND dbo.GroupAccount.IDGroupAccount=" & CBDetailAccountFacture.SelectedValue \ 10 & " ")
                        End If
                        If CB_Status_Facture.SelectedValue IsNot Nothing AndAlso CB_Status_Facture.SelectedValue IsNot DBNull.Value Then
                            Query &= ("And dbo.Facture.Status=" & CB_Status_Facture.SelectedValue)
                        End If
                        If FactureNumberTxt.Text.Replace(vbNullChar, "") <> "" Then
                            Query &= (" AND dbo.Facture.FactureN=" & Val(FactureNumberTxt.Text))
                        End If
                        If CBRegistered.Checked = True Then
                            Query &= " AND dbo.Facture.Status=1" ' اسناد قطعی
                        Else
                            Query &= " AND dbo.Facture.Status<>2" 'اسناد جدل شده
                        End If

                    ElseIf CBFactoreType.SelectedValue = PublicFactoreType.Inventory_ReceiveFromMakhzan _
                        Or CBFactoreType.SelectedValue = PublicFactoreType.Inventory_ReceiveFromMasrafi _
                        Or CBFactoreType.SelectedValue = PublicFactoreType.Inventory_ReceiveFromMoshtary _
                        Or CBFactoreType.SelectedValue = PublicFactoreType.Inventory_ReceiveFromBarande _
                        Or CBFactoreType.SelectedValue = PublicFactoreType.Inventory_ReceiveFromSayer _
                        Or CBFactoreType.SelectedValue = PublicFactoreType.Inventory_Facture _
                        Then

                        Query = "WHERE (dbo.Facture.DateF >= " & DateS & " AND dbo.Facture.DateF <= " & DateF & ")" _
                        & " AND dbo.Facture.ModifiedDate >= " & HourS & " AND dbo.Facture.ModifiedDate <= " & HourF
                        If CBDetailAccountFacture.SelectedValue IsNot Nothing AndAlso CBDetailAccountFacture.SelectedValue IsNot DBNull.Value Then
                            Query &= (" AND (dbo.GroupAccount.IDGroupAccount=" & CBDetailAccountFacture.SelectedValue \ 10 & ")")
                        End If
                        If FactureNumberTxt.Text.Replace(vbNullChar, "") <> "" Then
                            Query &= (" AND dbo.Facture.FactureN =" & Val(FactureNumberTxt.Text))
                        End If
                        If CBRegistered.Checked = True Then
                            Query &= " AND dbo.Facture.Status = 1" ' اسناد قطعی
                        Else
                            Query &= " AND dbo.Facture.Status <> 2" 'اسناد جدل شده
                        End If
                    ElseIf CBFactoreType.SelectedValue = PublicFactoreType.Inventory_ReceiveFromMokharej Then
                        Query = "WHERE (dbo.Facture.DateF >=" & DateS & " AND dbo.Facture.DateF <=" & DateF & ")" _
                        & " AND dbo.Facture.ModifiedDate >=" & HourS & " AND dbo.Facture.ModifiedDate <=" & HourF
                        If CBDetailAccountFacture.SelectedValue IsNot Nothing AndAlso CBDetailAccountFacture.SelectedValue IsNot DBNull.Value Then
                            Query &= ("AND (dbo.GroupAccount.IDGroupAccount =" & CBDetailAccountFacture.SelectedValue \ 10 & ")")
                        End If
                        If FactureNumberTxt.Text.Replace(vbNullChar, "") <> "" Then
                            Query &= (" AND dbo.Facture.FactureN = " & Val(FactureNumberTxt.Text))
                        End If
                        If CBRegistered.Checked = True Then
                            Query &= " AND dbo.Facture.Status =1" ' اسناد قطعی
                        Else
                            Query &= " AND dbo.Facture.Status <>2" 'اسناد جدل شده
                        End If
                    End If

                    If CBFactoreType.SelectedValue = PublicFactoreType.Buy_Facture Then
                        Dim Payamad As String = "دریافت از خرید"
                        Query &= (" AND (dbo.Facture.FactureType= " & 5 & ")")
                        dt = Tables.c_ExecuteTotalQueryGroup("SELECT " & TotalCustomer_Customer & "AND IDFacture IN " & Query & Payamad & " ORDER BY [تاریخ] ASC", True, True, True, 30, False, True)
                    ElseIf CBFactoreType.SelectedValue = PublicFactoreType.Inventory_ReceiveFromMakhzan Then
                        Dim Payamad As String = "دریافت امانی از مخزن"
                        Query &= (" AND (dbo.Facture.FactureType = " & 5 & ") ")
                        dt = Tables.c_ExecuteTotalQueryGroup("SELECT " & TotalRepair_Repair & " AND IDFacture IN " & Query & Payamad & "  ORDER BY [تاریخ] ASC", True, True, True, 30, False, True)

                    ElseIf CBFactoreType.SelectedValue = PublicFactoreType.Buy_Khadamati Then
                        Dim Payamad As String = "دریافت از خرید"
                        Query &= (" AND (dbo.Facture.FactureType= " & 6 & ")")
                        dt = Tables.c_ExecuteTotalQueryGroup("SELECT " & TotalCustomer_Customer & "AND IDFacture  IN " & Query & Payamad & " ORDER BY [تاریخ] ASC", True, True, True, 30, False, True)

                    ElseIf CBFactoreType.SelectedValue = PublicFactoreType.Inventory_ReceiveFromMasrafi Then
                        Dim Payamad As String = "دریافت امانی از مخزن"
                        Query &= (" AND (dbo.Facture.FactureType = " & 6 & ") ")
                        dt = Tables.c_ExecuteTotalQueryGroup("SELECT " & TotalRepair_Repair & " AND IDFacture IN " & Query & Payamad & "  ORDER BY [تاریخ] ASC", True, True, True, 30, False, True)

                    ElseIf CBFactoreType.SelectedValue = PublicFactoreType.Inventory_ReceiveFromMokharej Then
                        Dim Payamad As String = "دریافت امانی از مخرج"
                        dt = Tables.c_ExecuteTotalQueryGroup("SELECT " & Inventory & " AND IDFacture  IN " & Query & Payamad & "   ORDER BY [تاریخ] ASC", True, True, True, 30, False, True)

                    ElseIf CBFactoreType.SelectedValue = PublicFactoreType.BuyReturnFromCustomer_Facture Then
                        Query &= (" AND  (dbo.Facture.FactureType= " & 5 & ")")
                        dt = Tables.c_ExecuteTotalQueryGroup("SELECT " & [Return] & "AND IDFacture IN  " & Query & " ORDER BY [تاریخ] ASC", True, True, True, 30, False, True)

                    ElseIf CBFactoreType.SelectedValue = PublicFactoreType.TamirKala_Khadamat Then
                        Query &= ("  AND (dbo.Facture.FactureType= " & 6 & ")")
                        dt = Tables.c_ExecuteTotalQueryGroup("SELECT " & [Return] & "AND IDFacture IN  " & Query & " ORDER BY [تاریخ] ASC", True, True, True, 30, False, True)

                    ElseIf CBFactoreType.SelectedValue = PublicFactoreType.Inventory_ReceiveFromMoshtary Then
                        Query &= (" AND  (dbo.Facture.FactureType = " & 5 & ") ")
                        dt = Tables.c_ExecuteTotalQueryGroup("SELECT " & Buy & " AND  IDFacture IN " & Query & "  ORDER BY [تاریخ] ASC", True, True, True, 30, False, True)

                    ElseIf CBFactoreType.SelectedValue = PublicFactoreType.Inventory_ReceiveFromBarande Then
                        Query &= (" AND  (dbo.Facture.FactureType = " & 6 & ") ")
                        dt = Tables.c_ExecuteTotalQueryGroup("SELECT " & Buy & " AND  IDFacture IN " & Query & "  ORDER BY [تاریخ] ASC", True, True, True, 30, False, True)

                    ElseIf CBFactoreType.SelectedValue = PublicFactoreType.OnvanInventoryFacture Then
                        Dim Payamad As String = "دریافت از خرید"
                        Query &= ("   AND (dbo.Facture.FactureType= " & 7 & ")")
                        dt = Tables.c_ExecuteTotalQueryGroup("SELECT " & TotalCustomer_Customer & "AND IDFacture IN " & Query & Payamad & " ORDER BY [تاریخ] ASC", True, True, True, 30, False, True)

                    ElseIf CBFactoreType.SelectedValue = PublicFactoreType.TamirKala_Return Then
                        Dim Payamad As String = "دریافت از خرید"
                        Query &= (" AND dbo.Facture.FactureType= " & 8)
                        dt = Tables.c_ExecuteTotalQueryGroup("SELECT " & TotalCustomer_Customer & "AND IDFacture  IN " & Query & Payamad & " ORDER BY [تاریخ] ASC", True, True, True, 30, False, True)

                    ElseIf CBFactoreType.SelectedValue = PublicFactoreType.Inventory_ReceiveFromSayer Then
                        Dim Payamad As String = "دریافت امانی از مخزن"
                        Query &= (" AND (dbo.Facture.FactureType = " & 7 & ") ")
                        dt = Tables.c_ExecuteTotalQueryGroup("SELECT " & TotalRepair_Repair & "  AND IDFacture IN " & Query & Payamad & "  ORDER BY [تاریخ] ASC", True, True, True, 30, False, True)

                    ElseIf CBFactoreType.SelectedValue = PublicFactoreType.Inventory_Facture Then
                        Dim Payamad As String = "دریافت امانی از مخزن"
                        Query &= (" AND dbo.Facture.FactureType = " & 8)
                        dt = Tables.c_ExecuteTotalQueryGroup("SELECT " & TotalRepair_Repair & " AND IDFacture IN " & Query & Payamad & "  ORDER BY [تاریخ] ASC", True, True, True, 30, False, True)
                    End If
                    If dt Is Nothing And QueryErrorMessage <> "" Then
                        MsgBox(QueryErrorMessage, QueryErrorStyle, QueryErrorTitle)
                        MsgBox(Query, MsgBoxStyle.OkOnly, Nothing)
                    End If

                    For I = 0 To dt.Rows.Count - 1
                        Dim ROW As DataRow = dt.Rows(I)
                        If ROW("شماره سند").ToString.Replace("-", "").Replace(vbNullChar, "") = "" Then
                            Continue For
                        End If
                        ROW("شماره سند") = ROW("شماره سند").ToString.Replace(vbNullChar, "").Replace("-", "")
                        ROW("تاریخ") = ROW("تاریخ").ToString.Replace(vbNullChar, "").Replace("-", "")
                        Dim salesID() As String = ROW("شماره سند").ToString.Split(","c)
                        Dim DateSales() As String = ROW("تاریخ").ToString.Split(","c)
                        Dim Number As Integer = 0

                        If ROW("مقدار اول دوره") Is DBNull.Value Then
                            ROW("مقدار اول دوره") = 0
                        End If
                        If ROW("مقدار تعدیلی") Is DBNull.Value Then
                            ROW("مقدار تعدیلی") = 0
                        End If
                        If ROW("مقدار تراز انبار") Is DBNull.Value Then
                            ROW("مقدار تراز انبار") = 0
                        End If
                        ROW("مقدار موجودی") = ROW("مقدار اول دوره")
                        ROW("مقدار اول دوره") += ROW("مقدار تعدیلی")
                    Next
                    DGVFacture_.DataSource = dt

                Catch ex As Exception
                    ErrorReport(ex, True)
                End Try
            ElseIf Btn.Name = Search.Name Then

                DGVRecieveGood.Columns(SNCol.Name).Visible = CBSN.Checked

                If YEARCOMBOS.SelectedItem Is Nothing _
                    OrElse CBStoreReport.SelectedValue Is Nothing AndAlso
                    SpecificGood.Checked = False AndAlso CheckSpecificGood Then
                    Exit Sub
                End If
                If YEARCOMBOF.Visible = True Then


                Else
                    YEARCOMBOF.SelectedItem = YEARCOMBOS.SelectedItem
                    MONTHCOMBOF.SelectedItem = MONTHCOMBOS.SelectedItem
                    DAYCOMBOF.SelectedItem = DAYCOMBOS.SelectedItem
                End If
                Dim DateS As Integer = YEARCOMBOS.SelectedItem & MONTHCOMBOS.SelectedItem & DAYCOMBOS.SelectedItem
                Dim DateF As Integer = YEARCOMBOF.SelectedItem & MONTHCOMBOF.SelectedItem & DAYCOMBOF.SelectedItem

                If CBYearF.Visible = True Then


                Else
                    CBYearF.SelectedItem = CBYearI.SelectedItem
                    CBMonthF.SelectedItem = CBMonthI.SelectedItem
                    CBDayF.SelectedItem = CBDayI.SelectedItem
                End If
                Dim dt_ As DataTable
                Dim totalQuery As String
                If CheckSpecificGood = True Then
                    If CB_Customer.Checked Then
                        totalQuery = "همه کالاها به تفکیک مشتری"

                    Else

                        totalQuery = "همه کالاها به تفکیک اساد"
                    End If

                Else
                    If CB_Customer.Checked Then
                        totalQuery = "یک کالا به تفکیک مشتری"

                    Else

                        totalQuery = "یک کالا به تفکیک اساد"
                    End If
                End If
                Dim Query As String = ""
                If CB_Customer.Checked Then
                    Query &= " AND dbo.Facture.FactureType <>5"
                End If
                If CBDetailAccountFacture_.SelectedValue IsNot Nothing AndAlso CBDetailAccountFacture_.SelectedValue IsNot DBNull.Value Then
                    Query &= ("And dbo.DetailAccount.IDDetailAccount=" & CBDetailAccountFacture_.SelectedValue)
                    If CBDetailAccountFacture_.SelectedValue Mod 10 = 0 Then
                        Query &= ("AND dbo.GroupAccount.IDGroupAccount=" & CBDetailAccountFacture_.SelectedValue \ 10)
                        Query &= ("AND dbo.Accounts.IDAccount=" & CBDetailAccountFacture_.SelectedValue \ 10)
                    ElseIf CBDetailAccountFacture_.SelectedValue Mod 10 = 1 Then
                        Query &= (" AND dbo.GroupAccount.IDGroupAccount=" & CBDetailAccountFacture_.SelectedValue \ 10)
                        Query &= (" AND dbo.Accounts.IDAccount=" & CBDetailAccountFacture_.SelectedValue \ 10)
                    End If
                    Query &= ")"
                End If
                If CB_Repairable.Visible Then
                    If CB_Repairable.Checked Then
                        Query &= " AND dbo.GoodsTitle.Repairable<>0"
                    End If
                End If
                Dim Query_Good As String
                Dim Query_Good_Page As String = "ORDER BY dbo.GoodsTitle.NumberForSort ,[تاریخ] ASC "
                If CheckSpecificGood = True Then
                    Query_Good = " WHERE (dbo.Goods.GoodID > 0) "

                Else
                    Query_Good = " WHERE (1 = 1) "

                End If
                If GoodGroup.Checked Then
                    StoreCol.Visible = True
                    Dim Exit_Enter As String = ""
                    Dim Good = "دریافت از مخزن - دریافت از مخزن"
                    If CheckSpecificGood = True Then
                        If CB_Enter.Checked And CB_Exit.Checked = False Then
                            Exit_Enter = ("AND (" & "دریافت از مخزن" & ")")
                        End If
                        If CB_Exit.Checked And CB_Enter.Checked = False Then
                            Exit_Enter = ("AND (" & "تحویل به مخزن" & ")")
                        End If
                        If CB_Customer.Checked Then
                            If Exit_Enter = "" Then
                                Exit_Enter &= ("And ( dbo.Facture.FactureType<>5 ")

                            Else
                                Exit_Enter &= ("))")

                            End If
                            Exit_Enter &= (")")
                        End If
                        If CBSN.Checked Then
                            dt_ = Tables.c_ExecuteTotalQueryGroup(
                                "SELECT dbo.GoodsTitle.NumberForSort, dbo.StoreTopic.NameStoreTopic AS [مخزن مرجع], dbo.SN.SNtext AS [شماره سریال], dbo.GoodsTitle.GoodsTitleN AS [کالا], dbo.GoodsTitle.MadeIn AS [کارخانه], N'" &
                                Good &
                                "' AS [عملیات], 1 AS [جدول] FROM dbo.Goods INNER JOIN dbo.Facture ON dbo.Goods.FactureID = dbo.Facture.FactureID INNER JOIN dbo.GoodsTitle ON dbo.Facture.IDGoodsTitle = dbo.GoodsTitle.IDGoodsTitle LEFT OUTER JOIN dbo.StoreTopic ON dbo.StoreTopic.IDStoreTopic = dbo.Facture.ReferenceStore LEFT OUTER JOIN dbo.SN ON dbo.GoodsTitle.IDGoodsTitle = dbo.SN.IDGoodsTitle " &
                                Query_Good &
                                " AND (dbo.SN.Hide = 0) AND (dbo.Facture.DateF >= " & DateS &
                                " AND dbo.Facture.DateF <= " & DateF &
                                ") AND (dbo.Facture.ReferenceStore = " & CBStoreReport.SelectedValue & Query &
                                ") " & Exit_Enter &
                                totalQuery.Replace("ORDER BY", ",").Replace("ASC ", "") & totalQuery, True, True, True, 180, False, True)
                        ElseIf CB_WithoutSN.Checked Then
                            dt_ = Tables.c_ExecuteTotalQueryGroup(
                                "SELECT dbo.GoodsTitle.NumberForSort, dbo.StoreTopic.NameStoreTopic AS [مخزن مرجع], dbo.SN.SNtext AS [شماره سریال], dbo.GoodsTitle.GoodsTitleN AS [کالا], dbo.GoodsTitle.MadeIn AS [کارخانه], N'" &
                                Good &
                                "' AS [عملیات], 1 AS [جدول] FROM dbo.Goods INNER JOIN dbo.Facture ON dbo.Goods.FactureID = dbo.Facture.FactureID INNER JOIN dbo.GoodsTitle ON dbo.Facture.IDGoodsTitle = dbo.GoodsTitle.IDGoodsTitle LEFT OUTER JOIN dbo.StoreTopic ON dbo.StoreTopic.IDStoreTopic = dbo.Facture.ReferenceStore LEFT OUTER JOIN dbo.SN ON dbo.GoodsTitle.IDGoodsTitle = dbo.SN.IDGoodsTitle " &
                                Query_Good &
                                " AND (dbo.SN.Hide = 1) AND (dbo.Facture.DateF >= " & DateS &
                                " AND dbo.Facture.DateF <= " & DateF &
                                ") AND (dbo.Facture.ReferenceStore = " & CBStoreReport.SelectedValue & Query &
                                ")  " & Exit_Enter &
                                totalQuery.Replace("ORDER BY", ",").Replace("ASC ", "") & totalQuery, True, True, True, 180, False, True)
                        Else
                            dt_ = Tables.c_ExecuteTotalQueryGroup(
                                "SELECT dbo.GoodsTitle.NumberForSort, dbo.StoreTopic.NameStoreTopic AS [مخزن مرجع], dbo.GoodsTitle.GoodsTitleN AS [کالا], dbo.GoodsTitle.MadeIn AS [کارخانه], N'" &
                                Good &
                                "' AS [عملیات], 1 AS [جدول] FROM dbo.Goods INNER JOIN dbo.Facture ON dbo.Goods.FactureID = dbo.Facture.FactureID INNER JOIN dbo.GoodsTitle ON dbo.Facture.IDGoodsTitle = dbo.GoodsTitle.IDGoodsTitle LEFT OUTER JOIN dbo.StoreTopic ON dbo.StoreTopic.IDStoreTopic = dbo.Facture.ReferenceStore " &
                                Query_Good &
                                " AND (dbo.Facture.DateF >= " & DateS &
                                " AND dbo.Facture.DateF <= " & DateF &
                                ") AND (dbo.Facture.ReferenceStore = " & CBStoreReport.SelectedValue & Query &
                                ")   " & Exit_Enter &
                                totalQuery.Replace("ORDER BY", ",").Replace("ASC ", "") & totalQuery, True, True, True, 180, False, True)
                        End If

                    Else
                        If CB_Enter.Checked And CB_Exit.Checked = False Then
                            Exit_Enter = ("AND (" & "دریافت از مخزن" & ") ")
                        End If
                        If CB_Exit.Checked And CB_Enter.Checked = False Then
                            Exit_Enter = ("AND (" & "تحویل به مخزن" & ") ")
                        End If
                        If CBSN.Checked Then
                            dt_ = Tables.c_ExecuteTotalQueryGroup(
                                "SELECT dbo.GoodsTitle.NumberForSort, dbo.Goods.GoodID, dbo.StoreTopic.NameStoreTopic AS [مخزن مرجع], dbo.SN.SNtext AS [شماره سریال], dbo.GoodsTitle.GoodsTitleN AS [کالا], dbo.GoodsTitle.MadeIn AS [کارخانه], N'" &
                                Good &
                                "' AS [عملیات], 1 AS [جدول] FROM dbo.Goods INNER JOIN dbo.Facture ON dbo.Goods.FactureID = dbo.Facture.FactureID INNER JOIN dbo.GoodsTitle ON dbo.Facture.IDGoodsTitle = dbo.GoodsTitle.IDGoodsTitle LEFT OUTER JOIN dbo.StoreTopic ON dbo.StoreTopic.IDStoreTopic = dbo.Facture.ReferenceStore LEFT OUTER JOIN dbo.SN ON dbo.GoodsTitle.IDGoodsTitle = dbo.SN.IDGoodsTitle  " &
                                Query_Good &
                                " AND (dbo.SN.Hide = 0) AND (dbo.Facture.DateF >=" & DateS &
                                " AND dbo.Facture.DateF <=" & DateF &
                                ") AND (dbo.Facture.ReferenceStore = " & CBStoreReport.SelectedValue & Query &
                                ") " & Exit_Enter &
                                totalQuery.Replace("ORDER BY", ",").Replace("ASC ", "") & totalQuery, True, True, True, 180, False, True)
                        ElseIf CB_WithoutSN.Checked Then
                            dt_ = Tables.c_ExecuteTotalQueryGroup(
                                "SELECT dbo.GoodsTitle.NumberForSort, dbo.Goods.GoodID, dbo.StoreTopic.NameStoreTopic AS [مخزن مرجع], dbo.SN.SNtext AS [شماره سریال], dbo.GoodsTitle.GoodsTitleN AS [کالا], dbo.GoodsTitle.MadeIn AS [کارخانه], N'" &
                                Good &
                                "' AS [عملیات], 1 AS [جدول] FROM dbo.Goods INNER JOIN dbo.Facture ON dbo.Goods.FactureID = dbo.Facture.FactureID INNER JOIN dbo.GoodsTitle ON dbo.Facture.IDGoodsTitle = dbo.GoodsTitle.IDGoodsTitle LEFT OUTER JOIN dbo.StoreTopic ON dbo.StoreTopic.IDStoreTopic = dbo.Facture.ReferenceStore LEFT OUTER JOIN dbo.SN ON dbo.GoodsTitle.IDGoodsTitle = dbo.SN.IDGoodsTitle  " &
                                Query_Good &
                                " AND (dbo.SN.Hide = 1) AND (dbo.Facture.DateF >=" & DateS &
                                " AND dbo.Facture.DateF <=" & DateF &
                                ") AND (dbo.Facture.ReferenceStore = " & CBStoreReport.SelectedValue & Query &
                                ")  " & Exit_Enter &
                                totalQuery.Replace("ORDER BY", ",").Replace("ASC ", "") & totalQuery, True, True, True, 180, False, True)
                        Else
                            dt_ = Tables.c_ExecuteTotalQueryGroup(
                                "SELECT dbo.GoodsTitle.NumberForSort, dbo.Goods.GoodID, dbo.StoreTopic.NameStoreTopic AS [مخزن مرجع], dbo.GoodsTitle.GoodsTitleN AS [کالا], dbo.GoodsTitle.MadeIn AS [کارخانه], N'" &
                                Good &
                                "' AS [عملیات], 1 AS [جدول] FROM dbo.Goods INNER JOIN dbo.Facture ON dbo.Goods.FactureID = dbo.Facture.FactureID INNER JOIN dbo.GoodsTitle ON dbo.Facture.IDGoodsTitle = dbo.GoodsTitle.IDGoodsTitle LEFT OUTER JOIN dbo.StoreTopic ON dbo.StoreTopic.IDStoreTopic = dbo.Facture.ReferenceStore  " &
                                Query_Good &
                                " AND (dbo.Facture.DateF >=" & DateS &
                                " AND dbo.Facture.DateF <=" & DateF &
                                ") AND (dbo.Facture.ReferenceStore = " & CBStoreReport.SelectedValue & Query &
                                ")   " & Exit_Enter &
                                " ORDER BY dbo.GoodsTitle.NumberForSort", True, True, True, 180, False, True)
                        End If
                    End If

                Else
                    StoreCol.Visible = False
                    Dim Query_Select As String
                    If CheckSpecificGood = True Then
                        Query_Select = "dbo.GoodsTitle.NumberForSort, dbo.StoreTopic.NameStoreTopic AS [مخزن مرجع], dbo.SN.SNtext AS [شماره سریال], dbo.GoodsTitle.GoodsTitleN AS [کالا], dbo.GoodsTitle.MadeIn AS [کارخانه], dbo.Facture.docMaryI AS [منبع], dbo.Facture.docN AS [شماره سند], dbo.Facture.Status AS [وضعیت سند], dbo.Facture.FactureN AS [شماره فاکتور], dbo.Facture.FactureT AS [تاریخ  سند مرجع], dbo.Facture.FactureType AS [نوع سند مرجع], dbo.SN.SNID, dbo.GoodsTitle.IDGoodsTitle, dbo.Goods.GoodID, dbo.Facture.FactureID"
                    Else
                        Query_Select = "dbo.GoodsTitle.NumberForSort, dbo.StoreTopic.NameStoreTopic AS [مخزن مرجع], dbo.SN.SNtext AS [شماره سریال], dbo.GoodsTitle.GoodsTitleN AS [کالا], dbo.GoodsTitle.MadeIn AS [کارخانه], dbo.Facture.docMaryI AS [منبع], dbo.Facture.docN AS [شماره سند], dbo.Facture.Status AS [وضعیت سند], dbo.Facture.FactureN AS [شماره فاکتور], dbo.Facture.FactureT AS [تاریخ  سند مرجع], dbo.Facture.FactureType AS [نوع سند مرجع], dbo.SN.SNID, dbo.GoodsTitle.IDGoodsTitle, dbo.Goods.GoodID, dbo.Facture.FactureID, 0 AS [درصد تخفیف عمومی], 1 AS [ضمیمه شده]"
                    End If
                    Dim Group As String = ""
                    Dim LinGroupStoreToptic As String = ""

                    LinGroupStoreToptic = ""
                    For I As Integer = 0 To CL_Status.Items.Count - 1
                        If CL_Status.GetItemChecked(I) Then
                            If LinGroupStoreToptic = "" Then
                                LinGroupStoreToptic &= ("OR (dbo.Facture.Status IN(")

                            Else
                                LinGroupStoreToptic &= (",")
                            End If
                            LinGroupStoreToptic &= (" " & CL_Status.Items(I)("ID") & vbNullChar)
                        End If
                    Next
                    If (LinGroupStoreToptic <> "") Then
                        LinGroupStoreToptic &= (")")
                    End If
                    Group &= LinGroupStoreToptic
                    LinGroupStoreToptic = ""
                    For I As Integer = 0 To CL_Status_Facture.Items.Count - 1
                        If CL_Status_Facture.GetItemChecked(I) Then
                            If LinGroupStoreToptic = "" Then
                                LinGroupStoreToptic &= ("OR (dbo.Facture.FactureType IN(")

                            Else
                                LinGroupStoreToptic &= (",")
                            End If
                            LinGroupStoreToptic &= ("  " & CL_Status_Facture.Items(I)("ID") & vbNullChar)
                        End If
                    Next
                    If (LinGroupStoreToptic <> "") Then
                        LinGroupStoreToptic &= (")")
                    End If
                    Group &= LinGroupStoreToptic

                    If GroupAccountCombo IsNot Nothing AndAlso
                       GroupAccountCombo <> "" AndAlso
                       GroupAccountName IsNot Nothing AndAlso
                       GroupAccountName <> "" Then
                        If GroupAccountCombo = "برگشت از خرید" Then
                            Group &= ("OR (" & "دریافت از برگشت از خرید - دریافت از برگشت از خرید" & " IN(" &
                                      (If(CheckSpecificGood = True,
                                          "دریافت از ",
                                          "تحویل به ")) & " N'" & UCase(GroupAccountName).Replace("'", "''") & "'))")
                        ElseIf GroupAccountCombo = "امانی" Then
                            Group &= "OR(" & "دریافت از برگشت از خرید - دریافت از برگشت از خرید" & " IN ('دریافت امانی از " & UCase(GroupAccountName).Replace("'", "''") &
                                     "' , " & "'تحویل به " & UCase(GroupAccountName).Replace("'", "''") & "'))"
                        End If
                    End If

                    If CBStoreReport.SelectedValue IsNot DBNull.Value _
        AndAlso CBStoreReport.Text.Replace(vbNullChar, "") <> "" _
        AndAlso CBStoreReport.SelectedValue > 0 Then
                        If CheckSpecificGood = True Then
                            Group &= ("OR (دریافت از مخزن" & " " & CBStoreReport.SelectedValue & "))")
                        Else
                            Group &= ("OR(" & "تحویل به مخزن" & " " & CBStoreReport.SelectedValue & "))")
                        End If
                        DGVRecieveGood.Columns(DelCol.Name).Visible = False
                        DGVRecieveGood.Columns(Col_Return.Name).Visible = False
                        DGVRecieveGood.Columns(StoreTopic_Col.Name).Visible = False

                    Else
                        If Ds.HasAccess("ShowDelivery") Then
                            DGVRecieveGood.Columns(DelCol.Name).Visible = True
                        End If
                        DGVRecieveGood.Columns(Col_Return.Name).Visible = True
                        DGVRecieveGood.Columns(StoreTopic_Col.Name).Visible = True

                    End If
                    If DGVRecieveGood.Columns(toStoreTopic_Col.Name) IsNot Nothing Then
                        DGVRecieveGood.Columns(toStoreTopic_Col.Name).Visible = True
                    End If
                    If DGVRecieveGood.Columns(fromStoreTopic_Col.Name) IsNot Nothing Then
                        DGVRecieveGood.Columns(fromStoreTopic_Col.Name).Visible = True
                    End If
                    If SpecificGood.Checked = True AndAlso CBSpecificStuff.Enabled = True Then
                        If CBSpecificStuff.SelectedValue Is Nothing AndAlso CBSpecificStuff.Enabled = True _
                            AndAlso SerialTxt.Text.Replace(vbNullChar, "") = "" Then
                            MsgBox("اشخاص را از قسمت " & "  ( جستجو )انتخاب نمایید. ", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "توجه")
                            Exit Sub
                        End If
                        If Not CBSN.Checked AndAlso SerialTxt.Text.Replace(vbNullChar, "") <> "" Then
                            MsgBox("شماره سریال انتخاب شده با شرایط ماهیت کالای انتخاب شده همخوانی ندارد", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "توجه")
                            Exit Sub
                        End If
                        If CBSN.Checked Then Group = ""
                        If CheckSpecificGood = True Then
                            If SerialTxt.Text.Replace(vbNullChar, "") = "" Then

                                Group &= ("OR(" & "کالای" & " " & CBSpecificStuff.SelectedValue & "))")
                            Else
                                If CBSpecificStuff.SelectedValue IsNot DBNull.Value AndAlso
                                    CBSpecificStuff.Text.Replace(vbNullChar, "") <> "" Then
                                    Group &= ("OR(" & "کالای" & " " & CBSpecificStuff.SelectedValue & "))")
                                    Group &= ("AND" & " " & "N'" & UCase(SerialTxt.Text).Replace("'", "''") & "'" & " " & "IN" & " " & "(N'" & UCase(SerialTxt.Text).Replace("'", "''") & "')")
                                Else
                                    Group = ("AND" & " " & "N'" & UCase(SerialTxt.Text).Replace("'", "''") & "'" & " " & "IN" & " " &
                                        "( N'" & UCase(SerialTxt.Text).Replace("'", "''") & "' )")
                                End If
                            End If
                            If CB_Enter.Checked And CB_Exit.Checked = False Then
                                Group &= ("AND (" & "دریافت از مخزن" & ")")
                            End If
                            If CB_Exit.Checked And CB_Enter.Checked = False Then
                                Group &= ("AND (" & "تحویل به مخزن" & ")")
                            End If


                            If CBSN.Checked Then
                                dt_ = Tables.c_ExecuteTotalQueryGroup("SELECT " & Query_Select &
                                    ", ROW_NUMBER() OVER (" & Query_Good_Page &
                                    ") AS [ردیف] FROM dbo.Goods INNER JOIN dbo.Facture ON dbo.Goods.FactureID = dbo.Facture.FactureID INNER JOIN dbo.GoodsTitle ON dbo.Facture.IDGoodsTitle = dbo.GoodsTitle.IDGoodsTitle INNER JOIN dbo.StoreTopic ON dbo.Facture.ReferenceStore = dbo.StoreTopic.IDStoreTopic LEFT OUTER JOIN dbo.SN ON dbo.GoodsTitle.IDGoodsTitle = dbo.SN.IDGoodsTitle " &
                                    Query_Good & " AND (1 = 0 " & Group &
                                    ") AND dbo.GoodsTitle.IDGoodsTitle = " & CBSpecificStuff.SelectedValue &
                                    " AND dbo.Facture.DateF >= " & DateS &
                                    " AND dbo.Facture.DateF <= " & DateF & Query & totalQuery, True, True, True, 180, False, True)
                            Else
                                dt_ = Tables.c_ExecuteTotalQueryGroup("SELECT " & Query_Select &
                                    " , ROW_NUMBER() OVER (" & Query_Good_Page &
                                    ") AS [ردیف] FROM dbo.Goods INNER JOIN dbo.Facture ON dbo.Goods.FactureID = dbo.Facture.FactureID INNER JOIN dbo.GoodsTitle ON dbo.Facture.IDGoodsTitle = dbo.GoodsTitle.IDGoodsTitle INNER JOIN dbo.StoreTopic ON dbo.Facture.ReferenceStore = dbo.StoreTopic.IDStoreTopic LEFT OUTER JOIN dbo.SN ON dbo.Goods.SNfor = dbo.SN.SNID " &
                                    Query_Good & " AND (1 = 0 " & Group &
                                    ")  AND dbo.GoodsTitle.IDGoodsTitle = " & CBSpecificStuff.SelectedValue &
                                    " AND dbo.Facture.DateF >= " & DateS &
                                    " AND dbo.Facture.DateF <= " & DateF & Query & totalQuery, True, True, True, 180, False, True)
                            End If


                        Else
                            If SerialTxt.Text.Replace(vbNullChar, "") = "" Then

                                Group &= ("OR(" & "کالای" & "  " & CBSpecificStuff.SelectedValue & "))")
                            Else
                                If CBSpecificStuff.SelectedValue IsNot DBNull.Value AndAlso
                                    CBSpecificStuff.Text.Replace(vbNullChar, "") <> "" Then
                                    Group &= ("OR(" & "کالای" & "  " & CBSpecificStuff.SelectedValue & "))")
                                    Group &= ("AND" & " " & "N'" & UCase(SerialTxt.Text).Replace("'", "''") & "'" & " " & "IN" & "  " & "(N'" & UCase(SerialTxt.Text).Replace("'", "''") & "')")
                                Else
                                    Group &= ("AND" & " " & "N'" & UCase(SerialTxt.Text).Replace("'", "''") & "'" & " " & "IN" & "  " &
                                        "( N'" & UCase(SerialTxt.Text).Replace("'", "''") &
                                        "' )")
                                End If
                            End If
                            If CB_Enter.Checked And CB_Exit.Checked = False Then
                                Group &= ("AND (" & "دریافت از مخزن" & ") ")
                            End If
                            If CB_Exit.Checked And CB_Enter.Checked = False Then
                                Group &= ("AND (" & "تحویل به مخزن" & ") ")
                            End If


                            If CB_WithoutSN.Checked Then
                                dt_ = Tables.c_ExecuteTotalQueryGroup("SELECT " & Query_Select &
                                    ",  ROW_NUMBER() OVER (" & Query_Good_Page &
                                    ")  AS [ردیف] FROM dbo.Goods INNER JOIN dbo.Facture ON dbo.Goods.FactureID = dbo.Facture.FactureID INNER JOIN dbo.GoodsTitle ON dbo.Facture.IDGoodsTitle = dbo.GoodsTitle.IDGoodsTitle INNER JOIN dbo.StoreTopic ON dbo.Facture.ReferenceStore = dbo.StoreTopic.IDStoreTopic LEFT OUTER JOIN dbo.SN ON dbo.GoodsTitle.IDGoodsTitle = dbo.SN.IDGoodsTitle " &
                                    Query_Good & " AND (dbo.SN.Hide = 1) AND (1 = 0 " & Group &
                                    ") AND  dbo.Facture.DateF >= " & DateS &
                                    "  AND dbo.Facture.DateF <= " & DateF & Query & totalQuery, True, True, True, 180, False, True)
                            ElseIf CBSN.Checked Then
                                dt_ = Tables.c_ExecuteTotalQueryGroup("SELECT " & Query_Select &
                                    ",  ROW_NUMBER() OVER (" & Query_Good_Page &
                                    ")  AS [ردیف] FROM dbo.Goods INNER JOIN dbo.Facture ON dbo.Goods.FactureID = dbo.Facture.FactureID INNER JOIN dbo.GoodsTitle ON dbo.Facture.IDGoodsTitle = dbo.GoodsTitle.IDGoodsTitle INNER JOIN dbo.StoreTopic ON dbo.Facture.ReferenceStore = dbo.StoreTopic.IDStoreTopic LEFT OUTER JOIN dbo.SN ON dbo.GoodsTitle.IDGoodsTitle = dbo.SN.IDGoodsTitle " &
                                    Query_Good & " AND (1 = 0 " & Group &
                                    ") AND (dbo.SN.Hide = 0) AND dbo.Facture.DateF >= " & DateS &
                                    "  AND dbo.Facture.DateF <= " & DateF & totalQuery, True, True, True, 180, False, True)
                            Else
                                dt_ = Tables.c_ExecuteTotalQueryGroup("SELECT " & Query_Select &
                                    ",   ROW_NUMBER() OVER (" & Query_Good_Page &
                                    ")  AS [ردیف] FROM dbo.Goods INNER JOIN dbo.Facture ON dbo.Goods.FactureID = dbo.Facture.FactureID INNER JOIN dbo.GoodsTitle ON dbo.Facture.IDGoodsTitle = dbo.GoodsTitle.IDGoodsTitle INNER JOIN dbo.StoreTopic ON dbo.Facture.ReferenceStore = dbo.StoreTopic.IDStoreTopic LEFT OUTER JOIN dbo.SN ON dbo.Goods.SNfor = dbo.SN.SNID " &
                                    Query_Good & " AND (1 = 0 " & Group &
                                    ") AND  dbo.Facture.DateF >= " & DateS &
                                    "  AND dbo.Facture.DateF <= " & DateF & Query & totalQuery, True, True, True, 180, False, True)
                            End If

                        End If
                    Else

                        If CheckSpecificGood = True Then
                            If CB_Enter.Checked And CB_Exit.Checked = False Then
                                Group &= ("AND (" & "دریافت از مخزن" & ")")
                            End If
                            If CB_Exit.Checked And CB_Enter.Checked = False Then
                                Group &= ("AND (" & "تحویل به مخزن" & ")")
                            End If

                            If CBSN.Checked Then
                                dt_ = Tables.c_ExecuteTotalQueryGroup("SELECT " & Query_Select &
                                    ", ROW_NUMBER() OVER (" & Query_Good_Page &
                                    ") AS  [ردیف] FROM dbo.Goods INNER JOIN dbo.Facture ON dbo.Goods.FactureID = dbo.Facture.FactureID INNER JOIN dbo.GoodsTitle ON dbo.Facture.IDGoodsTitle = dbo.GoodsTitle.IDGoodsTitle INNER JOIN dbo.StoreTopic ON dbo.Facture.ReferenceStore = dbo.StoreTopic.IDStoreTopic LEFT OUTER JOIN dbo.SN ON dbo.GoodsTitle.IDGoodsTitle = dbo.SN.IDGoodsTitle " &
                                    Query_Good & " AND (dbo.SN.Hide = 0) AND (1 = 0 " & Group &
                                    ")  AND dbo.Facture.DateF >= " & DateS &
                                    " AND dbo.Facture.DateF <= " & DateF & Query & totalQuery, True, True, True, 180, False, True)
                            ElseIf CB_WithoutSN.Checked Then
                                dt_ = Tables.c_ExecuteTotalQueryGroup("SELECT " & Query_Select &
                                    ", ROW_NUMBER() OVER (" & Query_Good_Page &
                                    ") AS  [ردیف] FROM dbo.Goods INNER JOIN dbo.Facture ON dbo.Goods.FactureID = dbo.Facture.FactureID INNER JOIN dbo.GoodsTitle ON dbo.Facture.IDGoodsTitle = dbo.GoodsTitle.IDGoodsTitle INNER JOIN dbo.StoreTopic ON dbo.Facture.ReferenceStore = dbo.StoreTopic.IDStoreTopic LEFT OUTER JOIN dbo.SN ON dbo.GoodsTitle.IDGoodsTitle = dbo.SN.IDGoodsTitle " &
                                    Query_Good & " AND (dbo.SN.Hide = 1)  AND (1 = 0 " & Group &
                                    ")  AND dbo.Facture.DateF >= " & DateS &
                                    " AND dbo.Facture.DateF <= " & DateF & Query & totalQuery, True, True, True, 180, False, True)
                            Else
                                dt_ = Tables.c_ExecuteTotalQueryGroup("SELECT " & Query_Select &
                                    ",    ROW_NUMBER() OVER (" & Query_Good_Page &
                                    ") AS [ردیف] FROM dbo.Goods INNER JOIN dbo.Facture ON dbo.Goods.FactureID = dbo.Facture.FactureID INNER JOIN dbo.GoodsTitle ON dbo.Facture.IDGoodsTitle = dbo.GoodsTitle.IDGoodsTitle INNER JOIN dbo.StoreTopic ON dbo.Facture.ReferenceStore = dbo.StoreTopic.IDStoreTopic LEFT OUTER JOIN dbo.SN ON dbo.Goods.SNfor = dbo.SN.SNID " &
                                    Query_Good & " AND (1 = 0 " & Group &
                                    ")  AND dbo.Facture.DateF >= " & DateS &
                                    " AND dbo.Facture.DateF <= " & DateF & Query & totalQuery, True, True, True, 180, False, True)
                            End If
                        Else
                            If CB_Enter.Checked And CB_Exit.Checked = False Then
                                Group &= ("AND (" & "دریافت از مخزن" & ") ")
                            End If
                            If CB_Exit.Checked And CB_Enter.Checked = False Then
                                Group &= ("AND (" & "تحویل به مخزن" & ") ")
                            End If

                            If CBSN.Checked Then
                                dt_ = Tables.c_ExecuteTotalQueryGroup("SELECT " & Query_Select &
                                    ",  ROW_NUMBER() OVER (" & Query_Good_Page &
                                    ")   AS [ردیف] FROM dbo.Goods INNER JOIN dbo.Facture ON dbo.Goods.FactureID = dbo.Facture.FactureID INNER JOIN dbo.GoodsTitle ON dbo.Facture.IDGoodsTitle = dbo.GoodsTitle.IDGoodsTitle INNER JOIN dbo.StoreTopic ON dbo.Facture.ReferenceStore = dbo.StoreTopic.IDStoreTopic LEFT OUTER JOIN dbo.SN ON dbo.GoodsTitle.IDGoodsTitle = dbo.SN.IDGoodsTitle " &
                                    Query_Good & "  AND (dbo.SN.Hide = 0) AND (1 = 0 " & Group &
                                    ") AND  dbo.Facture.DateF >= " & DateS &
                                    "  AND dbo.Facture.DateF <= " & DateF & Query & totalQuery, True, True, True, 180, False, True)
                            ElseIf CB_WithoutSN.Checked Then
                                dt_ = Tables.c_ExecuteTotalQueryGroup("SELECT " & Query_Select &
                                    ",  ROW_NUMBER() OVER (" & Query_Good_Page &
                                    ")   AS [ردیف] FROM dbo.Goods INNER JOIN dbo.Facture ON dbo.Goods.FactureID = dbo.Facture.FactureID INNER JOIN dbo.GoodsTitle ON dbo.Facture.IDGoodsTitle = dbo.GoodsTitle.IDGoodsTitle INNER JOIN dbo.StoreTopic ON dbo.Facture.ReferenceStore = dbo.StoreTopic.IDStoreTopic LEFT OUTER JOIN dbo.SN ON dbo.GoodsTitle.IDGoodsTitle = dbo.SN.IDGoodsTitle " &
                                    Query_Good & " AND (dbo.SN.Hide = 1) AND (1 = 0 " & Group &
                                    ") AND  dbo.Facture.DateF >= " & DateS &
                                    "  AND dbo.Facture.DateF <= " & DateF & Query & totalQuery, True, True, True, 180, False, True)
                            Else
                                dt_ = Tables.c_ExecuteTotalQueryGroup("SELECT " & Query_Select &
                                    ",   ROW_NUMBER() OVER (" & Query_Good_Page &
                                    ")   AS [ردیف] FROM dbo.Goods INNER JOIN dbo.Facture ON dbo.Goods.FactureID = dbo.Facture.FactureID INNER JOIN dbo.GoodsTitle ON dbo.Facture.IDGoodsTitle = dbo.GoodsTitle.IDGoodsTitle INNER JOIN dbo.StoreTopic ON dbo.Facture.ReferenceStore = dbo.StoreTopic.IDStoreTopic LEFT OUTER JOIN dbo.SN ON dbo.Goods.SNfor = dbo.SN.SNID  " &
                                    Query_Good & " AND (1 = 0 " & Group &
                                    ") AND  dbo.Facture.DateF >= " & DateS &
                                    "  AND dbo.Facture.DateF <= " & DateF & Query & totalQuery, True, True, True, 180, False, True)
                            End If

                        End If
                    End If
                End If

                If dt_ Is Nothing Then
                    MsgBox(QueryErrorMessage, QueryErrorStyle, QueryErrorTitle)
                    Exit Sub
                End If
                DGVRecieveGood.DataSource = dt_
            ElseIf Btn.Name = SearchPurchase.Name Then '------------------------طبق نتایج جستجو 13970204----------------------------
                If CBYearF.Visible = True Then


                Else
                    CBYearF.SelectedItem = CBYearI.SelectedItem
                    CBMonthF.SelectedItem = CBMonthI.SelectedItem
                    CBDayF.SelectedItem = CBDayI.SelectedItem
                End If
                UnitIDCol2.DataSource = FullUnit
                UnitIDCol2.ValueMember = "ID"
                UnitIDCol2.DisplayMember = "حجم"
                Dim DateS As Integer = CBYearI.SelectedItem & CBMonthI.SelectedItem & CBDayI.SelectedItem
                Dim DateF As Integer = CBYearF.SelectedItem & CBMonthF.SelectedItem & CBDayF.SelectedItem
                Dim tMasrafi As DataTable
                Dim ttMasrafi As DataTable
                Dim Query_RegisterNot As String = ""

                If CB_Register.Checked Then
                    Query_RegisterNot = " AND dbo.Purchase.Register = 1"
                End If
                If CB_NotRegister.Checked Then
                    Query_RegisterNot = " AND dbo.Purchase.Register = 0"
                End If

                If Not Ds.IsPishExe Then
                    tMasrafi = Tables.c_ExecuteTotalQueryGroup("Select dbo.PurchaseOrder.IDPurchaseOrder as [کد سفارش خرید], dbo.PurchaseOrder.RequestNumber as [شماره سفارش خرید], dbo.Purchase.IDPurchase as [فاکتور خرید], PurchaseOrder.DateRequest AS [تاریخ درخواست خرید],dbo.Purchase.DateP as [تاریخ فاکتور خرید], dbo.GoodsTitle.GoodsTitleN AS [کالا],dbo.Purchase.DetailAccountName AS [عنوان متقاضی] ,DBO.Purchase.OrderNumber as [شماره سفارش],dbo.Purchase.InvoiceNumber as [شماره فاکتور دارائی],DBO.GoodsTitle.Number as [شماره مشخصه], dbo.PurchaseOrderJoin.UnitID AS [واحد شمارش],dbo.PurchaseOrderJoin.QNT AS [تعداد درخواست],  ISNULL((dbo.PurchaseJoin.QNT), 0) AS [تعداد خریداری],dbo.PurchaseOrderJoin.DescriptionJoin AS[توضیحاب],dbo.PurchaseJoin.UnitPrice AS [مبلغ واحد] ,dbo.Purchase.TaxPercent as [درصد مالیات], ISNULL((dbo.PurchaseJoin.QNT* dbo.PurchaseJoin.UnitPrice), 0) AS [مبلغ کل],DBO.Purchase.DescriptionP AS [توضیحات],dbo.Purchase.DateToReciveGood AS [تاریخ تحویل],  dbo.Purchase.RegisteredPersonName AS [تحویل گیرنده]" &
                        " From [DB" & Hex(Ds.Login.CompanyID) & "].dbo.PurchaseJoin AS PurchaseJoin INNER JOIN [DB" & Hex(Ds.Login.CompanyID) &
                        "].dbo.Purchase AS Purchase ON PurchaseJoin.IDPurchase = Purchase.IDPurchase RIGHT OUTER JOIN dbo.PurchaseOrderJoin INNER JOIN dbo.PurchaseOrder ON dbo.PurchaseOrderJoin.IDPurchaseOrder = dbo.PurchaseOrder.IDPurchaseOrder INNER JOIN dbo.GoodsTitle ON dbo.PurchaseOrderJoin.IDGoodsTitle = dbo.GoodsTitle.IDGoodsTitle ON PurchaseJoin.DescriptionJoin = dbo.PurchaseOrderJoin.IDPurchaseOrderJoin WHERE dbo.PurchaseOrder.DateRequest>= " & DateS &
                        " AND dbo.PurchaseOrder.DateRequest<= " & DateF, True, True, True, 180, False, True)
                    ttMasrafi = Tables.c_ExecuteTotalQueryGroup("Select dbo.PurchaseOrder.IDPurchaseOrder as [کد سفارش خرید], dbo.PurchaseOrder.RequestNumber as [شماره سفارش خرید], dbo.Purchase.IDPurchase as [فاکتور خرید], PurchaseOrder.DateRequest AS [تاریخ درخواست خرید],dbo.Purchase.DateP as [تاریخ فاکتور خرید], dbo.GoodsTitle.GoodsTitleN AS [کالا],dbo.Purchase.DetailAccountName AS [عنوان متقاضی] ,DBO.Purchase.OrderNumber as [شماره سفارش],dbo.Purchase.InvoiceNumber as [شماره فاکتور دارائی],DBO.GoodsTitle.Number as [شماره مشخصه], dbo.PurchaseOrderJoin.UnitID AS [واحد شمارش],dbo.PurchaseOrderJoin.QNT AS [تعداد درخواست],  ISNULL((dbo.PurchaseJoin.QNT), 0) AS [تعداد خریداری],dbo.PurchaseOrderJoin.DescriptionJoin AS[توضیحاب],dbo.PurchaseJoin.UnitPrice AS [مبلغ واحد] ,dbo.Purchase.TaxPercent as [درصد مالیات], ISNULL((dbo.PurchaseJoin.QNT* dbo.PurchaseJoin.UnitPrice), 0) AS [مبلغ کل],DBO.Purchase.DescriptionP AS [توضیحات],dbo.Purchase.DateToReciveGood AS [تاریخ تحویل],  dbo.Purchase.RegisteredPersonName AS [تحویل گیرنده]" &
                        " From [DB" & Hex(Ds.Login.CompanyID) &
                        "].dbo.PurchaseJoin AS PurchaseJoin INNER JOIN dbo.Purchase ON PurchaseJoin.IDPurchase = dbo.Purchase.IDPurchase RIGHT OUTER JOIN dbo.PurchaseOrderJoin INNER JOIN dbo.PurchaseOrder ON dbo.PurchaseOrderJoin.IDPurchaseOrder = dbo.PurchaseOrder.IDPurchaseOrder INNER JOIN dbo.GoodsTitle ON dbo.PurchaseOrderJoin.IDGoodsTitle = dbo.GoodsTitle.IDGoodsTitle ON PurchaseJoin.DescriptionJoin = dbo.PurchaseOrderJoin.IDPurchaseOrderJoin WHERE dbo.PurchaseOrder.DateRequest>= " & DateS &
                        " AND dbo.PurchaseOrder.DateRequest<= " & DateF & Query_RegisterNot, True, True, True, 180, False, True)

                Else
                    tMasrafi = Tables.c_ExecuteTotalQueryGroup("Select dbo.PurchaseOrder.IDPurchaseOrder as [کد سفارش خرید], dbo.PurchaseOrder.RequestNumber as [شماره سفارش خرید], dbo.Purchase.IDPurchase as [فاکتور خرید], PurchaseOrder.DateRequest AS [تاریخ درخواست خرید],dbo.Purchase.DateP as [تاریخ فاکتور خرید], dbo.GoodsTitle.GoodsTitleN AS [کالا],dbo.Purchase.DetailAccountName AS [عنوان متقاضی] ,DBO.Purchase.OrderNumber as [شماره سفارش],dbo.Purchase.InvoiceNumber as [شماره فاکتور دارائی],DBO.GoodsTitle.Number as [شماره مشخصه], dbo.PurchaseOrderJoin.UnitID AS [واحد شمارش],dbo.PurchaseOrderJoin.QNT AS [تعداد درخواست],  ISNULL((dbo.PurchaseJoin.QNT), 0) AS [تعداد خریداری],dbo.PurchaseOrderJoin.DescriptionJoin AS[توضیحاب],dbo.PurchaseJoin.UnitPrice AS [مبلغ واحد] ,dbo.Purchase.TaxPercent as [درصد مالیات], ISNULL((dbo.PurchaseJoin.QNT* dbo.PurchaseJoin.UnitPrice), 0) AS [مبلغ کل],DBO.Purchase.DescriptionP AS [توضیحات],dbo.Purchase.DateToReciveGood AS [تاریخ تحویل],  dbo.Purchase.RegisteredPersonName AS [تحویل گیرنده] ,dbo.Purchase.FactureNumber As [شماره فاکتور]" &
                        " From PurchaseJoin INNER JOIN dbo.Purchase ON PurchaseJoin.IDPurchase = dbo.Purchase.IDPurchase RIGHT OUTER JOIN dbo.PurchaseOrderJoin INNER JOIN dbo.PurchaseOrder ON dbo.PurchaseOrderJoin.IDPurchaseOrder = dbo.PurchaseOrder.IDPurchaseOrder INNER JOIN dbo.GoodsTitle ON dbo.PurchaseOrderJoin.IDGoodsTitle = dbo.GoodsTitle.IDGoodsTitle ON dbo.PurchaseJoin.DescriptionJoin = dbo.PurchaseOrderJoin.IDPurchaseOrderJoin WHERE dbo.PurchaseOrder.DateRequest>= " & DateS &
                        " AND dbo.PurchaseOrder.DateRequest<= " & DateF, True, True, True, 180, False, True)
                    ttMasrafi = Tables.c_ExecuteTotalQueryGroup("Select dbo.PurchaseOrder.IDPurchaseOrder as [کد سفارش خرید], dbo.PurchaseOrder.RequestNumber as [شماره سفارش خرید], dbo.Purchase.IDPurchase as [فاکتور خرید], PurchaseOrder.DateRequest AS [تاریخ درخواست خرید],dbo.Purchase.DateP as [تاریخ فاکتور خرید], dbo.GoodsTitle.GoodsTitleN AS [کالا],dbo.Purchase.DetailAccountName AS [عنوان متقاضی] ,DBO.Purchase.OrderNumber as [شماره سفارش],dbo.Purchase.InvoiceNumber as [شماره فاکتور دارائی],DBO.GoodsTitle.Number as [شماره مشخصه], dbo.PurchaseOrderJoin.UnitID AS [واحد شمارش],dbo.PurchaseOrderJoin.QNT AS [تعداد درخواست],  ISNULL((dbo.PurchaseJoin.QNT), 0) AS [تعداد خریداری],dbo.PurchaseOrderJoin.DescriptionJoin AS[توضیحاب],dbo.PurchaseJoin.UnitPrice AS [مبلغ واحد] ,dbo.Purchase.TaxPercent as [درصد مالیات], ISNULL((dbo.PurchaseJoin.QNT* dbo.PurchaseJoin.UnitPrice), 0) AS [مبلغ کل],DBO.Purchase.DescriptionP AS [توضیحات],dbo.Purchase.DateToReciveGood AS [تاریخ تحویل],  dbo.Purchase.RegisteredPersonName AS [تحویل گیرنده] ,dbo.Purchase.FactureNumber As [شماره فاکتور] " &
                        " From PurchaseJoin INNER JOIN dbo.Purchase ON PurchaseJoin.IDPurchase = dbo.Purchase.IDPurchase RIGHT OUTER JOIN dbo.PurchaseOrderJoin INNER JOIN dbo.PurchaseOrder ON dbo.PurchaseOrderJoin.IDPurchaseOrder = dbo.PurchaseOrder.IDPurchaseOrder INNER JOIN dbo.GoodsTitle ON dbo.PurchaseOrderJoin.IDGoodsTitle = dbo.GoodsTitle.IDGoodsTitle ON dbo.PurchaseJoin.DescriptionJoin = dbo.PurchaseOrderJoin.IDPurchaseOrderJoin WHERE  dbo.PurchaseOrder.DateRequest>= " & DateS &
                        " AND dbo.PurchaseOrder.DateRequest<= " & DateF & Query_RegisterNot, True, True, True, 180, False, True)
                End If
                DGVPurchaseOrder.DataSource = tMasrafi
                DGV_PurchaseOrder.DataSource = ttMasrafi

            End If
        Catch ex As Exception
            ErrorReport(ex, True)
        End Try
    End Sub
End Class
End Namespace
