' The texts of the selling screens under the names each file reads them by: the program's language
' table by number (A.Str_Language_Txt), its hidden strings by offset (A.StringTable.GetString, no
' resource ships: a job that reads one stops there) and its named texts (the program's resources,
' whose name is hidden too).
Namespace RenreNo
    ''' <summary>The texts of the language table, by number, as an indexed list.</summary>
    Public Class LanguageTexts
        Default Public ReadOnly Property Item(ByVal index As Integer) As String
            Get
                Return A.Str_Language_Txt(index)
            End Get
        End Property

        Public Function Texts(ByVal index As Integer) As String
            Return A.Str_Language_Txt(index)
        End Function

        Public Function Titles(ByVal index As Integer) As String
            Return A.Str_Language_Txt(index)
        End Function

        Public Function Items(ByVal index As Integer) As String
            Return A.Str_Language_Txt(index)
        End Function
    End Class

    ''' <summary>The language table and the hidden strings as Language.Texts/Messages/GetTxt.</summary>
    Public NotInheritable Class Language
        Public Shared Function Texts(ByVal index As Integer) As String
            Return A.Str_Language_Txt(index)
        End Function
        Public Shared Function Messages(ByVal index As Integer) As String
            Return A.Str_Language_Txt(index)
        End Function
        Public Shared Function GetTxt(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function
    End Class

    Public NotInheritable Class LangTexts
        Public Shared Function Texts(ByVal index As Integer) As String
            Return A.Str_Language_Txt(index)
        End Function
    End Class

    ''' <summary>The named texts of the program's resources.</summary>
    Public NotInheritable Class Langguage
        Public Shared ReadOnly Property RecourceManager As Resources.ResourceManager
            Get
                Return My.Resources.ResourceManager
            End Get
        End Property
        Public Shared ReadOnly Property MyCul As Globalization.CultureInfo
            Get
                Return My.Resources.Culture
            End Get
        End Property
    End Class

    Public NotInheritable Class Translate
        Public Shared Function Text(ByVal key As String) As String
            Return GetTextByKey(key)
        End Function
    End Class

    Public NotInheritable Class Wording
        Public Enum Msg
            COUSTOMERCODE
            C06
        End Enum
        ''' <summary>The resource set of the caller-ID line's texts.</summary>
        Public Const CheckInText As String = "CheckInText"

        Public NotInheritable Class ResourceUtil
            Public Shared Function Translate(ByVal resourceSet As String, ByVal message As Msg) As String
                Return GetTextByKey(resourceSet & "_" & message.ToString())
            End Function
        End Class
    End Class

    Public NotInheritable Class MultiLanguage
        Public NotInheritable Class Language
            Public Shared ReadOnly Property CashErrNothing As String
                Get
                    Return GetTextByKey("CashErrNothing")
                End Get
            End Property
            Public Shared ReadOnly Property CashErrTumar As String
                Get
                    Return GetTextByKey("CashErrTumar")
                End Get
            End Property
            Public Shared ReadOnly Property InfoCheckText As String
                Get
                    Return GetTextByKey("InfoCheckText")
                End Get
            End Property
            Public Shared ReadOnly Property InfoFrame As String
                Get
                    Return GetTextByKey("InfoFrame")
                End Get
            End Property
            Public Shared ReadOnly Property OtherErrTumar As String
                Get
                    Return GetTextByKey("OtherErrTumar")
                End Get
            End Property
        End Class
    End Class

    Public Module SalesTexts
        ' The keys of SetPayBill's named texts.
        Public Const TrAddSaleBtnAddCourierHdr As String = "TrAddSaleBtnAddCourierHdr"
        Public Const TrAgainOrder As String = "TrAgainOrder"
        Public Const TrGetAllItemsListClmItemId As String = "TrGetAllItemsListClmItemId"
        Public Const TrSetPayBillBntBuyWithCustomerCredit As String = "TrSetPayBillBntBuyWithCustomerCredit"
        Public Const TrSetPayBillLblCustomerCredit As String = "TrSetPayBillLblCustomerCredit"
        Public Const TrSetPayBillMsgBoxDoYouOrderAgain As String = "TrSetPayBillMsgBoxDoYouOrderAgain"
        Public Const TrTransactionIdText As String = "TrTransactionIdText"

        ''' <summary>The language table as Messages(n) and Messages.Titles(n).</summary>
        Public ReadOnly Messages As New LanguageTexts

        ' The language table by number under the names the screens read it by.
        Public Function VALTETECLoc(ByVal index As Integer) As String
            Return A.Str_Language_Txt(index)
        End Function
        Public Function LangString(ByVal index As Integer) As String
            Return A.Str_Language_Txt(index)
        End Function
        Public Function LangMsg(ByVal index As Integer) As String
            Return A.Str_Language_Txt(index)
        End Function
        Public Function MainLanguage(ByVal index As Integer) As String
            Return A.Str_Language_Txt(index)
        End Function
        Public Function MessageTexts(ByVal index As Integer) As String
            Return A.Str_Language_Txt(index)
        End Function
        Public Function CultureText(ByVal index As Integer) As String
            Return A.Str_Language_Txt(index)
        End Function
        Public Function Info(ByVal index As Integer) As String
            Return A.Str_Language_Txt(index)
        End Function
        Public Function gc_strMsgMessage(ByVal index As Integer) As String
            Return A.Str_Language_Txt(index)
        End Function
    End Module

    ' The hidden-string lookup (A.StringTable.GetString) under the names the selling screens read it by.
    Partial Public Module StringLookups
        Public Function trvl(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function
        Public Function lngstr(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function
        Public Function NS(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function
        Public Function Anui(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function
    End Module
End Namespace

Namespace A
    ' The hidden-string lookup as StringPool.Value and StringTable.Get.
    Partial Public Module StringPool
        Public Function Value(ByVal index As Integer) As String
            Return StringTable.GetString(index)
        End Function
    End Module

    Partial Friend Class StringTable
        Friend Shared Function [Get](ByVal index As Integer) As String
            Return GetString(index)
        End Function
    End Class
End Namespace
