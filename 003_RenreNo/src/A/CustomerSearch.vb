' The customer and voucher-code searches of MenuCustomers (MenuCustomers.Searches.vb) call these under A:
' the SQL pieces of each search (Cns), the store's number and today's date.
Namespace A
    ''' <summary>
    ''' The pieces the customer and voucher-code searches are built from, in the order MenuCustomers.Searches.vb
    ''' joins them: CustomerSerialCMD, an optional TOP, And13 and the text filter And2 ... And9 give
    ''' SELECT * FROM Customer WHERE 1 = 1 AND (FullName LIKE ... OR CustomerID LIKE ... ...).
    ''' </summary>
    Public Class Cns
        ''' <summary>The prefix of customer codes, and the courier prefix a code may be typed with instead.</summary>
        Public Const Code As String = "CS"
        Public Const Courier As String = "H"
        Public Const And1 As String = " AND CompanyID = "
        Public Const And2 As String = " AND (FullName LIKE N'%"
        Public Const And3 As String = "%' OR CustomerID LIKE N'%"
        Public Const And4 As String = "%' OR Phone LIKE N'%"
        Public Const And5 As String = "%' OR Mobile LIKE N'%"
        Public Const And6 As String = "%' OR Address LIKE N'%"
        Public Const And7 As String = "%' OR ElseTels LIKE N'%"
        Public Const And8 As String = "%' OR MelliCode LIKE N'%"
        Public Const And9 As String = "%')"
        Public Const And10 As String = " AND RegistrationDate BETWEEN "
        Public Const And11 As String = "* FROM Customer WHERE StartWorkDate / 100 <= "
        Public Const And12 As String = ""
        Public Const And13 As String = "* FROM Customer WHERE 1 = 1"
        Public Const And19 As String = " AND "
        Public Const And20 As String = " AND CustomerType = "
        ''' <summary>The voucher codes of a store and company whose code, or customer's code, has the typed text.</summary>
        Public Const SelectBoneCode As String = "SELECT * FROM BoneCode WHERE StoreID = "
        Public Const UsedBoneSerialCMD As String = "SELECT * FROM BoneCode WHERE Used = 1 AND StoreID = "
        Public Const UsedBoneGroupSerialCMD As String = "SELECT SUM(BuyPrice) FROM BoneCode WHERE 1 = 1"
        Public Const [And] As String = " AND CompanyID = "
        Public Const AndL As String = " AND (BoneCode LIKE N'%"
        Public Const CF13 As String = Courier
        Public Const CD As String = Code
        Public Const And16 As String = "%' OR "
        Public Const AFPNKBCode As String = ")"
        ''' <summary>The total's format and the mark of the report's month columns.</summary>
        Public Const FF As String = "#,##0"
        Public Const Cds As String = " - "
    End Class

    Public Module CustomerSearch
        ''' <summary>The number of this store (the first), which the reports filter and divide by.</summary>
        Public ReadOnly CompanyId As Integer = 1

        ''' <summary>Today as yyyyMMdd in the Persian calendar.</summary>
        Public ReadOnly Property TodayDate As Integer
            Get
                Dim pc As New Globalization.PersianCalendar
                Return pc.GetYear(Now) * 10000 + pc.GetMonth(Now) * 100 + pc.GetDayOfMonth(Now)
            End Get
        End Property

        ''' <summary>Writes the failure to the program's log and shows it.</summary>
        Public Sub ErrorToLogAndUser(ByVal ex As Exception, ByVal showMessage As Boolean)
            LogError(ex, showMessage)
        End Sub
    End Module
End Namespace
