Imports System.Data.SqlClient

Namespace RenreNo
    ' The members of MenuCustomers that its parts call and the first commit leaves out: the data it
    ' reads (tables, column names, queries), its state, and the forms it opens under other names.
    Partial Public Class MenuCustomers

        ''' <summary>The first Load sets the headers and rights once.</summary>
        Private First As Boolean = True
        Private FirstBinding As Boolean
        Private IsReport As Boolean
        Private ChangedCustomer As Boolean
        Private RowIndexRemembrance As Integer
        Private SelectColIsAllChecked As Boolean
        Private LastSearchButtonName As String
        Private LastCommandPartner As String = "SELECT * FROM CompanyPartner"
        ''' <summary>The column the customer list was last sorted by, and how (DGVCustomers_Sorted keeps them).</summary>
        Private Property LastSorted As DataGridViewColumn
            Get
                Return CustomerColumn
            End Get
            Set(value As DataGridViewColumn)
                CustomerColumn = value
            End Set
        End Property
        Private ReadOnly Property ColumnHeaderMouseClickSortedCol As DataGridViewColumn
            Get
                Return CustomerColumn
            End Get
        End Property
        Private ReadOnly Property ColumnHeaderMouseClickSortedOrder As SortOrder
            Get
                Return Customer_List_SortOrder
            End Get
        End Property

        ' Names of the buttons that AddButtCustomer_Click and Search tell apart.
        Private Const ANS_Customer As String = "AddButtCustomer"
        Private Const ANS_Company As String = "AddCompanyCustomerButt"
        Private Const ButtSearchCompany As String = "SearchCompanyCustomerButt"
        ''' <summary>The column of the customer's id in the customer rows.</summary>
        Private Const CustomerIdIdx As String = "CustomerID"
        Private Const ReservedTxt As String = "ElseTels"
        Private Const CATEGORClmn As String = "Topic"
        Private Const Code1 As String = "CustomerCode"
        Private Const myFormatD As String = "00"
        Private Const coma As String = ","
        Private Const Digit As String = "#,##0"

        ' The money columns are kept in the unit they are shown in.
        Private Const TomToman As Integer = 1
        Private Const ConstCustomerId As Integer = 1
        Private Const DecimalMony As Integer = 1
        Private Const CurrencyRate As Integer = 1
        Private Const WaterMarkEnter As Integer = 1

        ' The courier grid's columns under the names ButtonClicks checks them by.
        Private ReadOnly Property PhoneColCurier As DataGridViewColumn
            Get
                Return PhoneCol1
            End Get
        End Property
        Private ReadOnly Property MobileColCourier As DataGridViewColumn
            Get
                Return MobileCol1
            End Get
        End Property
        ' Columns of the customer grid's other version (house number, floor, other phone): this grid
        ' has none of them, so their names match no column.
        Private ReadOnly TelNumCol5 As New DataGridViewTextBoxColumn With {.Name = "TelNumCol5"}
        Private ReadOnly NoHouseCol As New DataGridViewTextBoxColumn With {.Name = "NoHouseCol"}
        Private ReadOnly FloorCol As New DataGridViewTextBoxColumn With {.Name = "FloorCol"}

        ''' <summary>The dates of the searches and reports: today (yyyyMMdd, Persian calendar).</summary>
        Private ReadOnly Property FinalDate As Integer
            Get
                Return A.TodayDate
            End Get
        End Property
        Private ReadOnly Property ValtetecToday As Integer
            Get
                Return A.TodayDate
            End Get
        End Property
        Private ReadOnly Property FirstDate As Integer
            Get
                Return A.TodayDate
            End Get
        End Property
        Private ReadOnly Property LastDate As Integer
            Get
                Return A.TodayDate
            End Get
        End Property

        ''' <summary>The last day of the month of a yyyyMMdd date (Persian calendar), as yyyyMMdd.</summary>
        Private Shared Function MonthEndDate(ByVal dateInt As Integer) As Integer
            Dim pc As New Globalization.PersianCalendar
            Return (dateInt \ 100) * 100 + pc.GetDaysInMonth(dateInt \ 10000, (dateInt \ 100) Mod 100)
        End Function

        Private Class PublicDate
            ''' <summary>This month as yyyyMM.</summary>
            Public Shared ReadOnly Property YearMonth As Integer
                Get
                    Return A.TodayDate \ 100
                End Get
            End Property
        End Class

        ' The program's texts this form shows; they are read from its resources by name.
        Private Shared ReadOnly Property ValtetecCurrencyName As String
            Get
                Return GetTextByKey("ValtetecCurrencyName")
            End Get
        End Property
        Private Shared ReadOnly Property Currencyy As String
            Get
                Return ValtetecCurrencyName
            End Get
        End Property
        Private Shared ReadOnly Property BarcodeNotEnter As String
            Get
                Return GetTextByKey("BarcodeNotEnter")
            End Get
        End Property
        Private Shared ReadOnly Property Windowstitle As String
            Get
                Return GetTextByKey("Windowstitle")
            End Get
        End Property
        Private Shared ReadOnly Property imOpenError As String
            Get
                Return GetTextByKey("imOpenError")
            End Get
        End Property
        Private Shared ReadOnly Property messerr As String
            Get
                Return GetTextByKey("messerr")
            End Get
        End Property
        Private Shared ReadOnly Property Name_Idx As String
            Get
                Return GetTextByKey("Name_Idx")
            End Get
        End Property
        ''' <summary>The language table's "done" and "failed" texts.</summary>
        Private Shared ReadOnly Property SucOperation As String
            Get
                Return Str_Language_Txt(509)
            End Get
        End Property
        Private Shared ReadOnly Property FailOperation As String
            Get
                Return Str_Language_Txt(510)
            End Get
        End Property
        Private Shared ReadOnly Property Topic As String
            Get
                Return Str_Language_Txt(479)
            End Get
        End Property

        Private Class DA_Language
            Private Shared Function T(ByVal name As String) As String
                Return GetTextByKey(name)
            End Function
            Public Shared ReadOnly Property NoneSelector As String
                Get
                    Return T("NoneSelector")
                End Get
            End Property
            Public Shared ReadOnly Property SearchBy As String
                Get
                    Return T("SearchBy")
                End Get
            End Property
            Public Shared ReadOnly Property Key As String
                Get
                    Return T("Key")
                End Get
            End Property
            Public Shared ReadOnly Property SearchKey As String
                Get
                    Return T("SearchKey")
                End Get
            End Property
            Public Shared ReadOnly Property NothingWasChoosen As String
                Get
                    Return T("NothingWasChoosen")
                End Get
            End Property
            Public Shared ReadOnly Property [Error] As String
                Get
                    Return T("Error")
                End Get
            End Property
            Public Shared ReadOnly Property CourierAdded As String
                Get
                    Return T("CourierAdded")
                End Get
            End Property
            Public Shared ReadOnly Property Done As String
                Get
                    Return T("Done")
                End Get
            End Property
            Public Shared ReadOnly Property Cost As String
                Get
                    Return T("Cost")
                End Get
            End Property
            Public Shared ReadOnly Property NoVAT As String
                Get
                    Return T("NoVAT")
                End Get
            End Property
            Public Shared ReadOnly Property DeliveryDetail As String
                Get
                    Return T("DeliveryDetail")
                End Get
            End Property
        End Class

        ''' <summary>The column names and query texts of the customers' call and message history (the program's resources, by name).</summary>
        Private Class Langs
            Private Shared Function T(ByVal name As String) As String
                Return GetTextByKey(name)
            End Function
            Public Shared ReadOnly Property strSelect As String
                Get
                    Return T("strSelect")
                End Get
            End Property
            Public Shared ReadOnly Property lblRowNumber As String
                Get
                    Return T("lblRowNumber")
                End Get
            End Property
            Public Shared ReadOnly Property strEditDocument As String
                Get
                    Return T("strEditDocument")
                End Get
            End Property
            Public Shared ReadOnly Property strReports As String
                Get
                    Return T("strReports")
                End Get
            End Property
            Public Shared ReadOnly Property TxtPDF As String
                Get
                    Return T("TxtPDF")
                End Get
            End Property
            Public Shared ReadOnly Property queSelectCustomerMessage As String
                Get
                    Return T("queSelectCustomerMessage")
                End Get
            End Property
            Public Shared ReadOnly Property queOrderID As String
                Get
                    Return T("queOrderID")
                End Get
            End Property
            Public Shared ReadOnly Property TxtRowNumber As String
                Get
                    Return T("TxtRowNumber")
                End Get
            End Property
            Public Shared ReadOnly Property txtOrdTime As String
                Get
                    Return T("txtOrdTime")
                End Get
            End Property
            Public Shared ReadOnly Property TxtDue As String
                Get
                    Return T("TxtDue")
                End Get
            End Property
            Public Shared ReadOnly Property TxtPhoneInputStatus As String
                Get
                    Return T("TxtPhoneInputStatus")
                End Get
            End Property
            Public Shared ReadOnly Property TxtCountProduct As String
                Get
                    Return T("TxtCountProduct")
                End Get
            End Property
            Public Shared ReadOnly Property TxtMesType As String
                Get
                    Return T("TxtMesType")
                End Get
            End Property
            Public Shared ReadOnly Property TxtDie As String
                Get
                    Return T("TxtDie")
                End Get
            End Property
            Public Shared ReadOnly Property TxtDeduct As String
                Get
                    Return T("TxtDeduct")
                End Get
            End Property
            Public Shared ReadOnly Property strIn1000BGT As String
                Get
                    Return T("strIn1000BGT")
                End Get
            End Property
        End Class

        ''' <summary>The data this form reads: each list's SELECT.</summary>
        Private Class DataBase
            Public Const Company As String = "SELECT * FROM tblCompany"
            Public Const CompanyList As String = "SELECT * FROM tblCompany"
            Public Const Neighbourhood As String = "SELECT * FROM Neighbourhood"
            Public Const NeighbourhoodCosts As String = "SELECT * FROM Neighbourhood"
            Public Const Curier As String = "SELECT * FROM tblPick"
            Public Const Document As String = "SELECT ID AS CourierID, FullName AS Courier FROM tblPick"
            Public Const CompanyPartner As String = "SELECT * FROM CompanyPartner"
            Public Const DeliveryTypes As String = "SELECT * FROM DeliveryType"
            Public Const Customer As String = "SELECT * FROM Customer"
        End Class

        ' The column names of those lists.
        Private Class Company
            Public Const Code As String = "CompanyID"
            Public Const ID As String = "CompanyID"
            Public Const CompName As String = "CompanyName"
        End Class
        Private Class Neighbourhood
            Public Const Code As String = "NeighbourhoodID"
            Public Const NabName As String = "Topic"
        End Class
        Private Class Document
            Public Const CourierID As String = "CourierID"
            Public Const Courier As String = "Courier"
        End Class
        Private Class Retail2
            Public Const DeliveryTID As String = "ID"
        End Class
        Private Class Customer
            Public Const Code As String = "CustomerCode"
            Public Const CourierID As String = "CustomerID"
            Public Const CompName As String = "FullName"
            Public Const Address As String = "Address"
            Public Const Area As String = "NeighbourhoodID"
            Public Const Phone1 As String = "Phone"
        End Class
        Private Class Command
            Public Const Update As String = "UPDATE "
            Public Const [Set] As String = " SET "
        End Class
        ' The separators of a courier's record: name;address#key#area;phone.
        Private Const OG_Char As String = ";"
        Private Const OG_NumChar As String = "#"
        Private Const OG_EndChar As String = "'"

        ''' <summary>The search for the customer searches: SELECT, then TOP and the filter.</summary>
        Private Const CustomerSerialCMD As String = "SELECT "
        Private Const AddressAndAdvanced As String = "* FROM Customer WHERE IsLegal = 1 AND FullName"

        ' The queries of this form: all go through the program's query (A.ExecuteQuery).
        Private Shared Function GetDataTab(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, 30UI, False, True)
        End Function
        Private Shared Function LoadData(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Shared Function RunSQLReturnTable(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Class MyValtetec
            Public Shared Function SelectData(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
        End Class
        Private Class MyAdapter
            Public Shared Function GetData(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
            ''' <summary>Saves a grid's table to the table its SELECT read.</summary>
            Public Shared Function Save(ByVal table As DataTable, ByVal selectText As String, ByVal useBulkCopy As Boolean, ByVal destinationTable As String) As Boolean
                Return SaveDataTable(table, selectText, useBulkCopy, destinationTable)
            End Function
            ''' <summary>The order screen reads the partners and the neighbourhoods when it opens: nothing is kept here to fill again.</summary>
            Public Shared Sub FillTotalDe(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
            End Sub
            Public Shared Sub FillNeighbourhoodDe(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
            End Sub
        End Class
        Private Shared ReadOnly Property LastSqlError As String
            Get
                Return A.ErrorMessage
            End Get
        End Property
        Private Shared ReadOnly Property SqlErrorMessage As String
            Get
                Return A.ErrorMessage
            End Get
        End Property
        Private Shared ReadOnly Property ConstTitleMsgbox As String
            Get
                Return A.ErrorTitle
            End Get
        End Property
        Private Shared ReadOnly Property MsgStyleError As MsgBoxStyle
            Get
                Return A.ErrorStyle
            End Get
        End Property
        ''' <summary>Whether the database answers.</summary>
        Private Shared ReadOnly Property ConnectionStatuesCheck As Boolean
            Get
                Return ExecuteQuery("SELECT 1", True, True, True, 30UI, False, False) IsNot Nothing
            End Get
        End Property

        ' The program's error log under the names these parts call it by.
        Private Shared Sub HandleException(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Private Shared Sub ShowErrorBox(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Private Shared Sub PrintErrSub(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub

        ''' <summary>Whether the signed-in user has this right.</summary>
        Private Shared Function CheckUserAccess(ByVal right As String) As Boolean
            Return HasAccess(right)
        End Function

        ''' <summary>
        ''' The licensed features of this screen. No licence is kept on this install, so each is off.
        ''' </summary>
        Private Class ValtetecFeatures
            Public Const Noavar As Boolean = False
            Public Const NoReckoneh As Boolean = False
            Public Const BoneSeld As Boolean = False
            Public Const SMSEnabled As Boolean = False
            Public Const Profile As Boolean = False
            Public Const Staff As Boolean = False
        End Class
        ''' <summary>The user's option of showing the courier cost of each customer: off unless set.</summary>
        Private Class UserOptions
            Public Shared ProfileCost As Boolean
        End Class
        Private Class OtherSettings
            ''' <summary>The store works with tables (restaurant mode): its exit goes to the tables.</summary>
            Public Shared HasRestProperty As Boolean
        End Class
        Private Class CheckBoxCurrencyRial
            Public Const Checked As Boolean = False
        End Class

        ' The prints' fonts and the store's pictures.
        Private Const PrintTitleFontName As String = "Tahoma"
        Private Const FontSizeMedium As String = "Tahoma"
        Private Shared ReadOnly Property FastPrint As Boolean
            Get
                Return True
            End Get
        End Property
        Private Class Infos
            Public Shared ReadOnly Property ShopInfo As StoreInfo
                Get
                    Return StoreInfo.Current
                End Get
            End Property
            ''' <summary>Now as HHmm and as HHmmss.</summary>
            Public Shared ReadOnly Property StartTime As Integer
                Get
                    Return Now.Hour * 100 + Now.Minute
                End Get
            End Property
            Public Shared ReadOnly Property CurrentTime As Integer
                Get
                    Return Now.Hour * 10000 + Now.Minute * 100 + Now.Second
                End Get
            End Property
        End Class
        Private Shared ReadOnly Property p As StoreInfo
            Get
                Return StoreInfo.Current
            End Get
        End Property

        ''' <summary>The courier's own line of messages when an order of another courier is chosen.</summary>
        Private Shared ReadOnly Property CourierMsgText As String
            Get
                Return GetTextByKey("CourierMsgText")
            End Get
        End Property
        Private Shared ReadOnly Property CourierMsgTitle As String
            Get
                Return GetTextByKey("CourierMsgTitle")
            End Get
        End Property
        Private Const CourierMsgStyle As MsgBoxStyle = MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading

        ''' <summary>Whether the order was carried by the courier chosen in CBCourier.</summary>
        Private Function HasThisCourier(ByVal orderId As Guid) As Boolean
            Dim table As DataTable = ExecuteQuery("SELECT CourierID FROM CourierOrder WHERE OrderID = @OrderID", True, True, True, 30UI, False, True, {New SqlParameter("@OrderID", orderId)})
            Return table IsNot Nothing AndAlso table.Rows.Count > 0 AndAlso Equals(table.Rows(0)(0), CBCourier.SelectedValue)
        End Function

        ''' <summary>Asks the question of this text and answers whether it was Yes.</summary>
        Private Shared Function MsgAndCmd(ByVal question As String) As Boolean
            Return MsgBox(question, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading) = MsgBoxResult.Yes
        End Function

        ' The Excel import's file filters and connection text.
        Private Const xlsFilter As String = "Excel 97-2003 (*.xls)|*.xls|"
        Private Const xlsxFilter As String = "Excel (*.xlsx)|*.xlsx|"
        Private Const conrace As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source="
        Private Const extCustomer1B As String = ";Extended Properties=""Excel 12.0;HDR=YES;IMEX=1"""
        Private Const unblank0F As String = "_xlnm#_FilterDatabase"
        Private Const selAllCust As String = "SELECT * FROM "
        Private Const sprParameterCustomerTable As String = "["

        ''' <summary>The Enter key of a search box runs the search of its list.</summary>
        Private Sub SetDefaultButton()
            Select Case If(ActiveControl Is Nothing, "", ActiveControl.Name)
                Case SearchBoneCodeTxt.Name : AcceptButton = SearchBoneCodeButt
                Case SearchCourierTxt.Name : AcceptButton = SearchCourierButt
                Case SearchCompanyTxt.Name : AcceptButton = SearchCompanyCustomerButt
                Case Else : AcceptButton = SearchCustomerButt
            End Select
        End Sub

        ''' <summary>Runs the search of a search button, or of the list a search box filters.</summary>
        Private Sub Search(ByVal sender As Object, ByVal e As EventArgs)
            If TypeOf sender Is TextBox Then
                SetDefaultButton()
                If AcceptButton IsNot Nothing Then sender = AcceptButton
            End If
            SearchCustomerButt_Click(sender, e)
        End Sub

        Private Sub SearchCompanyCustomerButt_Click(ByVal sender As Object, ByVal e As EventArgs)
            SearchCustomerButt_Click(sender, e)
        End Sub

        ''' <summary>Loads the customer list again (after an add), or the company customers.</summary>
        Private Sub AddButtCustomer_Click(ByVal sender As Object, ByVal e As EventArgs)
            If sender.Name = ANS_Company Then
                SearchCustomerButt_Click(SearchCompanyCustomerButt, Nothing)
            Else
                SearchCustomerButt_Click(SearchCustomerButt, Nothing)
            End If
        End Sub

        ''' <summary>Loads the customer list for the tabs that show it.</summary>
        Private Sub LoadCustomers()
            SearchCustomerButt_Click(SearchCustomerButt, Nothing)
        End Sub

        ''' <summary>The courier's orders of the chosen day: CBCourier's, whichever control changed.</summary>
        Private Sub CBCourier_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CBCourier.SelectedIndexChanged, CBPony.SelectedIndexChanged, DAYCOMBOS.SelectedIndexChanged, SearchOrderButt.Click
            DocumentsViewerComboBoxSelectedIndexChanged(CBCourier, e)
        End Sub

        Private Sub CBexcel_CheckedChanged(ByVal sender As CheckBox, ByVal e As EventArgs) Handles CBTotalReportCourier.CheckedChanged
            ShowAllCouriers_CheckedChanged(sender, e)
        End Sub

        Private Sub SearchCustomerReportClick(ByVal sender As Object, ByVal e As EventArgs)
            SearchCustomerButt_Click(sender, e)
        End Sub

        ''' <summary>The voucher codes of the chosen company: the search of the codes' tab.</summary>
        Private Sub SearchBoneCodeTxt_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
            SearchCustomerButt_Click(SearchBoneCodeButt, e)
        End Sub

        ' Forms this one opens under other names.
        Private ReadOnly Property NewCustomer As AddCustomer
            Get
                Return My.Forms.AddCustomer
            End Get
        End Property
        Private ReadOnly Property MenuAddEditCustomer As AddCustomer
            Get
                Return My.Forms.AddCustomer
            End Get
        End Property
        ''' <summary>The voucher codes' company dialog: it returns the company's CompanyID.</summary>
        Private ReadOnly Property SelectWarehouse As AddBoneCodes
            Get
                Return My.Forms.AddBoneCodes
            End Get
        End Property
        Private ReadOnly Property MenuPrimary As Form
            Get
                Return My.Forms.FirstPage
            End Get
        End Property
        Private ReadOnly Property Select_Customer As theInputBox
            Get
                Return My.Forms.theInputBox
            End Get
        End Property
        Private ReadOnly Property MenuElseTels As Edit_ElseTel
            Get
                Return My.Forms.Edit_ElseTel
            End Get
        End Property
        Private ReadOnly Property SMSForm As theInputBox
            Get
                Return My.Forms.theInputBox
            End Get
        End Property
        ' Dialogs of the order screen under the names this form calls them by.
        Private ReadOnly Property Mesa As TouchView
            Get
                Return My.Forms.TouchView
            End Get
        End Property
        Private ReadOnly Property MenuCustomerOrders As CustomerOrders
            Get
                Return My.Forms.CustomerOrders
            End Get
        End Property
        Private ReadOnly Property CourierForm As SetPayBill
            Get
                Return My.Forms.SetPayBill
            End Get
        End Property
        ''' <summary>The order screen's dialogs this form opens (its order, its call and message history).</summary>
        Private Class MDL
            Public Class MDIParentForm
                Public Shared ReadOnly Property pcuSelectedOrder As SelectedOrder
                    Get
                        Return My.Forms.SelectedOrder
                    End Get
                End Property
                Public Shared ReadOnly Property pcuPhoneCallHistory As CustomerOrders
                    Get
                        Return My.Forms.CustomerOrders
                    End Get
                End Property
                Public Shared ReadOnly Property pcuPhoneMessageHistory As CustomerOrders
                    Get
                        Return My.Forms.CustomerOrders
                    End Get
                End Property
            End Class
        End Class

        ''' <summary>The program's hidden strings by their number (A.StringTable).</summary>
        Private Class Form2
            Public Shared Function LngChng(ByVal index As Integer) As String
                Return A.StringTable.GetText(index)
            End Function
        End Class
        Private Class myAppInfo
            Public Shared ReadOnly Property CurrDetail As String
                Get
                    Return ValtetecCurrencyName
                End Get
            End Property
            Public Const CurrInt As Integer = 1
        End Class
        ''' <summary>The kind of print the courier's pay form makes (3: the courier's bill).</summary>
        Private Class PrintSetting
            Public Shared PrintKind As Integer
        End Class
        ''' <summary>Whether the customer's report opens a document to edit; this form only shows them.</summary>
        Private Class DocumentsViewer
            Public Enum DocType
                NewDocument
                EditDocument
            End Enum
        End Class
        Private DocSaving As DocumentsViewer.DocType
        ''' <summary>The braces around an order's id in its text.</summary>
        Private Const ConstVAnd As String = "{"
        Private Const ConstVBnd As String = "}"

        ''' <summary>The price of an order row's goods (GetOrderItems: the order module's lines): the order module's price total.</summary>
        Private Shared Function SellPrice(ByVal items As PosDatabase.OrderLine(), ByVal discount As Short, ByRef tax As ULong, ByRef discountAmount As ULong, ByVal a As Integer, ByVal b As Integer, ByVal c As Integer, ByVal d As Integer, ByVal f As Integer) As Object
            Return SaleInvoices.ComputeLinesTotal(items, discount, tax, discountAmount, a, b, c, d, f)
        End Function

        ''' <summary>The customer's row into the customer form (GeneralMethods.FillCustomerForm).</summary>
        Private Shared Sub SetAddEditCustomer(ByVal customerRow As DataRow, ByVal newTel As String)
            FillCustomerForm(customerRow, newTel)
        End Sub

        ''' <summary>The customer of this row into the message history's boxes.</summary>
        Private Shared Sub ShowMessageReports(ByVal customerRow As DataRow, ByVal newTel As String)
            MDL.MDIParentForm.pcuPhoneMessageHistory.CustomerCodeTxt.Text = CStr(customerRow("CustomerCode"))
            MDL.MDIParentForm.pcuPhoneMessageHistory.FullNameTxt.Text = If(customerRow("FullName") Is DBNull.Value, "", CStr(customerRow("FullName")))
        End Sub

        ''' <summary>The courier's record was written by the UPDATE before it: nothing is kept here to write again.</summary>
        Private Shared Sub WriteToDocumentCustomer(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        ''' <summary>
        ''' Sends a message to the one number of a payload "numbers;message;names" (the numbers joined
        ''' by ", "), through the program's SMS panel (modAPI.SendSMS: "number,message").
        ''' </summary>
        Private Shared Sub SendSingleSMS(ByVal payload As Object)
            Dim parts As String() = CStr(payload).Split(";"c)
            A.modAPI.SendSMS(parts(0) & "," & parts(1))
        End Sub

        ''' <summary>Sends it to every number of the payload (SharedFunctions.SendSms: "number'number,message").</summary>
        Private Shared Sub SendSMS(ByVal payload As Object)
            Dim parts As String() = CStr(payload).Split(";"c)
            A.SharedFunctions.SendSms(parts(0).Replace(", ", "'") & "," & parts(1))
        End Sub
    End Class
End Namespace
