Imports System.Data.SqlClient
Imports System.IO

' The global modules that the start (Main, Login, ChangePass, FirstPage) calls. Each holds the
' program's state or does its work once; the files call some of them under other names, and those
' callers point here.
Namespace RenreNo

    ''' <summary>Writes a failure to the program's error log and, when asked, shows it.</summary>
    Public Module CurrentLogger
        Public ReadOnly Property LogPath As String
            Get
                Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Errors.log")
            End Get
        End Property

        Public Sub LogException(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            Try
                File.AppendAllText(LogPath, Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & ex.Source & vbTab & ex.ToString().Replace(vbCrLf, " ").Replace(vbLf, " ") & Environment.NewLine)
            Catch
            End Try
            If showMessage Then MsgBox(ex.Message, MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, ex.Source)
        End Sub
    End Module

    ''' <summary>The program's general state: caption, enums of language and employee type.</summary>
    Public Module MC
        Public Enum Language
            Fa
            En
            Ar
            Tu
            Kr
        End Enum

        Public Enum EmpType
            GeneralManager
            BranchManger
            BranchEmp
            TechnicalBranchEmp
        End Enum

        Public AppCaption As String
        ''' <summary>Kind of transaction the signed-in role works with (1, 10, 1000 or 10000).</summary>
        Public ThransType As Integer

        ''' <summary>Fills the cashier grid of another Main; this one has none.</summary>
        Public Sub ShowDatainCashierDataGrid()
        End Sub
    End Module

    ''' <summary>Settings of this station: language and direction, sale id, store, caller-ID device.</summary>
    Public Module Sys
        Public RTL As Boolean
        Private _lang As MC.Language

        ''' <summary>The program's language: setting it loads that language's texts.</summary>
        Public Property Lang As MC.Language
            Get
                Return _lang
            End Get
            Set(value As MC.Language)
                _lang = value
                A.Load_Language(value)
            End Set
        End Property
        Public MsSaleId As Integer
        Public PrivilegeMsSeL As Object
        Public Get_Store As String
        Public ActiveCLient As Boolean
        Public PortSerial As String

        ''' <summary>The signed-in user's type is the access level read at login.</summary>
        Public ReadOnly Property User_Type As MC.EmpType
            Get
                Return CType(GB.CurrentUser.AccessLevel, MC.EmpType)
            End Get
        End Property
    End Module

    ''' <summary>The screen size when the program started, to be put back on exit.</summary>
    Public Module ScreenResolution
        Public ReadOnly SavedWidth As Integer = Screen.PrimaryScreen.Bounds.Width
        Public ReadOnly SavedHeight As Integer = Screen.PrimaryScreen.Bounds.Height

        ''' <summary>Display modes can't be changed on this machine: the screen stays as it is.</summary>
        Public Function ChangeResolution(ByVal width As Integer, ByVal height As Integer) As Boolean
            Return Screen.PrimaryScreen.Bounds.Width = width AndAlso Screen.PrimaryScreen.Bounds.Height = height
        End Function
    End Module

    Public Module Fun
        ''' <summary>The database server's date, or Nothing when it can't be read.</summary>
        Public Function ServiceDate() As Object
            Dim table As DataTable = A.ExecuteQuery("SELECT GETDATE()", True, True, True, 30UI, False, False)
            If table Is Nothing OrElse table.Rows.Count = 0 Then Return Nothing
            Return table.Rows(0)(0)
        End Function
    End Module

    ''' <summary>
    ''' The licence code. No part of the program keeps one on a new install, so it is empty and the
    ''' check after login ends the program.
    ''' </summary>
    Public Module Flag
        Public ValtetecCode As String = ""
    End Module

    Public Module VALTETEC_MVC
        Public _IsDevelopmentComputer As Boolean
        Public FullName_State_Setaba As Boolean

        ''' <summary>True only when the kept licence code is this code.</summary>
        Public Function IsValtetecCode(ByVal code As String) As Boolean
            Return Flag.ValtetecCode <> "" AndAlso Flag.ValtetecCode = code
        End Function

        ''' <summary>Makes the shared folder and the work folder the program uses.</summary>
        Public Sub Used_Shared_Folder(ByVal sharedFolder As String, ByVal workFolder As String)
            Directory.CreateDirectory(sharedFolder)
            Directory.CreateDirectory(workFolder)
        End Sub
    End Module

    ''' <summary>The program's texts by number (A.Mod_Language's table).</summary>
    Public Module SetValuLang
        Public Function DisplayContentSet(ByVal index As Integer) As String
            Return A.Str_Language_Txt(index)
        End Function
    End Module

    ''' <summary>The signed-in user and the rights that come with it.</summary>
    Public Module GB
        Public Structure UserInfo
            ''' <summary>The access text: a list of rights separated by commas.</summary>
            Public UserP As String
            ''' <summary>0 is full access.</summary>
            Public AccessLevel As Integer
            Public UserName As String
            Public SuperLogin As String
            Public SelectedRoll As Integer
            Public PersonalID As Integer
        End Structure

        Public CurrentUser As UserInfo
        Public LoginOK As Boolean
        Public IsAndroid As Boolean

        Public ReadOnly Property ScreenWidth As Integer
            Get
                Return Screen.PrimaryScreen.Bounds.Width
            End Get
        End Property

        Public ReadOnly Property ScreenHight As Integer
            Get
                Return Screen.PrimaryScreen.Bounds.Height
            End Get
        End Property

        ''' <summary>
        ''' Whether the signed-in user has this right: access level 0 has every right, any other
        ''' level the rights its access text lists. Nobody signed in has none.
        ''' </summary>
        Public Function AL(ByVal right As String) As Boolean
            If String.IsNullOrEmpty(CurrentUser.UserP) OrElse String.IsNullOrEmpty(CurrentUser.UserName) Then Return False
            If CurrentUser.AccessLevel = 0 Then Return True
            Return Array.IndexOf(CurrentUser.UserP.Split(","c).Select(Function(s) s.Trim()).ToArray(), right) >= 0
        End Function

        ''' <summary>Clears the sign-in: nobody is logged in until the login succeeds again.</summary>
        Public Sub ACLC2()
            LoginOK = False
        End Sub
    End Module

    ''' <summary>Whether the signed-in user may use this part of the program.</summary>
    Public Module Rights
        Public Function HasAccess(ByVal part As String) As Boolean
            Return GB.LoginOK AndAlso GB.AL(part)
        End Function
    End Module

    ''' <summary>The login's state and its user check.</summary>
    Public Module NM
        Public IsLoginWinForm As Boolean
        ''' <summary>The users of the program, read after a login.</summary>
        Public Users As DataTable
        ''' <summary>
        ''' The master key. None is kept on this install: a new random one each run, so no typed
        ''' password is it.
        ''' </summary>
        Public ReadOnly Des As String = Guid.NewGuid().ToString("N")

        ''' <summary>The user of this role with this password (no rows when there is none).</summary>
        Public Function GetUser(ByVal password As String, ByVal roleId As Integer) As DataTable
            Return A.ExecuteQuery("SELECT * FROM Users WHERE PassWord = @PassWord AND RollID = @RollID", True, True, True, 30UI, False, True,
                                  {New SqlParameter("@PassWord", password), New SqlParameter("@RollID", roleId)})
        End Function

        ''' <summary>Sets the password of the user with this personal id and role.</summary>
        Public Function EditUser(ByVal password As String, ByVal personalId As Integer, ByVal roleId As Integer) As Boolean
            Return A.ExecuteQuery("UPDATE Users SET PassWord = @PassWord WHERE PersonalID = @PersonalID AND RollID = @RollID", False, True, True, 30UI, False, True,
                                  {New SqlParameter("@PassWord", password), New SqlParameter("@PersonalID", personalId), New SqlParameter("@RollID", roleId)})
        End Function

        ''' <summary>Writes who signed in, and when, to the program's log.</summary>
        Public Sub Log(ByVal success As Boolean, ByVal writeTime As Boolean)
            Try
                File.AppendAllText(CurrentLogger.LogPath, If(writeTime, Now.ToString("yyyy-MM-dd HH:mm:ss"), "") & vbTab & "login" & vbTab & If(success, "ok", "failed") & vbTab & GB.CurrentUser.UserName & vbTab & GB.CurrentUser.SelectedRoll & Environment.NewLine)
            Catch
            End Try
        End Sub
    End Module

    Public Module VariableControl
        ''' <summary>True while a password change is under way.</summary>
        Public Change As Boolean
    End Module

    Public Module Conne
        ''' <summary>Starts the on-screen keyboard where the system has one.</summary>
        Public Sub ShowKeyboard()
            Try
                Process.Start("osk.exe")
            Catch ex As Exception
            End Try
        End Sub
    End Module
End Namespace

Namespace RenreNo
    ''' <summary>The caller-ID device reached through a socket, behind its activation.</summary>
    Public Module SocketClient
        Public Delegate Sub DataReceived(ByVal data As String)

        Public Class ClientClass
            Public ReadOnly OnDataReceived As DataReceived
            Public Sub New(ByVal onDataReceived As DataReceived)
                Me.OnDataReceived = onDataReceived
            End Sub
        End Class

        ''' <summary>The device's activation: none is kept on this install, so it reads 0 (not activated).</summary>
        Public Function GetPortSerialActivated(ByRef rowUserId As String, ByRef numberOfBooting As Integer) As Integer
            Return 0
        End Function

        ''' <summary>Without an activation no connection is made: the status is 0.</summary>
        Public Function OpenConnection(ByVal client As ClientClass, ByVal retries As Integer) As Integer
            Return 0
        End Function
    End Module
