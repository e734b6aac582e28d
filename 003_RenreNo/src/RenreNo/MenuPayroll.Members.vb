Imports System.Data.SqlClient

Namespace RenreNo
    ''' <summary>Stand-in for the tax terminal's client library: MenuPayroll keeps a field of it and calls none of its members.</summary>
    Public Class TaxCollectService
    End Class

''' <summary>
''' The payroll menu's members that its files use and no file holds, written from their callers: the
''' query, the hidden-string lookup and the error log under the names the files call them by, the
''' store's name and pictures for the payslips, the grids' layouts, the cost centres and the state.
''' </summary>
Partial Public Class MenuPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>The wage's amount (its ac) under the name the grid's payslip print reads it by.</summary>
    Partial Public Structure Wage
        Public Property WageAmount As ULong
            Get
                Return ac
            End Get
            Set(value As ULong)
                ac = value
            End Set
        End Property
    End Structure

#Region "The query, the hidden strings and the error log under the names the payroll files use"
    Private Shared Function Query(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
        Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
    End Function
    Private Shared Function ReadTextProcess(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
        Return Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
    End Function
    Private Shared Function ExecuteSQL(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
        Return Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
    End Function
    Private Shared Function RunSql_Array(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
        Return Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
    End Function
    Private Shared Function MySql_Set_Table(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
        Return Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
    End Function
    Private Shared Function fnGetDataTable(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
        Return Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
    End Function
    Private Shared Function Execute(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
        Return Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
    End Function
    Private NotInheritable Class NikuData
        Public Shared Function ExecuteQuery(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Shared ReadOnly Property MonthNames As String()
            Get
                Return Functions.MonthNames
            End Get
        End Property
    End Class
    Private NotInheritable Class ClsMain
        Public Shared Function ReturnDataTable(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
    End Class
    Private NotInheritable Class LN_Module
        Public Shared Function ReadTextProcess(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Shared ReadOnly Property EngineMonthDigit As String()
            Get
                Return Functions.MonthNames
            End Get
        End Property
    End Class
    Private Shared ReadOnly Property SqlError As String
        Get
            Return DataAccess.ErrorMessage
        End Get
    End Property
    Private Shared ReadOnly Property MonthArray As String()
        Get
            Return Functions.MonthNames
        End Get
    End Property
    Private Shared ReadOnly Property MONTH_NAME_ARABIC As String()
        Get
            Return Functions.MonthNames
        End Get
    End Property
    ' The hidden-string lookup under the names the payroll files call it by.
    Private Shared Function GetWindowsTitle(ByVal index As Integer) As String
        Return StringTable.GetString(index)
    End Function
    Private Shared Function S(ByVal index As Integer) As String
        Return StringTable.GetString(index)
    End Function
    Private Shared Function MsgTxt(ByVal index As Integer) As String
        Return StringTable.GetString(index)
    End Function
    ' The program's error log under the names the payroll files call it by.
    Private Shared Sub ExMessageBox(ByVal ex As Exception, ByVal showMessage As Boolean)
        CurrentLogger.LogException(ex, showMessage)
    End Sub
    Private Shared Sub ShowErrorLog(ByVal ex As Exception, ByVal showMessage As Boolean)
        CurrentLogger.LogException(ex, showMessage)
    End Sub
    Private Shared Sub ExceptionMsg(ByVal ex As Exception, ByVal showMessage As Boolean)
        CurrentLogger.LogException(ex, showMessage)
    End Sub
    Private Shared Sub ErrorMessageBox(ByVal ex As Exception, ByVal showMessage As Boolean)
        CurrentLogger.LogException(ex, showMessage)
    End Sub
    Private Shared Sub NikuErrorCatch(ByVal ex As Exception, ByVal showMessage As Boolean)
        CurrentLogger.LogException(ex, showMessage)
    End Sub
    Private Shared Function DBNulIntisNothing(ByVal value As Object) As String
        Return If(value Is DBNull.Value, Nothing, CStr(value))
    End Function
    Private Shared Function EhrAccess(ByVal right As String) As Boolean
        Return HasAccess(right)
    End Function
#End Region

#Region "The store's name and pictures for the payslips and lists"
    ''' <summary>The store's name and logo (the Store row); the printed forms' backgrounds are not kept.</summary>
    Private NotInheritable Class StoreHeading
        Public Logo, Facture_Ima, Facture_Ima_Off As Image
        Public Company_Name As String = ""
        Public ReadOnly Property Lg As Image
            Get
                Return Logo
            End Get
        End Property
        Public ReadOnly Property Logo_Bedrin As Image
            Get
                Return Logo
            End Get
        End Property
        Public ReadOnly Property F_Ima As Image
            Get
                Return Facture_Ima
            End Get
        End Property
        Public ReadOnly Property F_Ima_Off As Image
            Get
                Return Facture_Ima_Off
            End Get
        End Property
        Public ReadOnly Property BusinessName As String
            Get
                Return Company_Name
            End Get
        End Property
        Public ReadOnly Property Com_Name As String
            Get
                Return Company_Name
            End Get
        End Property
        Public ReadOnly MmetColor_F As String = ""
        Public ReadOnly Property MySetup1 As StoreHeading
            Get
                Return Me
            End Get
        End Property
        Public ReadOnly Property Facturation As StoreHeading
            Get
                Return Me
            End Get
        End Property
    End Class
    Private Shared ReadOnly Property Company As StoreHeading
        Get
            Dim heading As New StoreHeading
            Dim dt As DataTable = Query("SELECT TOP 1 StoreName, StoreLogo FROM Store", True, True, True, 30UI, False, False)
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                If dt.Rows(0)(0) IsNot DBNull.Value Then heading.Company_Name = CStr(dt.Rows(0)(0))
                If dt.Rows(0)(1) IsNot DBNull.Value Then heading.Logo = Image.FromStream(New IO.MemoryStream(CType(dt.Rows(0)(1), Byte())))
            End If
            Return heading
        End Get
    End Property
    Private Shared ReadOnly Property ShopInfo As StoreHeading
        Get
            Return Company
        End Get
    End Property
    Private Shared ReadOnly Property Main_Frm As StoreHeading
        Get
            Return Company
        End Get
    End Property
    Private Shared ReadOnly Property frmMain As StoreHeading
        Get
            Return Company
        End Get
    End Property
#End Region

#Region "Settings, layouts and cost centres"
    ''' <summary>The column chooser (SelectColumns) and the chosen layouts, kept where LoadFormSetting reads them.</summary>
    Private ReadOnly Property Col_Chooser_Frm As SelectColumns
        Get
            Return My.Forms.SelectColumns
        End Get
    End Property
    Private WriteOnly Property CI_Display As List(Of Byte)
        Set(value As List(Of Byte))
            FormSetting.WagesFreeze = value
        End Set
    End Property
    Private WriteOnly Property CI_Value As List(Of Boolean)
        Set(value As List(Of Boolean))
            FormSetting.WagesTitle = value
        End Set
    End Property
    Private WriteOnly Property CI_Name As List(Of String)
        Set(value As List(Of String))
            FormSetting.WagesIndex = value
        End Set
    End Property
    Private WriteOnly Property CI_Display_A As List(Of Byte)
        Set(value As List(Of Byte))
            FormSetting.ContractFreeze = value
        End Set
    End Property
    Private WriteOnly Property CI_Value_A As List(Of Boolean)
        Set(value As List(Of Boolean))
            FormSetting.ContractTitle = value
        End Set
    End Property
    Private WriteOnly Property CI_Name_A As List(Of String)
        Set(value As List(Of String))
            FormSetting.ContractIndex = value
        End Set
    End Property

    ''' <summary>The total row (the first) in bold white on black.</summary>
    Private Class TotalRowStyle
        Public Sub New(ByVal grid As DataGridView)
            If grid.Rows.Count > 0 Then grid.Rows(0).DefaultCellStyle = New DataGridViewCellStyle With {.BackColor = Color.Black, .ForeColor = Color.White, .Font = New Font(grid.DefaultCellStyle.Font, FontStyle.Bold)}
        End Sub
    End Class
    Private NotInheritable Class CLS_DESIGN
        ''' <summary>The payroll grids' look: alternate rows shaded.</summary>
        Public Class DataGridViewDesigner
            Public Sub New(ByVal grid As DataGridView)
                grid.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke
            End Sub
        End Class
    End Class

    ''' <summary>The cost centres (the Employment table) as the payroll menu's combos read them.</summary>
    Private NotInheritable Class LN_Data
        Public Class Department
            Public RowID, type As Integer, Name As String
        End Class
        Public Shared ReadOnly Property Engine_DepartMent_AD As Department()
            Get
                Dim dt As DataTable = Query("SELECT PostId, PostTitle FROM Employment", True)
                If dt Is Nothing Then Return Nothing
                Return dt.Rows.Cast(Of DataRow).Select(Function(r) New Department With {.RowID = r(0), .type = 2, .Name = If(r(1) Is DBNull.Value, "", r(1))}).ToArray()
            End Get
        End Property
    End Class
    ''' <summary>The accounts the wages are posted to (the accounting screen's chart of accounts), read for the menu.</summary>
    Private NotInheritable Class Engine
        Public Shared PrimaryCodingDetail, DetailAccount As DataTable
        Public Shared Sub ReadPrimaryCodingDetail()
            PrimaryCodingDetail = Query("SELECT * FROM Ledger", True, True, True, 30UI, False, False)
        End Sub
        Public Shared Sub ReadDetailAccount()
            DetailAccount = Query("SELECT * FROM DetailAccount", True, True, True, 30UI, False, False)
        End Sub
    End Class

    ''' <summary>The contract form, which runs the same on the cash station.</summary>
    Private ReadOnly Property frmContract As AddContract
        Get
            Return My.Forms.AddContract
        End Get
    End Property
    Private Property arrButt As Button()
        Get
            Return ButtMenu
        End Get
        Set(value As Button())
            ButtMenu = value
        End Set
    End Property
    ''' <summary>The form settings apply at the first paint after the menu opens.</summary>
    Private IsLoadedAfterNewDBCreation As Boolean = True
    Private NewSalaryCalculation, WaitForLoad As Boolean
    Private FlaggedEmployees, SecondFlaggedEmployees, TaxFreeFoodEmployees, TaxFreeFoodFromWages, TaxFreeFoodOtherEmployees, FullStringXLSX As String
    ''' <summary>The columns of the staff sheet the Excel import reads, and of the payroll rows it checks, by name.</summary>
    Private NotInheritable Class PayrollColums
        Public Const EmployeeCode As String = "EmployeeCode", NamedIn640 As String = "NamedIn640", Salary As String = "Salary", InsuranceSalary As String = "InsuranceSalary"
        Public Const _Working As String = "Working", Projected As String = "Projected", Letter As String = "Letter", Tehnd As String = "Tehnd", Trasaque As String = "Trasaque"
        Public Const Mission As String = "Mission", Remark As String = "Remark", _ValtetecID As String = "ValtetecID", _PayrollYear As String = "PayrollYear"
        Public Const IN_Vig As String = "IN_Vig", OUT_Vig As String = "OUT_Vig", PayDate As String = "PayDate", TaxInsurance As String = "TaxInsurance"
    End Class
    Private ReadOnly Property CurrentYear As Integer
        Get
            Return SelectedYear
        End Get
    End Property
    Private Shared ReadOnly Property CurrentUserID As Integer
        Get
            Return GB.CurrentUser.PersonalID
        End Get
    End Property
    Private Shared ReadOnly Property MSG_Caption As String
        Get
            Return MC.AppCaption
        End Get
    End Property
#End Region

#Region "Handlers the files call"
    ''' <summary>The year's calendar, read into AllStatus, is drawn from the given day's month.</summary>
    Private Sub LoadPrimarySetting(ByVal firstDay As Integer)
        HolidayBits = AllStatus
        DrawDate(firstDay)
    End Sub
    Private Sub SalaryList_moi_Click(ByVal sender As ComboBox, ByVal e As EventArgs)
        CB_Month_SelectedIndexChanged(sender, e)
    End Sub
    Private Sub SelectedMonth_CB(ByVal sender As ComboBox, ByVal e As EventArgs)
        CB_Month_SelectedIndexChanged(sender, e)
    End Sub
    ''' <summary>The wages of the chosen staff member in the year.</summary>
    Private Sub CB_Staff_SelectedIndexChanged(ByVal sender As ComboBox, ByVal e As EventArgs) Handles CB_Staff.SelectedIndexChanged
        If sender.SelectedValue Is Nothing OrElse sender.SelectedValue Is DBNull.Value OrElse TypeOf sender.SelectedValue Is DataRowView Then Exit Sub
        ResetWageColumns(DGV_Wages, Nothing)
        DGV_Wages.DataSource = ExecuteQuery("SELECT * FROM Wage WHERE Year = @Year AND StaffCode = @StaffCode ORDER BY Month", True, True, True, 30UI, False, True, {New SqlParameter("@Year", SelectedYear), New SqlParameter("@StaffCode", sender.SelectedValue)})
    End Sub
    ''' <summary>A wage list of single wages shows their edit, print and delete columns again.</summary>
    Private Sub ResetWageColumns(ByVal grid As DataGridView, ByVal e As EventArgs)
        For Each column As DataGridViewColumn In {EditCol, PrintCol, PrintOfficialCol, DelCol}
            grid.Columns(column.Name).Visible = True
        Next
    End Sub
    ''' <summary>Whether a row of the table has its check column set.</summary>
    Private Shared Function CheckOneSelect(ByVal table As DataTable, ByVal column As String, ByVal all As Boolean, ByVal e As Object) As Boolean
        Return table IsNot Nothing AndAlso table.Columns.Contains(column) AndAlso table.Rows.Cast(Of DataRow).Any(Function(r) r(column) IsNot DBNull.Value AndAlso CBool(r(column)))
    End Function
#End Region
End Class
End Namespace

Namespace A
    ''' <summary>The payslips' print fonts.</summary>
    Public Module PrintFonts
        Public Const Font_Name As String = "Tahoma", Font_Size As String = "90"
    End Module
End Namespace
