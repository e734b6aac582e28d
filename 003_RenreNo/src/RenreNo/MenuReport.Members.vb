Imports System.ComponentModel
Imports System.Data.SqlClient

Namespace RenreNo
''' <summary>
''' The report menu's members that its files use and no file holds, written from their callers: the
''' query under the names the files call it by, the report's state and settings, and the goods and
''' purchase reports' queries.
''' </summary>
Partial Public Class MenuReport
    Inherits System.Windows.Forms.Form

#Region "The query and its error, under the names the report files use"
    Private Function ConectToSql(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
        Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
    End Function
    Private Function QueryData(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
        Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
    End Function
    Private Function GetShortTable(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
        Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
    End Function
    Private Function SQLStringWithOutTran(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
        Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
    End Function
    ''' <summary>All rows of a table (a name, with its WHERE clause when one follows), or a whole SELECT statement's rows.</summary>
    Private Function fillCombo(ByVal tableName As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
        Return ExecuteQuery(If(tableName.StartsWith("SELECT ", StringComparison.OrdinalIgnoreCase), tableName, "SELECT * FROM " & tableName), returnTable, openConnection, closeConnection, timeout, extraOption, showError)
    End Function
    Private Function ReadFromTable(ByVal tableName As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
        Return fillCombo(tableName, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
    End Function
    Private NotInheritable Class SQLBase
        Public Shared Function EseguiDt(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
    End Class
    Private Const sqlCGDV As String = ""

    Private ReadOnly Property ErrMsg As String
        Get
            Return DataAccess.ErrorMessage
        End Get
    End Property
    Private ReadOnly Property ErrMsgTitle As String
        Get
            Return DataAccess.ErrorTitle
        End Get
    End Property
    Private ReadOnly Property ErrMsgStyle As MsgBoxStyle
        Get
            Return DataAccess.ErrorStyle
        End Get
    End Property
    Private ReadOnly Property OutputStringDataBase As String
        Get
            Return ErrMsg
        End Get
    End Property
    Private ReadOnly Property MsgErrorTitle As String
        Get
            Return ErrMsgTitle
        End Get
    End Property
    Private ReadOnly Property MsgErrorStyle As MsgBoxStyle
        Get
            Return ErrMsgStyle
        End Get
    End Property
    Private ReadOnly Property DATA_ERROR_STR As String
        Get
            Return ErrMsg
        End Get
    End Property
    Private ReadOnly Property DATA_ERROR_TITLE As String
        Get
            Return ErrMsgTitle
        End Get
    End Property
    Private ReadOnly Property DATA_ERROR_STYLE As MsgBoxStyle
        Get
            Return ErrMsgStyle
        End Get
    End Property

    ' The program's error log under the names the report files call it by.
    Private Sub On_error(ByVal ex As Exception, ByVal showMessage As Boolean)
        CurrentLogger.LogException(ex, showMessage)
    End Sub
    Private Sub EasyErr(ByVal ex As Exception, ByVal showMessage As Boolean)
        CurrentLogger.LogException(ex, showMessage)
    End Sub
    Private Sub ShowErrorMessage(ByVal ex As Exception, ByVal showMessage As Boolean)
        CurrentLogger.LogException(ex, showMessage)
    End Sub
#End Region

#Region "Named texts (the program's resources, by name)"
    Private ReadOnly Property DastgahInternetiSEfaresh As String
        Get
            Return GetTextByKey("DastgahInternetiSEfaresh")
        End Get
    End Property
    Private ReadOnly Property HameProssName As String
        Get
            Return GetTextByKey("HameProssName")
        End Get
    End Property
    Private ReadOnly Property PoeleDTSefareshathayMojodNistChekoneidBefrestidBadAzBarnamPoshtibaniShavidDotamsD As String
        Get
            Return GetTextByKey("PoeleDTSefareshathayMojodNistChekoneidBefrestidBadAzBarnamPoshtibaniShavidDotamsD")
        End Get
    End Property
#End Region

#Region "The report's kinds, places and settings"
    ''' <summary>The order types, by their Place ID.</summary>
    Private Enum OrderTypeID
        Takeout = 1
        People = 2
        Sold = 3
        Cafe = 4
        Website = 5
        Application = 6
        Restaurant = 7
        RestaurantPartner = 8
    End Enum
    Private Enum OrderTypeFilter
        All = -1
    End Enum
    ''' <summary>The kiosk, tablet and ticket order types whose clients CBPersonalKioskTabletID lists.</summary>
    Private Enum OrderType
        BeingPreparedKiosk = 11
        ConfirmedKiosk = 12
        BeingPreparedTablet = 13
        ConfirmedTablet = 14
        PrintDocument = 15
        TicketItem = 16
    End Enum
    ''' <summary>The kinds of rows in Place, by the word in their ShortTitle.</summary>
    Private NotInheritable Class TypePlace
        Public Const Job As String = "Job", Factor As String = "Factor", PettyCash As String = "PettyCash"
        Public Const CategoryGoods As String = "CategoryGoods", CategoryIngredients As String = "CategoryIngredients"
        Public Const Province As String = "Province", Order As String = "Order", CompanyWork As String = "CompanyWork"
        Public Const Partner As String = "Partner", DeliveryType As String = "DeliveryType", PayBillPlace As String = "PayBill"
        Public Const Application As String = "Application", WebSite As String = "WebSite"
    End Class
    Private Enum BusinessType_
        Restaurant
        Shop
    End Enum
    Private Enum ProgType
        Restaurant
        Shop
        Office
    End Enum
    ''' <summary>The company's kind and the payment features of its licence.</summary>
    Private NotInheritable Class CompanyInfo_Class
        Public Shared BusinessType As BusinessType_ = BusinessType_.Restaurant
        Public Shared ReadOnly Property Has_Card_Feature As Boolean
            Get
                Return License.Granted("Card")
            End Get
        End Property
        Public Shared ReadOnly Property Has_Bone_Feature As Boolean
            Get
                Return License.Granted("Bone")
            End Get
        End Property
        Public Shared ReadOnly Property Has_Credit_Feature As Boolean
            Get
                Return License.Granted("Credit")
            End Get
        End Property
        Public Shared ReadOnly Property Has_InternetAccess_Feature As Boolean
            Get
                Return License.Accont_Type.Has_InternetAccess_Feature
            End Get
        End Property
        Public Shared ReadOnly Property Has_AdvanceReporting_Feature As Boolean
            Get
                Return License.Granted("AdvanceReporting")
            End Get
        End Property
        Public Shared ReadOnly Property Has_Partners_Feature As Boolean
            Get
                Return License.Has_Feature(Augmented_LicenseFeatures.Partner)
            End Get
        End Property
    End Class
    ''' <summary>The same features and kind under the names the search reads them by.</summary>
    Private NotInheritable Class MainConfig
        Public Shared TypeProg As ProgType = ProgType.Restaurant
        Public Shared ReadOnly Property HasCard As Boolean
            Get
                Return CompanyInfo_Class.Has_Card_Feature
            End Get
        End Property
        Public Shared ReadOnly Property HasBone As Boolean
            Get
                Return CompanyInfo_Class.Has_Bone_Feature
            End Get
        End Property
        Public Shared ReadOnly Property HasCredit As Boolean
            Get
                Return CompanyInfo_Class.Has_Credit_Feature
            End Get
        End Property
        Public Shared ReadOnly Property HasInternetIranKish As Boolean
            Get
                Return CompanyInfo_Class.Has_InternetAccess_Feature
            End Get
        End Property
        Public Shared ReadOnly Property HasKasb As Boolean
            Get
                Return License.Granted("Kasb")
            End Get
        End Property
    End Class
    ''' <summary>A licence check by the module's name: none is granted without a kept licence.</summary>
    Private NotInheritable Class ModuleClass
        Public Shared Function CheckLicence(ByVal name As String) As Boolean
            Return License.Granted(name)
        End Function
    End Class
    Private Function HasFeature(ByVal code As String) As Boolean
        Return License.Granted(code)
    End Function
    Private Function PS1IsEnabled(ByVal name As String) As Boolean
        Return License.Granted(name)
    End Function

    ''' <summary>The store's hours and which bills the day's summary counts.</summary>
    Private NotInheritable Class StoreSetting
        ''' <summary>The closing hour: before it the working day is still yesterday.</summary>
        Public EndTime As Integer
        Public RemainMoney, HoldMoney, CancelBill As Boolean
        ''' <summary>The working day's closing time as "hours:minutes".</summary>
        Public WorkingDate As String = "23:59"
    End Class
    Private ReadOnly _Setting As New StoreSetting
    Private ReadOnly Property _Store As StoreSetting
        Get
            Return _Setting
        End Get
    End Property

    ''' <summary>The local currency's name, and the factor stored amounts are divided by to show them.</summary>
    Private Const LocalCurrency As String = "IRR"
    Private Const IrReal_ToConvert As Integer = 1
    Private Const MulEuroCon As Integer = IrReal_ToConvert
    Private Const AccDB As String = "Tahoma"
    Private Const IsVersion2015 As Boolean = False
    Private Enum QR_Costanti
        SingoloTavolo
        MultiTavolo
    End Enum
    Private QR_Scelta As QR_Costanti = QR_Costanti.SingoloTavolo
    Private ReadOnly Property VariableYear As Integer
        Get
            Return CInt(Val(YEARCOMBOS.Text))
        End Get
    End Property
#End Region

#Region "The report's state"
    ''' <summary>The totals of the last search.</summary>
    Private Class SavedMoneyItem
        Public AllCash, AllBone, AllTax, AllKasb, AllKasb_Cancel, AllCash_Cancel, AllCostDiscount, Bazgasht As Decimal
        Public CostAllFactor, ErsalPoule, ErsalPouleKol, NumInCash, Others, SerialNumberGoods As Decimal
    End Class
    Private MoneyItem As New SavedMoneyItem

    ''' <summary>The bills report's totals.</summary>
    Private NotInheritable Class ReportData
        Public Class TotalsData
            Public totprice, totput, totfireprice, totcustomer, totnotdelivered, ordernumberscustomer, NumberOrdersPrep As Decimal
            Public ZikayonOrdersTotalPrice, SendToPrepCat, ONComplete, zeroorders As Decimal
        End Class
        Public Shared Totals As New TotalsData
    End Class

    Private Structure IngredientS
        Public IngredientID As Integer
        Public IngredientName As String
    End Structure
    ''' <summary>The ingredients the bespoke report names.</summary>
    Private GrindingS As IngredientS() = {}

    Private OrderReportTotal As DataTable
    Private Namyesh As Boolean = True
    Private Mountain_ As String
    Private LBL_OrderNumberCheck As Boolean
    Private OrderTypeStr As String = ""
    ''' <summary>The order types to report when none is checked: all of Place's order types.</summary>
    Private ReadOnly Property OrderTypeValue As String
        Get
            Return OrderTypeStr
        End Get
    End Property
    Private IsMultipleSearchClick As Boolean
    Private RemoveCriteriaToOrderSearch As Boolean
    Private CategoryDT, IngredientTypeDT, ParentLocationDT, Card_ConditionsDT As DataTable
    Private ReadOnly Property DTPayTypeID As DataTable
        Get
            Return Card_ConditionsDT
        End Get
    End Property
    ' A saved column layout of the goods grid (none is saved on a new install).
    Private MovedGoodColumnTitle As List(Of String)
    Private lstDataGridViewColumnSetting As List(Of Boolean)
    Private lstColumnDisplayIndex As List(Of Integer)
    ''' <summary>The last sort of each grid (0 orders, 1 goods, 2 by day), as SortedReport keeps it.</summary>
    Private ReadOnly Property Sort As String()
        Get
            Return LastSortedColumn
        End Get
    End Property
    Private ReadOnly Property SortOrder As ListSortDirection()
        Get
            Return ASCoDESC
        End Get
    End Property
    ''' <summary>The style of a report's total row.</summary>
    Private ReadOnly Property DgvReportLastCellStyle As DataGridViewCellStyle
        Get
            Return New DataGridViewCellStyle With {.Font = New Font(Font, FontStyle.Bold), .BackColor = Color.LightGray}
        End Get
    End Property
    Private ReadOnly Property OpenColorOrdersTotal As DataGridViewCellStyle
        Get
            Return DgvReportLastCellStyle
        End Get
    End Property

    ''' <summary>Fills the date combos: days 01-31, months 01-12 and the years around today's.</summary>
    Private Sub DateFlowB(ByVal fillStart As Boolean, ByVal fillFinish As Boolean)
        Dim days = Enumerable.Range(1, 31).Select(Function(d) d.ToString("00")).ToArray()
        Dim months = Enumerable.Range(1, 12).Select(Function(m) m.ToString("00")).ToArray()
        Dim years = Enumerable.Range(TimeNow \ 10000 - 5, 6).Select(Function(y) y.ToString()).ToArray()
        For Each pair In {(fillStart, DAYCOMBOS, MONTHCOMBOS, YEARCOMBOS), (fillFinish, DAYCOMBOF, MONTHCOMBOF, YEARCOMBOF)}
            If Not pair.Item1 Then Continue For
            pair.Item2.Items.AddRange(days)
            pair.Item3.Items.AddRange(months)
            pair.Item4.Items.AddRange(years)
        Next
    End Sub
#End Region

#Region "The goods, ingredient and purchase reports"
    ''' <summary>
    ''' The goods sold between two dates and times, one row a good (and a day, an hour or an order
    ''' when ReportType asks to split by them): quantity, sales, discount, tax and cost.
    ''' </summary>
    Private Function GetDGVReportByCriteria(ByVal fromDate As Integer, ByVal toDate As Integer, ByVal fromTime As Integer, ByVal toTime As Integer, ByVal orderTypes As Integer, ByVal delivered As Boolean, ByVal byGoodType As Boolean, ByVal personalID As Object, ByVal reportType As Integer, ByVal customerCode As Integer, ByVal companyPartnerID As Integer, ByVal companyID As Integer, ByVal storeID As Integer, ByVal payTypeID As Object, ByVal bespoken As Boolean, ByVal contractNumber As Integer) As DataTable
        Return SalesByCriteria("ViewOrderItems", fromDate, toDate, fromTime, toTime, orderTypes, delivered, byGoodType, reportType, customerCode, companyPartnerID, companyID, contractNumber, 0)
    End Function

    ''' <summary>The same for the purchases (ViewPurchaseItems), of goods or of ingredients, by type or ledger.</summary>
    Private Function GetDGVPurchaseByCriteria(ByVal ingredients As Boolean, ByVal fromDate As Integer, ByVal toDate As Integer, ByVal fromTime As Integer, ByVal toTime As Integer, ByVal orderTypes As Integer, ByVal delivered As Boolean, ByVal byType As Boolean, ByVal byLedger As Boolean, ByVal personalID As Object, ByVal reportType As Integer, ByVal customerCode As Integer, ByVal companyPartnerID As Integer, ByVal companyID As Integer, ByVal storeID As Integer, ByVal payTypeID As Integer, ByVal official As Boolean, ByVal contractNumber As Integer, ByVal typeID As Integer, ByVal ledgerID As Integer, ByVal purchase As Boolean) As DataTable
        Return SalesByCriteria("ViewPurchaseItems", fromDate, toDate, fromTime, toTime, 0, delivered, byType, reportType, customerCode, companyPartnerID, companyID, contractNumber, If(ingredients, 2, 1))
    End Function

    Private Function SalesByCriteria(ByVal view As String, ByVal fromDate As Integer, ByVal toDate As Integer, ByVal fromTime As Integer, ByVal toTime As Integer, ByVal orderTypes As Integer, ByVal delivered As Boolean, ByVal byType As Boolean, ByVal reportType As Integer, ByVal customerCode As Integer, ByVal companyPartnerID As Integer, ByVal companyID As Integer, ByVal contractNumber As Integer, ByVal itemKind As Integer) As DataTable
        Dim where As String = " WHERE Date >= @From AND Date <= @To"
        Dim parameters As New List(Of SqlParameter) From {New SqlParameter("@From", fromDate), New SqlParameter("@To", toDate)}
        If fromTime > 0 Or toTime < 2359 Then
            where &= " AND Time >= @FromTime AND Time <= @ToTime"
            parameters.Add(New SqlParameter("@FromTime", fromTime)) : parameters.Add(New SqlParameter("@ToTime", toTime))
        End If
        If orderTypes > 0 Then where &= " AND OrderType IN (" & String.Join(",", orderTypes.ToString().Select(Function(c) CInt(c.ToString()))) & ")"
        If delivered Then where &= " AND Delivered = 1"
        If itemKind > 0 Then where &= " AND ItemKind = " & itemKind
        For Each f In {("CustomerCode", customerCode), ("CompanyPartnerID", companyPartnerID), ("CompanyID", companyID), ("RPCode", contractNumber)}
            If f.Item2 > 0 Then
                where &= " AND " & f.Item1 & " = @" & f.Item1
                parameters.Add(New SqlParameter("@" & f.Item1, f.Item2))
            End If
        Next
        ' The split columns: 1 by hour, 2 by day, 12 by both, 4 by order; a trailing 3 adds the customer.
        Dim split As String = ""
        If reportType Mod 10 = 3 Then split &= ", CustomerName" : reportType \= 10
        Select Case reportType
            Case 1 : split &= ", Time / 100 * 100"
            Case 2 : split &= ", Date"
            Case 12 : split &= ", Date, Time / 100 * 100"
            Case 4 : split &= ", Date, Time, OrderNumber"
        End Select
        Dim key As String = If(byType, "GoodTypeID, GoodType", "GoodsID, GoodTypeID, Topic")
        Dim columns As String = If(byType, "GoodTypeID AS GoodsID_, GoodTypeID AS GoodTypeID_, GoodType AS TopicCol_", "GoodsID AS GoodsID_, GoodTypeID AS GoodTypeID_, Topic AS TopicCol_") &
            If(split.Contains("Date"), ", Date AS OrderDateCol_", ", NULL AS OrderDateCol_") &
            If(split.Contains("Time / 100"), ", Time / 100 * 100 AS OrderTimeCol_", If(split.Contains("Time,"), ", Time AS OrderTimeCol_", "")) &
            If(split.Contains("OrderNumber"), ", OrderNumber AS OrderNumberCol_", "") &
            If(split.Contains("CustomerName"), ", CustomerName AS CustomerNameCol_", "") &
            ", SUM(Number) AS Price_, SUM(Number * Price) AS SmallPrice_, SUM(Discount) AS Abrisham_, SUM(Tax) AS WeightCol_," &
            " SUM(Number * CostPrice) AS TotalPurchaseCol_, MAX(Price) AS Cost_, 0 AS DiscountCol_, NULL AS InviteCodeCol_, NULL AS MenuModeCol_, NULL AS DoughModeCol_, COUNT(*) AS Orders"
        Return ExecuteQuery("SELECT " & columns & " FROM " & view & where & " GROUP BY " & key & split & " ORDER BY " & key & split, True, True, True, 30, False, True, parameters.ToArray())
    End Function

    ''' <summary>The purchases (ViewPurchase) in DGVOrders, one row a purchase invoice, with their totals.</summary>
    Private Sub GetDGVOrderByCriteria(ByVal fromDate As Integer, ByVal toDate As Integer, ByVal fromTime As Integer, ByVal toTime As Integer, ByVal byOrderTypeList As Boolean, ByVal orderTypes As Integer)
        Dim where As String = " WHERE Date >= @From AND Date <= @To"
        If fromTime > 0 Or toTime < 2359 Then where &= " AND Time >= " & fromTime & " AND Time <= " & toTime
        Dim DT As DataTable = ExecuteQuery("SELECT * FROM ViewPurchase" & where & " ORDER BY Date, Time", True, True, True, 30, False, True, {New SqlParameter("@From", fromDate), New SqlParameter("@To", toDate)})
        If DT Is Nothing Then Exit Sub
        For Each row As DataRow In DT.Rows
            MoneyItem.AllCash += CDec(row("Total"))
            MoneyItem.NumInCash += 1
        Next
        DGVOrders.DataSource = DT
    End Sub
#End Region

#Region "Charts"
    ''' <summary>
    ''' A chart of a table whose columns come in pairs, a value and its label: one series a pair,
    ''' of the chart type numbered as SeriesChartType (10 columns, 17 pie...).
    ''' </summary>
    Private Shared Function CreateChartPOS(ByVal table As DataTable, ByVal width As Integer, ByVal height As Integer, ByVal name As String, ByVal chartType As Integer, ByVal xTitle As String, ByVal yTitle As String, ByVal legendTitle As String, ByVal enable3D As Boolean, ByVal showLegend As Boolean) As DataVisualization.Charting.Chart
        Dim chart As New DataVisualization.Charting.Chart With {.Name = name, .Size = New Size(width, height), .Dock = DockStyle.Fill}
        Dim area As New DataVisualization.Charting.ChartArea(name)
        chart.ChartAreas.Add(area)
        ' Mono's charts have no axes or 3-D style object until drawn: the titles and 3-D go on when it has them.
        If area.AxisX IsNot Nothing Then area.AxisX.Title = xTitle : area.AxisY.Title = yTitle
        If area.Area3DStyle IsNot Nothing Then area.Area3DStyle.Enable3D = enable3D
        If showLegend Then chart.Legends.Add(New DataVisualization.Charting.Legend(legendTitle))
        If chartType < 0 Then chartType = DataVisualization.Charting.SeriesChartType.Column
        For c As Integer = 0 To table.Columns.Count - 2 Step 2
            Dim series As New DataVisualization.Charting.Series(table.Columns(c).ColumnName) With {.ChartType = chartType, .ChartArea = name, .IsVisibleInLegend = showLegend}
            For Each row As DataRow In table.Rows
                If row(c) IsNot DBNull.Value Then series.Points.AddXY(row(c + 1).ToString(), CDbl(row(c)))
            Next
            chart.Series.Add(series)
        Next
        Return chart
    End Function
    ''' <summary>The chart builder and the error log under the names the date and order charts call them by.</summary>
    Private NotInheritable Class Graphics
        Public Shared Function DisplayChart(ByVal table As DataTable, ByVal width As Integer, ByVal height As Integer, ByVal name As String, ByVal chartType As Integer, ByVal xTitle As String, ByVal yTitle As String, ByVal legendTitle As String, ByVal enable3D As Boolean, ByVal showLegend As Boolean) As Control
            Return CreateChartPOS(table, width, height, name, chartType, xTitle, yTitle, legendTitle, enable3D, showLegend)
        End Function
    End Class
    Private NotInheritable Class Tool
        Public Shared Function CreateChart(ByVal table As DataTable, ByVal width As Integer, ByVal height As Integer, ByVal title As String, ByVal chartType As Integer) As Control
            Return CreateChartPOS(table, width, height, title, chartType, "", "", title, False, True)
        End Function
        Public Shared Sub DebugMsg(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
    End Class
#End Region

#Region "Order clients, texts of the total rows, the bespoke order type"
    ''' <summary>The kiosks and tablets that take orders (and print and sell ticket items), by id and name.</summary>
    Private Function Get_OrderClient_DataTable() As DataTable
        Return GetShortTable("SELECT KioskID AS Valtetec_id, InstanceName AS Reference FROM Kiosk UNION ALL SELECT POSID, InstanceName FROM POSTerminals.POSTerminal", True)
    End Function
    Private Function Get_PrintClient_DataTable() As DataTable
        Return Get_OrderClient_DataTable()
    End Function
    Private Function Get_ItemClient_DataTable() As DataTable
        Return Get_OrderClient_DataTable()
    End Function
    ''' <summary>The texts of the report rows that are no data: the total rows and the unsorted column.</summary>
    Private NotInheritable Class ActionByProcess
        Public Shared ReadOnly NonSort As New Text("NonSort"), TotalOfPageReport As New Text("جمع کل"), TotalPriceScaplesTotal As New Text("جمع کل")
        Public Class Text
            Public ReadOnly GetString As String
            Public Sub New(ByVal value As String)
                GetString = value
            End Sub
        End Class
    End Class
    ''' <summary>The Place id of the bespoke order type (-1 when there is none).</summary>
    Private ReadOnly Property BespokeOrderType As Integer
        Get
            Dim dt As DataTable = GetShortTable("SELECT ID FROM Place WHERE Deleted = 0 AND ShortTitle LIKE '%Bespoke%'", True)
            Return If(dt Is Nothing OrElse dt.Rows.Count = 0, -1, CInt(dt.Rows(0)(0)))
        End Get
    End Property
    Private ReadOnly Property BasicMethode As MenuReport
        Get
            Return Me
        End Get
    End Property
    Private Function IsSelectedOrderType(ByVal orderType As Integer) As Boolean
        Return CBOrderType.SelectedValue IsNot Nothing AndAlso CBOrderType.SelectedValue IsNot DBNull.Value AndAlso CInt(CBOrderType.SelectedValue) = orderType
    End Function
    ''' <summary>The report's settings: the bespoke report's members, and the column layouts the column chooser saves.</summary>
    Private ReadOnly Property Setting As MenuReport
        Get
            Return Me
        End Get
    End Property
    Private MultiBespoken As Boolean
    ''' <summary>The column chooser (SelectColumns) under the name the report calls it by.</summary>
    Private ReadOnly Property ColumnSelection As SelectColumns
        Get
            Return My.Forms.SelectColumns
        End Get
    End Property
    ''' <summary>The orders grid's layout, kept where ColumnReorder reads it (WMenuR).</summary>
    Private WriteOnly Property DisplayColumn As List(Of Byte)
        Set(value As List(Of Byte))
            A.WMenuR.ColsDisplayIndex = value.Select(Function(b) CInt(b)).ToList()
        End Set
    End Property
    Private WriteOnly Property VisibleColumn As List(Of Boolean)
        Set(value As List(Of Boolean))
            A.WMenuR.ColsVisible = value
        End Set
    End Property
    Private WriteOnly Property TitleColumn As List(Of String)
        Set(value As List(Of String))
            A.WMenuR.ColsName = value
        End Set
    End Property
    ''' <summary>The goods grid's layout, kept where the goods search reads it.</summary>
    Private WriteOnly Property DisplayVente_Col_VIP As List(Of Byte)
        Set(value As List(Of Byte))
            lstColumnDisplayIndex = value.Select(Function(b) CInt(b)).ToList()
        End Set
    End Property
    Private WriteOnly Property VisibleVente_Col_VIP As List(Of Boolean)
        Set(value As List(Of Boolean))
            lstDataGridViewColumnSetting = value
        End Set
    End Property
    Private WriteOnly Property TitleVente_Col_VIP As List(Of String)
        Set(value As List(Of String))
            MovedGoodColumnTitle = value
        End Set
    End Property
    ''' <summary>The column layout of the bills grid (ColumnReorder) under the name the bills report calls it by.</summary>
    Private Sub LoadDataGridViewSettings(ByVal query As String, ByVal apply As Boolean)
        ColumnReorder(query, apply)
    End Sub
    ''' <summary>Sale or work date changed: today's box follows the chosen start date.</summary>
    Private Sub RBSaleDate_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        DateCombo_SelectedIndexChanged(Nothing, Nothing)
    End Sub
#End Region

#Region "The day's summary"
    ''' <summary>
    ''' The summary of the orders (or purchases) the search's condition selects, as the orders
    ''' report counts them: all sales and those not cancelled, the paid ones' discount, courier
    ''' cost and tax, the unpaid ones' discount, and the number of orders.
    ''' </summary>
    Private Sub TotalSum(ByVal condition As String, ByVal purchase As Boolean)
        Dim cut As Integer = condition.IndexOf(" Order By ", StringComparison.OrdinalIgnoreCase)
        If cut >= 0 Then condition = condition.Substring(0, cut)
        Dim dt As DataTable = GetShortTable("SELECT COUNT(*) AS Orders, SUM(Total + Discount) AS AllCash," &
            " SUM(CASE WHEN IsCancel = 0 THEN Total + Discount ELSE 0 END) AS AllKasb, SUM(CASE WHEN IsCancel = 1 THEN Total + Discount ELSE 0 END) AS AllKasb_Cancel," &
            " SUM(CASE WHEN IsCancel = 0 AND IsPaid = 1 THEN Discount ELSE 0 END) AS AllBone, SUM(CASE WHEN IsCancel = 0 AND IsPaid = 1 THEN CourierCost ELSE 0 END) AS ErsalPoule," &
            " SUM(CASE WHEN IsCancel = 0 AND IsPaid = 1 THEN Total + Discount ELSE 0 END) AS ErsalPouleKol, SUM(CASE WHEN IsCancel = 0 AND IsPaid = 1 THEN Tax ELSE 0 END) AS AllTax," &
            " SUM(CASE WHEN IsCancel = 0 AND IsPaid = 0 THEN Discount ELSE 0 END) AS Bazgasht FROM " & If(purchase, "ViewPurchase", "ViewOrders") & " LastEvent WHERE 1 = 1 " & condition, True)
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Exit Sub
        Dim row As DataRow = dt.Rows(0)
        Dim value = Function(name As String) If(row(name) Is DBNull.Value, 0D, CDec(row(name)))
        MoneyItem.NumInCash = value("Orders") : MoneyItem.AllCash = value("AllCash") : MoneyItem.AllKasb = value("AllKasb")
        MoneyItem.AllKasb_Cancel = value("AllKasb_Cancel") : MoneyItem.AllBone = value("AllBone") : MoneyItem.ErsalPoule = value("ErsalPoule")
        MoneyItem.ErsalPouleKol = value("ErsalPouleKol") : MoneyItem.AllTax = value("AllTax") : MoneyItem.Bazgasht = value("Bazgasht")
    End Sub
#End Region

#Region "The print's company and today"
    ''' <summary>Today, the company's name and kind for the print's heading, and the error log.</summary>
    Private NotInheritable Class GlobalVariables
        Public Enum PrintRestaurant
            _Restaurant
            _FastFood
        End Enum
        Public Class CompanyInfo
            Public Name As String = ""
            Public NameLogo, Title_Ima, Title_Ima_Off As Image
            Public RestaurantType As PrintRestaurant = PrintRestaurant._Restaurant
            ''' <summary>The working day's closing hour.</summary>
            Public WorkDate As Integer
        End Class
        Public Shared ReadOnly Company_INFO As New CompanyInfo
        Public Shared InstantPrint As Boolean
        Public Shared ReadOnly Property TodayDate As Integer
            Get
                Return TimeNow
            End Get
        End Property
        Public Shared ReadOnly Property NowTime As Integer
            Get
                Return Functions.NowTime
            End Get
        End Property
        Public Shared Sub HandelException(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
    End Class
#End Region

#Region "Chart tables' columns and texts"
    Private Const TotalGetFromInvoiceGood As String = "Cash", TotalGetFromInvoiceGood1 As String = "Internet", TipCost As String = "CourierCost"
    Private Const tDiscountGood As String = "Discount", tColumnNameResult As String = "Date"
    Private Const tAmount As String = "Amount", tType As String = "Type", tQty As String = "Number", tDate As String = "Date"
    Private Const tIndicators As String = "Indicators", tChartName As String = "White"
    Private Const Col_Date As String = "FirstEvent", Col_Revenu As String = "Total", Col_RevenuNoDiscount As String = "Total"
    Private Const Col_Discount As String = "Discount", Col_PriceTransportation As String = "CourierCost", Col_PriceInternet As String = "Internet"
    ' The goods list the active-goods filter reads.
    Private Const tProductList As String = "Goods", tNameOfProducts As String = "Topic", tProductGuid As String = "Id"
    Private Const tFiltreActiveGoods As String = " WHERE DeleteUser <> 0"
    Private ReadOnly Property tErrorInLoadSQLTable As String
        Get
            Return ErrMsg
        End Get
    End Property
    Private ReadOnly Property tError As String
        Get
            Return ErrMsgTitle
        End Get
    End Property
    Private ReadOnly Property tErrorMsgStyle As MsgBoxStyle
        Get
            Return ErrMsgStyle
        End Get
    End Property
    ' The tables the specific-good and customer filters read (all their rows).
    Private Const MANAGER_TBLITEM_GOOD_TABLENAME As String = "TblItemGood", MANAGER_TBLITEM_INGREDIENT_TABLENAME As String = "TblItemIngredient"
    Private Const MANAGER_TBLCUSTOMER_TABLENAME As String = "Members"
#End Region

#Region "The order grid's look-ups and the customer search (MenuReport.CustomerSearch.vb)"
    ''' <summary>While the order grid sets the filters from a row, the searches it starts (no event) wait.</summary>
    Private Property AutoSelected As Boolean
        Get
            Return IsMultipleSearchClick
        End Get
        Set(ByVal value As Boolean)
            IsMultipleSearchClick = value
        End Set
    End Property
    Private Sub Search_Click(ByVal sender As Button, ByVal e As EventArgs)
        SearchButton_Click(sender, e)
    End Sub
    ''' <summary>The customer of the order last looked up from the orders grid.</summary>
    Private CustomerIDrunning As Object = 0
    ' An order's customer by the order's AutoNum (Database/Schema.sql); the statement names the columns
    ' by the table's name less its last character, here a space. The order keeps its customer itself.
    Private Const INFARTCUST As Boolean = False
    Private Const MANAGER_TBLORDER_TABLENAME As String = "OrderCustomer ", MANAGER_TBLORDER_INFARTCUST_TABLENAME As String = MANAGER_TBLORDER_TABLENAME
    Private Shared Function IsNullValue(ByVal value As Object) As Boolean
        Return value Is Nothing OrElse value Is DBNull.Value
    End Function
    ''' <summary>The program's languages (MC.Language); it has no Italian.</summary>
    Private Enum LANGUAGES
        Fa
        En
        Ar
        Tu
        Kr
        Italian
    End Enum
    Private NotInheritable Class CurrentSettings
        Public Shared ReadOnly Property WINDOW_LANGUAGE As LANGUAGES
            Get
                Return CType(Sys.Lang, LANGUAGES)
            End Get
        End Property
    End Class
#End Region
End Class
End Namespace

Namespace A
    ''' <summary>The signed-in user's level and the query, error and rate the orders report's totals use.</summary>
    Public Module Gen
        Public Enum Security_Levels
            Manager
            Grade
        End Enum
        Public Class UserInfo
            Public ReadOnly Property Security_Level As Security_Levels
                Get
                    Return If(Global.RenreNo.GB.CurrentUser.AccessLevel = 0, Security_Levels.Manager, Security_Levels.Grade)
                End Get
            End Property
        End Class
        Public ReadOnly User As New UserInfo
        Public Function paytraer(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public ReadOnly Property ErrorText As String
            Get
                Return DataAccess.ErrorMessage
            End Get
        End Property
        Public ReadOnly Property ErrorMsgStyle As MsgBoxStyle
            Get
                Return DataAccess.ErrorStyle
            End Get
        End Property
        Public ReadOnly Property TranslateMsg As String
            Get
                Return DataAccess.ErrorTitle
            End Get
        End Property
        Public Const ExchangeRate As Integer = 1
    End Module

    ''' <summary>The orders grid's saved column layout (none on a new install) and the last totals by way of payment.</summary>
    Public Module WMenuR
        Public ColsName As List(Of String)
        Public ColsVisible As List(Of Boolean)
        Public ColsDisplayIndex As List(Of Integer)
        Public Class PayMethodTotals
            Public CashTotal, CardTotal, InternetTotal, BoneTotal, CreditTotal As Decimal
        End Class
        Public ReadOnly PayMethods As New PayMethodTotals
    End Module
End Namespace
