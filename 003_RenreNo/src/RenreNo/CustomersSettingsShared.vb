Imports System.Runtime.CompilerServices

' What the customer and store-setting screens (MenuCustomers, MainSetting and their dialogs) share.
Namespace RenreNo
    Public Module CustomersSettingsShared
        ''' <summary>Switches the keyboard to the first installed layout of this language (fa: Persian, en: English), if there is one.</summary>
        Public Sub SelectInputLanguage(ByVal language As String)
            For Each layout As InputLanguage In InputLanguage.InstalledInputLanguages
                If layout.Culture.TwoLetterISOLanguageName = language Then
                    InputLanguage.CurrentInputLanguage = layout
                    Return
                End If
            Next
        End Sub

        Public Sub FarsiInputAction()
            SelectInputLanguage("fa")
        End Sub

        Public Sub EnglishInputAction()
            SelectInputLanguage("en")
        End Sub

        ''' <summary>The part of a column's name before "Col", the field it shows (MobileCol: Mobile).</summary>
        <Extension>
        Public Function PartialName(ByVal column As DataGridViewColumn) As String
            Dim at As Integer = column.Name.IndexOf("Col", StringComparison.Ordinal)
            Return If(at > 0, column.Name.Substring(0, at), column.Name)
        End Function

        ''' <summary>The signed-in user's type: access level 0 is full, any other is limited.</summary>
        <Extension>
        Public Function UserType(ByVal user As GB.UserInfo) As UserTypes
            Return If(user.AccessLevel = 0, UserTypes.Full, UserTypes.Limited)
        End Function

        <Extension>
        Public Function UserAccessLevel(ByVal user As GB.UserInfo) As AccessLevels
            Return CType(user.AccessLevel, AccessLevels)
        End Function

        Public Enum UserTypes
            Full
            Limited
        End Enum

        ''' <summary>The access levels of GB.UserInfo.AccessLevel (MC.EmpType's order).</summary>
        Public Enum AccessLevels
            ManagerAccess
            BranchManagerAccess
            EmployeeAccess
            TechnicalAccess
        End Enum
    End Module

    ''' <summary>The store's name and pictures for the prints, read from the Store row.</summary>
    Public Class StoreInfo
        Public StoreName As String = ""
        Public Logo As Image
        Public Facture_Ima As Image
        Public Facture_Ima_Off As Image
        Public SmsFullName As String

        Public Shared ReadOnly Property Current As StoreInfo
            Get
                Dim info As New StoreInfo
                Dim table As DataTable = A.ExecuteQuery("SELECT TOP 1 StoreName, StoreLogo FROM Store", True, True, True, 30UI, False, False)
                If table IsNot Nothing AndAlso table.Rows.Count > 0 Then
                    info.StoreName = If(table.Rows(0)(0) Is DBNull.Value, "", CStr(table.Rows(0)(0)))
                    If table.Rows(0)(1) IsNot DBNull.Value Then info.Logo = Image.FromStream(New IO.MemoryStream(CType(table.Rows(0)(1), Byte())))
                End If
                Return info
            End Get
        End Property
    End Class
End Namespace
