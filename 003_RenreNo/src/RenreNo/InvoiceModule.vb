Imports System.Data.SqlClient

' What the invoice screens (FactureForm, SelectedFacture, SetPayBillFacture, ComplexPayBillFacture,
' SelectedFactureCost) call and no file of the project holds, written from their callers.
Namespace RenreNo
    ''' <summary>
    ''' The invoice being saved: SelectedFacture fills it (as MainFacture), the payment dialogs read
    ''' its totals and write its payments (as BillFactureBasketItem and CurrentFacture), and the
    ''' registration stores it.
    ''' </summary>
    Public Class FactureBasket
        Public F_Consumer As ConsumerStandard
        Public InvoiceNumber, RCB_Num, EmergencyStatus, OfficialNumberPrim As Long
        Public FactureTopicID, F_BuyID, FactureDate, BuyID, MarketerID, FLogisiticID, ConsumerID As Integer
        Public SupportStatus, ShiftID, RepairStatus, HistoryID, BuyerID, SendDatePredection, ValidationDate, ExpireDate As Integer
        Public RowID, InvoiceID As Guid
        Public Selected_Cus_OP_List As New List(Of Cus_OP)
        Public HasOutMoney, Reserved, W_Attachment, ShowFactore, ShowPrint, ShowPost, ShowPos, ShowOfficial, ShowBack As Boolean
        Public OfficialNumber As Object
        Public TrakingCode, SupportDescriptions, Param1, Param2, Descriptions, ContractNumber As String
        ''' <summary>Goods before discount, their tax, the invoice's tax, the discount and the delivery cost.</summary>
        Public TPrice, TTax, PTax, Discount, Courier, WarrantyTax, BonCarteEN As Long
        Public MarketerShare As Long
        Public DiscountPercent As Integer
        Public FactureTypeID As Integer
        Public F_PayList As Payment()

        ' The same totals and payments under the names the payment dialogs read.
        Public Property Payments As Payment()
            Get
                Return F_PayList
            End Get
            Set(value As Payment())
                F_PayList = value
            End Set
        End Property
        Public ReadOnly Property TotalPrice As Long
            Get
                Return TPrice
            End Get
        End Property
        Public ReadOnly Property TaxAmount As Long
            Get
                Return TTax
            End Get
        End Property
        Public ReadOnly Property TollAmount As Long
            Get
                Return PTax
            End Get
        End Property
        Public ReadOnly Property CourierCost As Long
            Get
                Return Courier
            End Get
        End Property
    End Class

    ''' <summary>The party of an invoice: its detail account or consumer, address and tracking text.</summary>
    Public Class ConsumerStandard
        Public ConsumerID As Integer
        Public Address As String
        Public C_TrakingCode As String
        Public Cons_ID As Guid
    End Class

    ''' <summary>One row of an invoice as the save collects it from the grid.</summary>
    Public Class Cus_OP
        Public MellatID As ULong
        Public Code As String
        Public Count As Decimal
        Public StuffID, NumOfCusID, UnitID, ConsumerCode As Integer
        Public UnitPrice, FUnitPrice As Decimal
        Public Descriptions As String
        Public HideCost As Boolean
        Public ExpirationDate As Object
        Public Mellats As List(Of Cus_OPMellat)

        ''' <summary>Another row of the same good in the same store.</summary>
        Public Function CalculateCusOP_Count(ByVal other As Cus_OP) As Boolean
            Return other.StuffID = StuffID AndAlso other.NumOfCusID = NumOfCusID
        End Function
    End Class

    ''' <summary>A serial (part) of an invoice row; Count is how many of it one unit holds.</summary>
    Public Class Cus_OPMellat
        Public MellatID As ULong
        Public Count As Integer
        Public NumOfCusID As Integer
        Public Code As String

        Public Function CalculateCusOP_Serial(ByVal other As Cus_OPMellat) As Boolean
            Return other.MellatID = MellatID
        End Function
    End Class

    ''' <summary>What FactureForm hands the editor with a row: the kind of opening and its payments.</summary>
    Public Structure FctureStruct
        Public Type As FactureType
        Public Pays As Payment()
        Public MarketerShare As Long
        Public MarketerCode, CostCenterID, BuyerID As Integer
    End Structure

    Public Enum FactureType
        [New]
        Edit
    End Enum

    Public Module InvoiceModule
        Public MainFacture As New FactureBasket
        Public BuildFacture As FctureStruct

        ''' <summary>The invoice the payment dialogs work on is the one being saved.</summary>
        Public ReadOnly Property BillFactureBasketItem As FactureBasket
            Get
                Return MainFacture
            End Get
        End Property

        ''' <summary>Why the last registration failed (shown by the save, then cleared).</summary>
        Public MsgString As String = ""
        Public Const MsgOKCancel As MsgBoxStyle = MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading
        Public ReadOnly Property CaptionStr As String
            Get
                Return MC.AppCaption
            End Get
        End Property

        ''' <summary>Dates are Persian (solar) yyyyMMdd numbers and times HHmm (A.Functions; TodayDate is A.CustomerSearch's).</summary>
        Public ReadOnly Property PersianDateNow As Integer
            Get
                Return TimeNow
            End Get
        End Property
        Public ReadOnly Property My_Date As Integer
            Get
                Return TimeNow
            End Get
        End Property
        Public ReadOnly Property My_Time As Integer
            Get
                Return NowTime
            End Get
        End Property
        Public ReadOnly Property WorkYear As Integer
            Get
                Return PersianDateNow \ 10000
            End Get
        End Property

        ''' <summary>Whether the signed-in user has this right.</summary>
        Public Function TUserCanDo(ByVal right As String) As Boolean
            Return Rights.HasAccess(right)
        End Function

        ''' <summary>A switch of the program's settings (appSettings), off when it is not set.</summary>
        Public Function IsSettingEnabled(ByVal name As String) As Boolean
            Dim value As String = Configuration.ConfigurationManager.AppSettings(name)
            Return value IsNot Nothing AndAlso (value = "1" OrElse String.Equals(value, "True", StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>The signed-in user as the save writes it into the invoice's history.</summary>
        Public Class LoginUserInfo
            Public ReadOnly Property ID As Integer
                Get
                    Return GB.CurrentUser.PersonalID
                End Get
            End Property
        End Class
        Public ReadOnly LoginUser As New LoginUserInfo

        ' The program's query (A.ExecuteQuery) under the names these screens call it by.
        Public Function ReadSqlTable(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function sql_Execute(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function FillDataTable(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function GetDataFromSQL(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function QueryDtFromDB(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        ''' <summary>
        ''' The payments text of an invoice (FactureDetails): entries separated by commas, each
        ''' PayBillTypeID:Amount:RRN:AccountID:DueDate:Description:PayTypeID.
        ''' </summary>
        Public Function ReadPayments(ByVal text As Object) As Payment()
            If text Is Nothing OrElse text Is DBNull.Value OrElse text.ToString = "" Then Return Nothing
            Dim pays As New List(Of Payment)
            For Each entry As String In text.ToString.Split(","c)
                Dim f() As String = entry.Split(":"c)
                Dim pay As New Payment With {.PayBillTypeID = CInt(f(0)), .Amount = CLng(f(1)), .RRN = f(2), .AccountID = CInt(f(3))}
                If f.Length > 4 AndAlso f(4) <> "" Then pay.DueDate = CInt(f(4))
                If f.Length > 5 AndAlso f(5) <> "" Then pay.Description = f(5)
                If f.Length > 6 AndAlso f(6) <> "" Then pay.PayTypeID = CShort(f(6))
                pays.Add(pay)
            Next
            Return pays.ToArray
        End Function

        Public Function WritePayments(ByVal pays As Payment()) As String
            If pays Is Nothing Then Return ""
            Return String.Join(",", pays.Where(Function(p) p IsNot Nothing).Select(Function(p) String.Join(":", p.PayBillTypeID, p.Amount, If(p.RRN, "").Replace(":", "").Replace(",", ""), p.AccountID, p.DueDate, If(p.Description, "").Replace(":", "").Replace(",", ""), p.PayTypeID)))
        End Function

        ''' <summary>
        ''' Registers the invoice: a new one (RowID empty) gets the next number of its year and kind,
        ''' an existing one is written over. Its rows go to FactureItems. Returns the saved invoice
        ''' (number, id, date...) or Nothing with the reason in MsgString.
        ''' </summary>
        Private Function Register(ByVal f As FactureBasket, ByVal factType As Integer, ByVal baseType As Integer, ByVal baseStatus As Integer, ByVal result As String) As DataTable
            Try
                Dim isNew As Boolean = f.RowID = Guid.Empty
                Dim id As Guid = If(isNew, Guid.NewGuid, f.RowID)
                Dim number As Long = f.InvoiceNumber
                If isNew OrElse number = 0 Then
                    Dim last As DataTable = A.ExecuteQuery("SELECT MAX(FacNumber) FROM Factures WHERE fct_type = @T AND FacDate / 10000 = @Y", True, True, True, 30UI, False, True,
                                                           {New SqlParameter("@T", factType), New SqlParameter("@Y", f.FactureDate \ 10000)})
                    If last Is Nothing Then MsgString = A.ErrorMessage : Return Nothing
                    number = If(last.Rows(0)(0) Is DBNull.Value, 0, CLng(last.Rows(0)(0))) + 1
                End If
                Dim payable As Long = f.TPrice + f.TTax + f.PTax - f.Discount + f.Courier
                Dim paid As Long = If(f.F_PayList Is Nothing, 0, f.F_PayList.Where(Function(p) p IsNot Nothing AndAlso p.PayBillTypeID <> 0 AndAlso p.AccountID <> 1 AndAlso p.AccountID <> 2).Sum(Function(p) p.Amount))
                Dim main As Payment = If(f.F_PayList Is Nothing, Nothing, f.F_PayList.FirstOrDefault(Function(p) p IsNot Nothing AndAlso p.AccountID <> 1 AndAlso p.AccountID <> 2))
                Dim values As New List(Of SqlParameter) From {
                    New SqlParameter("@ID", id), New SqlParameter("@Number", number), New SqlParameter("@TypeID", f.FactureTypeID),
                    New SqlParameter("@Topic", f.FactureTopicID), New SqlParameter("@FctType", factType), New SqlParameter("@Date", f.FactureDate),
                    New SqlParameter("@Time", My_Time), New SqlParameter("@Account", If(f.F_Consumer Is Nothing, 0, f.F_Consumer.ConsumerID)),
                    New SqlParameter("@Consumer", f.ConsumerID), New SqlParameter("@Buyer", f.BuyerID), New SqlParameter("@Marketer", f.MarketerID),
                    New SqlParameter("@Share", f.MarketerShare), New SqlParameter("@TPrice", f.TPrice), New SqlParameter("@Discount", f.Discount),
                    New SqlParameter("@Tax", f.PTax), New SqlParameter("@Taxed", f.TTax + f.PTax), New SqlParameter("@Courier", f.Courier),
                    New SqlParameter("@Payable", payable), New SqlParameter("@Rest", payable - paid), New SqlParameter("@PayType", If(main Is Nothing, 0, main.PayBillTypeID)),
                    New SqlParameter("@Pays", WritePayments(f.F_PayList)), New SqlParameter("@Des", If(f.Descriptions, "")),
                    New SqlParameter("@Address", If(f.F_Consumer Is Nothing OrElse f.F_Consumer.Address Is Nothing, "", f.F_Consumer.Address)),
                    New SqlParameter("@BaseType", baseType), New SqlParameter("@BaseStatus", baseStatus), New SqlParameter("@Official", f.ShowOfficial),
                    New SqlParameter("@User", f.HistoryID)}
                Dim sql As String = If(isNew,
                    "INSERT INTO Factures (FactureID, FacNumber, R_id, FactoreTypeID, FactureTopicID, fct_type, FacDate, FacTime, AccountDetailID, ConsumerID, BuyerCode, MarketerCode, MarketerShare, TotalCost, AfterDis, Tax, TotalTaxed, CourierCost, TKllfaFac, RestCost, PayBillTypeID, FactureDetails, Description, Address, base_type, base_status, Official, UserID) " &
                    "VALUES (@ID, @Number, @ID, @TypeID, @Topic, @FctType, @Date, @Time, @Account, @Consumer, @Buyer, @Marketer, @Share, @TPrice, @Discount, @Tax, @Taxed, @Courier, @Payable, @Rest, @PayType, @Pays, @Des, @Address, @BaseType, @BaseStatus, @Official, @User)",
                    "UPDATE Factures SET FacNumber = @Number, FactoreTypeID = @TypeID, FactureTopicID = @Topic, FacDate = @Date, AccountDetailID = @Account, ConsumerID = @Consumer, BuyerCode = @Buyer, MarketerCode = @Marketer, MarketerShare = @Share, " &
                    "TotalCost = @TPrice, AfterDis = @Discount, Tax = @Tax, TotalTaxed = @Taxed, CourierCost = @Courier, TKllfaFac = @Payable, RestCost = @Rest, PayBillTypeID = @PayType, FactureDetails = @Pays, Description = @Des, Address = @Address, Official = @Official, UserID = @User WHERE FactureID = @ID")
                If Not A.ExecuteQuery(sql, False, True, True, 30UI, False, True, values.ToArray) Then MsgString = A.ErrorMessage : Return Nothing
                If f.Selected_Cus_OP_List.Count > 0 OrElse isNew Then
                    A.ExecuteQuery("DELETE FROM FactureItems WHERE FactureID = @ID", False, True, True, 30UI, False, True, {New SqlParameter("@ID", id)})
                    Dim radif As Integer = 0
                    For Each item As Cus_OP In f.Selected_Cus_OP_List
                        radif += 1
                        A.ExecuteQuery("INSERT INTO FactureItems (FactureID, Radif, StuffID, StoreID, UnitID, Number, Price, TotalPrice, Des, BespokenIDs, ExpDate, HideUnitCost, ConsumerCode) VALUES (@ID, @Radif, @Stuff, @Store, @Unit, @Number, @Price, @Total, @Des, @Bespoken, @Exp, @Hide, @Consumer)", False, True, True, 30UI, False, True,
                            {New SqlParameter("@ID", id), New SqlParameter("@Radif", radif), New SqlParameter("@Stuff", item.StuffID), New SqlParameter("@Store", item.NumOfCusID),
                             New SqlParameter("@Unit", item.UnitID), New SqlParameter("@Number", item.Count), New SqlParameter("@Price", item.UnitPrice), New SqlParameter("@Total", item.FUnitPrice),
                             New SqlParameter("@Des", If(CObj(item.Descriptions), DBNull.Value)), New SqlParameter("@Bespoken", If(item.Mellats Is Nothing, CObj(DBNull.Value), String.Join("`", item.Mellats.Select(Function(m) m.MellatID)))),
                             New SqlParameter("@Exp", If(item.ExpirationDate, DBNull.Value)), New SqlParameter("@Hide", item.HideCost), New SqlParameter("@Consumer", item.ConsumerCode)})
                    Next
                End If
                Return A.ExecuteQuery("SELECT " & result & " FROM Factures WHERE FactureID = @ID", True, True, True, 30UI, False, True, {New SqlParameter("@ID", id)})
            Catch ex As Exception
                MsgString = ex.Message
                Return Nothing
            End Try
        End Function

        ' The registrations by kind; each returns the saved invoice with its columns where its
        ' caller reads them (the number, the account as BuyID, the id, the date, the number shown).
        Private Const BuyColumns As String = "FacNumber, FactureID, AccountDetailID, FacDate, FacTime, FacNumber"
        Private Const SellColumns As String = "FacNumber, AccountDetailID, FactureID, FacTime, FacDate, TKllfaFac, RestCost, PayBillTypeID, FacTime, FactoreTypeID, FacNumber"
        Public Function FS_BuyID(ByVal f As FactureBasket) As DataTable
            Return Register(f, 0, 5, 5, BuyColumns)
        End Function
        Public Function FS_BillID(ByVal f As FactureBasket) As DataTable
            Return Register(f, 0, 5, 5, BuyColumns)
        End Function
        Public Function FS_RequestID(ByVal f As FactureBasket) As DataTable
            Return Register(f, 1, 5, 3, BuyColumns)
        End Function
        Public Function FS_SellID(ByVal f As FactureBasket) As DataTable
            Return Register(f, 0, 6, 5, SellColumns)
        End Function
        Public Function FS_ConvertID(ByVal f As FactureBasket) As DataTable
            Return Register(f, 0, 6, 5, SellColumns)
        End Function
        Public Function FS_PostID(ByVal f As FactureBasket) As DataTable
            Return Register(f, 0, 5, 8, "FacNumber, AccountDetailID, FactureID, FacDate")
        End Function
        Public Function Reger_DiligentFactures(ByVal f As FactureBasket) As DataTable
            Return Register(f, 1, 5, 2, "FacNumber, AccountDetailID, FactureID, FacDate")
        End Function
        Public Function Reger_InsuranceFactures(ByVal f As FactureBasket) As DataTable
            Return Register(f, 1, 6, 2, "FacNumber, FactureID, FacDate")
        End Function
    End Module
End Namespace

Namespace RenreNo
    ''' <summary>The lists the invoice screens pick from, read from the database.</summary>
    Public Module InvoiceLists
        ''' <summary>Stores with their list digit (StoreID * 10); 0 is "any store".</summary>
        Public ReadOnly Property Stores As DataTable
            Get
                Return A.ExecuteQuery("SELECT CAST(0 AS int) AS StoreID, N'هر کدام' AS Name UNION ALL SELECT CAST(ID * 10 AS int), Name FROM Stores", True, True, True, 30UI, False, True)
            End Get
        End Property
        Public ReadOnly Property Units As DataTable
            Get
                Return A.ExecuteQuery("SELECT UnitID, Name FROM Units", True, True, True, 30UI, False, True)
            End Get
        End Property
        ''' <summary>The detail accounts (customers, suppliers...) with their list digit (ID * 10).</summary>
        Public ReadOnly Property DetailAccounts As DataTable
            Get
                Return A.ExecuteQuery("SELECT CAST(ID * 10 AS int) AS ID, Name, Type FROM DetailAccounts ORDER BY Name", True, True, True, 30UI, False, True)
            End Get
        End Property
        Public ReadOnly Property Consumers As DataTable
            Get
                Return A.ExecuteQuery("SELECT CAST(ID * 10 AS int) AS ConsumerCode, Name FROM DetailAccounts ORDER BY Name", True, True, True, 30UI, False, True)
            End Get
        End Property
        ''' <summary>The store this station works from (the first store).</summary>
        Public ReadOnly Property CurrentStoreID As Integer
            Get
                Dim t As DataTable = A.ExecuteQuery("SELECT MIN(ID) FROM Stores", True, True, True, 30UI, False, True)
                Return If(t Is Nothing OrElse t.Rows(0)(0) Is DBNull.Value, 0, CInt(t.Rows(0)(0)))
            End Get
        End Property
        ''' <summary>A detail account's party data (by its value with the list digit); empty for none.</summary>
        Public Function AccountParty(ByVal value As Object) As CompanyData.Party
            Dim party As New CompanyData.Party
            If value Is Nothing OrElse value Is DBNull.Value OrElse Not IsNumeric(value) Then Return party
            Dim t As DataTable = A.ExecuteQuery("SELECT * FROM DetailAccounts WHERE ID = @ID", True, True, True, 30UI, False, True, {New SqlParameter("@ID", CLng(value) \ 10)})
            If t Is Nothing OrElse t.Rows.Count = 0 Then Return party
            Dim r As DataRow = t.Rows(0)
            Dim text = Function(c As String) If(r(c) Is DBNull.Value, "", r(c).ToString)
            party.Name = text("Name") : party.City = text("City") : party.Address = text("Address") : party.ZipCode = text("PostalCode")
            party.EconomicCode = text("EconomicCode") : party.Phone = text("Phone") : party.Mobile = text("Mobile") : party.WebSite = text("Email")
            Return party
        End Function
    End Module

    Public Module InvoiceExtensions
        ''' <summary>Logs an exception, and shows it when asked (ex.Manage(True)).</summary>
        <Runtime.CompilerServices.Extension>
        Public Sub Manage(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub

        ''' <summary>Whether the signed-in user has this right (CurrentUser.HasPermission).</summary>
        <Runtime.CompilerServices.Extension>
        Public Function HasPermission(ByVal user As GB.UserInfo, ByVal right As String) As Boolean
            Return Rights.HasAccess(right)
        End Function
    End Module
End Namespace

Namespace A
    Partial Module MainModule
        ''' <summary>The goods, with their list digit (StuffID * 10), as the invoice's goods list shows them.</summary>
        Public ReadOnly Property StuffTable As DataTable
            Get
                Return A.ExecuteQuery("SELECT CAST(StuffID * 10 AS int) AS StuffID, Name, Name AS Topic, Topic2, Barcode, '' AS StoreIDs, Price, UnitID, Type, TypeID, UnitCost FROM Stuffs WHERE Active = 1", True, True, True, 30UI, False, True)
            End Get
        End Property
        ''' <summary>The goods groups; Type is the parent group (0 for a top group).</summary>
        Public ReadOnly Property StuffTypeTable As DataTable
            Get
                Return A.ExecuteQuery("SELECT ID, Name, Type FROM StuffTypes", True, True, True, 30UI, False, True)
            End Get
        End Property
    End Module

    Partial Module AppOptions
        ''' <summary>Whether the serials of an invoice's parts are checked against the stock.</summary>
        Public ReadOnly Property SerialControl As Boolean
            Get
                Return Global.RenreNo.IsSettingEnabled("SerialControl")
            End Get
        End Property
    End Module

    Partial Module DataAccess
        Public Class AccessInfo
            ''' <summary>Whether the consumer's own account (not the company's owner) issues the invoices.</summary>
            Public ReadOnly Property ConsumerAccount As Boolean
                Get
                    Return Global.RenreNo.Rights.HasAccess("ConsumerAccount")
                End Get
            End Property
        End Class
        Public ReadOnly GetAcc_Access As New AccessInfo
        Public Class MasterFacture
            ''' <summary>The payment order number offered for a postal invoice: none is kept.</summary>
            Public CON_ID As String = ""
        End Class
        Public ReadOnly Master_Facture As New MasterFacture
    End Module

    Partial Module Functions
        ''' <summary>The contracts and invoices whose columns meet a filter (FactureContracts).</summary>
        Public Function SelectByParameter(ByVal filter As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery("SELECT * FROM FactureContracts WHERE " & filter, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
    End Module
End Namespace

Namespace My
    Partial Friend NotInheritable Class MySettings
        ''' <summary>The note last added under the official print.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property PrintOfficialtext() As String
            Get
                Return CType(Me("PrintOfficialtext"), String)
            End Get
            Set(value As String)
                Me("PrintOfficialtext") = value
            End Set
        End Property
        ''' <summary>The invoice last opened from the accounting menu's list.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute()>
        Public Property SelectedFactureID() As Guid
            Get
                Return CType(Me("SelectedFactureID"), Guid)
            End Get
            Set(value As Guid)
                Me("SelectedFactureID") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My.Resources
    ' The invoice screens' texts, column names and query parts, and the official print's papers and
    ' logo, by their names in the program's resources (which this install doesn't ship).
    Partial Friend Module Resources
        Friend ReadOnly Property Alert() As String
            Get
                Return Text("Alert")
            End Get
        End Property
        Friend ReadOnly Property Bes_ID() As String
            Get
                Return Text("Bes_ID")
            End Get
        End Property
        Friend ReadOnly Property Bes_Ingredient_ID() As String
            Get
                Return Text("Bes_Ingredient_ID")
            End Get
        End Property
        Friend ReadOnly Property CaptionError() As String
            Get
                Return Text("CaptionError")
            End Get
        End Property
        Friend ReadOnly Property CommaSeparate() As String
            Get
                Return Text("CommaSeparate")
            End Get
        End Property
        Friend ReadOnly Property EndParantez() As String
            Get
                Return Text("EndParantez")
            End Get
        End Property
        Friend ReadOnly Property GetStuffName() As String
            Get
                Return Text("GetStuffName")
            End Get
        End Property
        Friend ReadOnly Property ID() As String
            Get
                Return Text("ID")
            End Get
        End Property
        Friend ReadOnly Property LoadStuffsSn_Error() As String
            Get
                Return Text("LoadStuffsSn_Error")
            End Get
        End Property
        Friend ReadOnly Property MainStuffID_NotNullToRelaod() As String
            Get
                Return Text("MainStuffID_NotNullToRelaod")
            End Get
        End Property
        Friend ReadOnly Property MainStuffID_Not_Null() As String
            Get
                Return Text("MainStuffID_Not_Null")
            End Get
        End Property
        Friend ReadOnly Property Number() As String
            Get
                Return Text("Number")
            End Get
        End Property
        Friend ReadOnly Property OrOrderNotZero() As String
            Get
                Return Text("OrOrderNotZero")
            End Get
        End Property
        Friend ReadOnly Property OrderByasc() As String
            Get
                Return Text("OrderByasc")
            End Get
        End Property
        Friend ReadOnly Property QueueNumber() As String
            Get
                Return Text("QueueNumber")
            End Get
        End Property
        Friend ReadOnly Property StoreID() As String
            Get
                Return Text("StoreID")
            End Get
        End Property
        Friend ReadOnly Property StuffID() As String
            Get
                Return Text("StuffID")
            End Get
        End Property
        Friend ReadOnly Property StuffName() As String
            Get
                Return Text("StuffName")
            End Get
        End Property
        Friend ReadOnly Property Utf8Check() As String
            Get
                Return Text("Utf8Check")
            End Get
        End Property
        Friend ReadOnly Property ValtetecToTakeSn() As String
            Get
                Return Text("ValtetecToTakeSn")
            End Get
        End Property
        Friend ReadOnly Property ValtetecToTakeSn2() As String
            Get
                Return Text("ValtetecToTakeSn2")
            End Get
        End Property
        Friend ReadOnly Property ValtetecToTakeSn_From_Recieve() As String
            Get
                Return Text("ValtetecToTakeSn_From_Recieve")
            End Get
        End Property
        Friend ReadOnly Property ValtetecToTakeSn_From_Recieve2() As String
            Get
                Return Text("ValtetecToTakeSn_From_Recieve2")
            End Get
        End Property
        Friend ReadOnly Property Facile_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Facile_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Facture_paper() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Facture_paper", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Facture_paper_offical() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Facture_paper_offical", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