End Namespace

Namespace RenreNo
    Public Module StartResources
        ''' <summary>A picture shipped beside the program (for example IconButtons/Setting.png), or Nothing.</summary>
        Public Function GetResource(ByVal name As String) As Image
            Dim file As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name.Replace("\"c, "/"c))
            If Not System.IO.File.Exists(file) Then Return Nothing
            Using stream As New FileStream(file, FileMode.Open, FileAccess.Read)
                Return New Bitmap(Image.FromStream(stream))
            End Using
        End Function

        ''' <summary>
        ''' The card terminal is set up by the payment screen when it pays; the home menu has
        ''' nothing to prepare for it.
        ''' </summary>
        Public Sub InitializePOS()
        End Sub
    End Module
End Namespace

Namespace RenreNo
    ''' <summary>
    ''' The work of this session that Main writes to its state file on closing: the ids of the open
    ''' tax-collect, cancel, order, sale, collect and return items, each with its kinds and flags,
    ''' and the slots. The screens that sell fill them; none is open at the start.
    ''' </summary>
    Public Module CustomSystem
        Public Class SessionEntity
            Public Id As Integer
            Public Code As String
        End Class

        Public SessionKey As String = Guid.NewGuid().ToString("N")
        Public SessionUser As New SessionEntity
        Public SessionShift As New SessionEntity
        Public TaxCollectIds, CancelIds, OrderIds, SaleIds, CollectIds, ReturnIds As New List(Of String)
        Public TaxCollectKinds, CancelKinds, OrderKinds, SaleKinds, CollectKinds, ReturnKinds As New List(Of Integer)
        Public TaxCollectFlags, CancelFlags, OrderFlags, SaleFlags, CollectFlags, ReturnFlags As New List(Of Boolean)
        Public TaxCollectExtraFlags, CancelExtraFlags, OrderExtraFlags, SaleExtraFlags, CollectExtraFlags, ReturnExtraFlags As List(Of Boolean)
        Public AllIds As List(Of String)() = {}
        Public AllKinds As List(Of Integer)() = {}
        Public AllFlags As List(Of Boolean)() = {}
        Public AllExtraFlags As List(Of Boolean)() = {}
    End Module

    Public Module AppMain
        Public Class SessionState
            Public StateNumber As Integer
            Public StateText As String = ""
        End Class

        Public Session As New SessionState
    End Module
End Namespace
