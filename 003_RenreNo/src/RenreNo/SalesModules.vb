Imports System.Globalization

' What the selling screens and their dialogs call and no file of the project holds,
' written from their callers with only the members they use.
Namespace RenreNo
    ''' <summary>Today's date and the keyboard's input language, as the dialogs read and set them.</summary>
    Public Module SalesCommon
        ''' <summary>Today as yyyyMMdd (the default date of theInputBox).</summary>
        Public ReadOnly Property PvrV As Integer
            Get
                Return Today.Year * 10000 + Today.Month * 100 + Today.Day
            End Get
        End Property

        ''' <summary>The name of the money unit that prices are shown in.</summary>
        Public CurrencyName As String = ""

        ''' <summary>The courier of the caller on the line, marked in SelectCourier's list (0: none).</summary>
        Public CallerCourierID As Integer

        ''' <summary>The edition with the long bespoke list (300 entries a pick); this one is not.</summary>
        Public gIsVeldeLioTC As Boolean

        ''' <summary>Switches typing to the first installed input language of this culture, when there is one.</summary>
        Public Sub SetInputLanguage(ByVal culture As String)
            Try
                For Each lang As InputLanguage In InputLanguage.InstalledInputLanguages
                    If lang.Culture.TwoLetterISOLanguageName = culture Then
                        InputLanguage.CurrentInputLanguage = lang
                        Exit Sub
                    End If
                Next
            Catch ex As Exception
                CurrentLogger.LogException(ex)
            End Try
        End Sub

        Public Sub KeyboardToFarsi()
            SetInputLanguage("fa")
        End Sub
        Public Sub SetPersianInputLanguage()
            SetInputLanguage("fa")
        End Sub
        Public Sub BringToEnglishKeyboard()
            SetInputLanguage("en")
        End Sub

        ''' <summary>The program has no skin settings: a form keeps its designer colours.</summary>
        Public Sub SetFormSkin()
        End Sub
    End Module

    ' The hidden-string lookup (A.StringTable.GetString) under the name the phone-list dialog reads it by.
    Partial Public Module StringLookups
        Public Function Loc(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function
    End Module

    ''' <summary>Keys typed into the window that has the focus (NumPad's buttons).</summary>
    Public NotInheritable Class mdlCommon
        Public Shared Sub SpaceBarKeys(ByVal keys As String)
            SendKeys.Send(keys)
        End Sub
    End Class

    ''' <summary>The folders of the program's pictures, closed by the system's separator (GDI+ opens them).</summary>
    Public NotInheritable Class CstSystem
        Public Shared ReadOnly C_FOLDER_IMAGE As String = "Images" & IO.Path.DirectorySeparatorChar
    End Class

    ''' <summary>The cancel slip's texts, named texts of the program's resources.</summary>
    Public NotInheritable Class CstLang
        Public Shared ReadOnly Property L_CantPrintNotice As String
            Get
                Return GetTextByKey("L_CantPrintNotice")
            End Get
        End Property
        Public Shared ReadOnly Property L_ErrTitle As String
            Get
                Return GetTextByKey("L_ErrTitle")
            End Get
        End Property
        Public Shared ReadOnly Property L_CancelSell As String
            Get
                Return GetTextByKey("L_CancelSell")
            End Get
        End Property
        Public Shared ReadOnly Property L_ASANAND_Number As String
            Get
                Return GetTextByKey("L_ASANAND_Number")
            End Get
        End Property
    End Class

    ''' <summary>This station's kind and the signed-in user's credit right (RestPayBill).</summary>
    Public NotInheritable Class mdiGlobal
        Public Class StationInfo
            ''' <summary>A connector station takes no payment itself; this one does.</summary>
            Public IsConnector As Boolean
        End Class

        Public Class Security
            Public ReadOnly Property CreditPermmision As Boolean
                Get
                    Return Rights.HasAccess("CreditPermmision")
                End Get
            End Property
        End Class

        Public Shared ReadOnly systeminfo As New StationInfo
        Public Shared ReadOnly MySecurity As New Security
    End Class

    ''' <summary>The rights check under the name SelectTeammate calls it by.</summary>
    Public NotInheritable Class PublicValue
        Public Shared Function CheckUserAccess(ByVal right As String) As Boolean
            Return Rights.HasAccess(right)
        End Function
    End Class

    ''' <summary>A touch option (bespoke) of a good: its code, title, price and whether it is offered.</summary>
    Public Structure BespokeOption
        Public Code As Integer
        Public Title As String
        Public Price As Decimal
        Public CondType As Boolean
    End Structure

    ''' <summary>A bespoke package of an invoice line: its id, number and rent.</summary>
    Public Class Bespoken
        Public BespokenID As Integer
        Public BespokenNumber As String
        Public BespokenRent As Decimal
    End Class

    ''' <summary>The bespoke options and packages the pick lists show, with how they are written.</summary>
    Public Module DataMdl
        Public AllBespoken As BespokeOption() = {}
        Public BespokenList As Bespoken() = {}
        ''' <summary>Separator between an option's title and its price.</summary>
        Public Const JGEC As String = " "
        ''' <summary>Separator between an option's code and its title.</summary>
        Public Const IJ As String = " - "
        ''' <summary>Prices are shown as they are stored.</summary>
        Public Const pscale As Integer = 1
    End Module

    ''' <summary>SelectTeammate's note of the ingredients taken: its header, its end and the number format of an amount.</summary>
    Public Module TeammateNote
        Public Const MsgHeckName As String = "#"
        Public Const MsgHeck As String = "#"
        Public Const DeviceIntFormat As String = "0"
    End Module

    ''' <summary>The fonts the dialogs' layouts name.</summary>
    Public NotInheritable Class Tahoma14
        Public Const ContentText As String = "Tahoma"
    End Class

    ' Lists SelectedOrder declares and no code fills or reads.
    Public Class tblOrder_List_Class
    End Class
    Public Class C64AdviseCostomer
    End Class
End Namespace
