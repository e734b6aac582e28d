Imports System.Data.SqlClient

Namespace RenreNo
    ' The members of AddCustomer that its parts call and the first commit leaves out.
    Partial Public Class AddCustomer

        Private currentFormName As String
        Private privateFNForChangeLegal As String
        Private FLoaded As Boolean
        ''' <summary>The user's permission in the call centre (none outside it).</summary>
        Private User_Permission As String = ""

        Private Const Seperator5 As String = " "
        Private Const Seperator4 As String = ","
        Private Shared ReadOnly Property MyMsgBoxStyle As MsgBoxStyle
            Get
                Return A.ErrorStyle
            End Get
        End Property
        Private Shared ReadOnly Property MyMsgTitle As String
            Get
                Return A.ErrorTitle
            End Get
        End Property

        ''' <summary>The store's name, shown in the form's heading.</summary>
        Private Shared ReadOnly Property FirmName As String
            Get
                Return StoreInfo.Current.StoreName
            End Get
        End Property

        ''' <summary>The grid of the customer's other numbers has one column.</summary>
        Private ReadOnly Property Column1 As DataGridViewColumn
            Get
                Return TelNumberCol
            End Get
        End Property

        ' The columns of the customer row AddNewCustomer returns.
        Private Const CC_CustomerCode As String = "CustomerCode"
        Private Const CC_FullName As String = "FullName"
        Private Const CC_LastOrderDate As String = "LastOrderDate"
        Private Const CC_State As String = "State"
        Private Const CC_FinancialTrackingStatus As String = "FinancialTrackingStatus"
        Private Const CC_TotalDebitPrice As String = "TotalDebitPrice"
        Private Const CC_TotalDebitDate As String = "TotalDebitDate"
        Private Shared ReadOnly CCTAG As New DataGridViewTextBoxColumn With {.Name = "NotSendReason"}

        ''' <summary>The customer records as this form reads and writes them.</summary>
        Private Class DB
            Public Shared ReadOnly Property ErrorMessage As String
                Get
                    Return A.DataAccess.ErrorMessage
                End Get
            End Property
            Public Shared ReadOnly Property ErrorTitle As String
                Get
                    Return A.DataAccess.ErrorTitle
                End Get
            End Property
            Public Shared ReadOnly Property ErrorStyle As MsgBoxStyle
                Get
                    Return A.DataAccess.ErrorStyle
                End Get
            End Property

            ''' <summary>How the caller-ID window shows a caller's customer: by hand unless the device is set up.</summary>
            Public Enum CallerModes
                Manual
                Automatic
            End Enum

            Public Class CallerSettings
                Public ModSound As Boolean
                Public CallerMode As CallerModes = CallerModes.Manual
            End Class

            Public Shared ReadOnly AppSetting As New CallerSettings

            ''' <summary>The customers that match a condition on the Customer table's columns.</summary>
            Public Shared Function GetCustomers(ByVal condition As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return ExecuteQuery("SELECT * FROM Customer WHERE " & condition, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function

            ''' <summary>
            ''' Adds a customer and returns its row (Nothing on a failure, with ErrorMessage set). A code
            ''' of -1 lets the database number the customer; any other code is the new customer's.
            ''' </summary>
            Public Shared Function AddNewCustomer(ByVal fullName As String, ByVal phone As String, ByVal mobile As String, ByVal address As String, ByVal elseTels As String, ByVal melliCode As String, ByVal description As String, ByVal favoriteFood As String, ByVal characterType As String, ByVal culturalBrigade As String, ByVal economicBrigade As String, ByVal discountPercent As Object, ByVal courierCost As Object, ByVal sex As Boolean, ByVal isLegal As Boolean, ByVal psp As Boolean, ByVal married As Boolean, ByVal infant As Boolean, ByVal child As Boolean, ByVal birthDate As Object, ByVal marriageDate As Object, ByVal companyId As Object, ByVal neighbourhoodId As Object, ByVal customerCode As Integer, ByVal age As Short, ByVal postalCode As String, ByVal insuranceCode As Object, ByVal startWorkDate As Integer, ByVal startInsuranceDate As Integer, ByVal fatherName As String, ByVal birthCertificateNo As Object, ByVal birthCertificateSerial As Object, ByVal birthCertificateIssuePlace As String, ByVal customerType As Integer, ByVal email As String, ByVal provinceId As Object) As DataTable
                Dim columns As String() = {"FullName", "Phone", "Mobile", "Address", "ElseTels", "MelliCode", "Description", "FavoriteFood", "CharacterType", "CulturalBrigade", "EconomicBrigade", "DiscountPercent", "CourierCost", "Sex", "IsLegal", "PSP", "Married", "Infant", "Child", "BirthDate", "MarriageDate", "CompanyID", "NeighbourhoodID", "Age", "PostalCode", "InsuranceCode", "StartWorkDate", "StartInsuranceDate", "FatherName", "BirthCertificateNo", "BirthCertificateSerial", "BirthCertificateIssuePlace", "CustomerType", "Email", "ProvinceID", "RegistrationDate"}
                Dim values As Object() = {fullName, phone, mobile, address, elseTels, melliCode, description, favoriteFood, characterType, culturalBrigade, economicBrigade, discountPercent, courierCost, sex, isLegal, psp, married, infant, child, birthDate, marriageDate, companyId, neighbourhoodId, age, postalCode, insuranceCode, startWorkDate, startInsuranceDate, fatherName, birthCertificateNo, birthCertificateSerial, birthCertificateIssuePlace, customerType, email, provinceId, A.TodayDate}
                If customerCode > -1 Then
                    columns = columns.Concat({"CustomerCode"}).ToArray()
                    values = values.Concat({CObj(customerCode)}).ToArray()
                End If
                Dim parameters As SqlParameter() = columns.Select(Function(c, i) New SqlParameter("@" & c, If(values(i), DBNull.Value))).ToArray()
                Dim key As String = If(customerCode > -1, "@CustomerCode", "SCOPE_IDENTITY()")
                Return ExecuteQuery("INSERT INTO Customer (" & String.Join(", ", columns) & ") VALUES (" & String.Join(", ", columns.Select(Function(c) "@" & c)) & "); " &
                                    "SELECT * FROM Customer WHERE CustomerCode = " & key, True, True, True, 30UI, False, True, parameters)
            End Function
        End Class

        ''' <summary>The customer card of the call in progress (the call centre's).</summary>
        Private Class CustomerCard
            Public Name As String
            Public _CustomerCard As Integer
            Public LastOrderDate As Object
            Public State As Object
            Public FinancialTrackingStatus As Object
            Public FinancialDebitPrice As Object
            Public FinancialDebitDate As Object
            Public NotSendReason As String
        End Class
        Private Shared ReadOnly CurrentCustomerCard As New CustomerCard

        ''' <summary>
        ''' The call centre's screen, which this program does not have: its buttons' names are the
        ''' permissions a call-centre user may hold, and none is held here.
        ''' </summary>
        Private Class CallCenterMain
            Public Shared ReadOnly ValtetecSave As New Button With {.Name = "ValtetecSave"}
            Public Shared ReadOnly SalesMan As New Button With {.Name = "SalesMan"}
            Public Shared ReadOnly CallCenter As New Button With {.Name = "CallCenter"}
            Public Class CallCenterPage
                Public Shared ReadOnly CustomerInfoText As New Label
            End Class
        End Class

        ''' <summary>The customers under the names the searches use (Customers.Code, [Name], [ZipCode]).</summary>
        Private Class AddCustomersRecCls
            Public Shared Function FindCustomers(ByVal whereText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return ExecuteQuery("SELECT * FROM (SELECT *, CustomerCode AS Code, FullName AS Name, PostalCode AS ZipCode FROM Customer) AS Customers " & whereText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
        End Class

        ''' <summary>The customer picker of the order screen.</summary>
        Private ReadOnly Property SearchCustomer As SelectCustomer
            Get
                Return My.Forms.SelectCustomer
            End Get
        End Property

        ''' <summary>Fills this form from a customer's row (GeneralMethods.FillCustomerForm).</summary>
        Private Sub LoadCustomer(ByVal customerRow As DataRow, Optional ByVal newTel As String = "")
            FillCustomerForm(customerRow, newTel)
        End Sub

        ''' <summary>Entering a number remembers the name typed so far, so the name list opens on a new name.</summary>
        Private Sub LoadLastCustomer()
            LastPartialName = FullNameTxt.Text
            FirstFullName = True
        End Sub

        ''' <summary>A number typed in full is looked up among the other customers.</summary>
        Private Sub CheckPhoneNumbers()
            SearchCustomers(PhoneTxt, Nothing)
        End Sub

        ''' <summary>A new customer starts with no dates chosen; an edited one keeps those FillCustomerForm chose.</summary>
        Private Sub SetDataCombo()
            If CustomerCodeTxt.Text <> "" Then Return
            For Each box As ComboBox In {CBBirthdateMonth, CBBirthdateDay, CBMarriedDateMonth, CBMarriedDateDay, CB_I_Insurance_Year, CB_I_Insurance_Month, CB_I_Insurance_Day, CB_I_Word_Year, CB_I_Word_Month, CB_I_Word_Day}
                box.SelectedIndex = -1
            Next
        End Sub

        ''' <summary>Clears the form for the next customer.</summary>
        Private Sub ResetAll()
            CustomerCodeTxt.Text = ""
            Initialize()
        End Sub

        Private Shared Sub ThrowException(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub

        ''' <summary>The text boxes of words switch the keyboard to Persian.</summary>
        Private Sub WordTxt_GotFocus(sender As Object, e As EventArgs) Handles AddressTxt.GotFocus, CharacterTypeTxt.GotFocus, CulturalBrigadeTxt.GotFocus, DescriptionTxt.GotFocus, EconomicBrigadeTxt.GotFocus, FatherNameTxt.GotFocus, FavoriteFoodTxt.GotFocus, FullNameTxt.GotFocus, Txt_BirthCertificateIssuePlace.GotFocus
            FarsiInputAction()
        End Sub
    End Class

    ''' <summary>The caller's number of the last incoming call (the caller-ID device's, when one is activated).</summary>
    Public Module CallerInfo
        Public PhoneNumber As String = ""
    End Module
End Namespace

Namespace My
    Partial Friend Module MyProject
        Partial Friend Class MyForms
            ''' <summary>The incoming call's window: Main, which receives the caller-ID device's data.</summary>
            Public ReadOnly Property CallerForm As Global.RenreNo.Main
                Get
                    Return Main
                End Get
            End Property
        End Class
    End Module
End Namespace
