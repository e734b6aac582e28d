' Holds program-wide state as public module fields, along with helpers for the on-screen keyboard,
' file access rights, file copying with a marker byte, and input language selection.
' ShowTouchKeyboard brings two registry values in line with its arguments and kills the keyboard
' host process after any change. It then launches the host, or it closes the host's window through
' the user32 imports declared below. ForceDeleteFile calls GrantModifyPermission before deleting.
' The file helpers catch their own exceptions, set Source to a resource text and pass them to
' LogError instead of rethrowing.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.AccessControl
Imports System.Threading
Imports Microsoft.Win32

Namespace A
Partial Module GlobalModule

    Public IsBusy As Boolean

    Public CurrentText As String

    Public WorkerThread1 As Thread

    Public WorkerThread2 As Thread

    Public WithEvents theSP As RenreNo.SerialPort

    Public CurrentConfig As AppConfig.ConfigData

    Private privateCounter As Integer

    Private privateText As String

    Public RecordAItems As RecordA()

    Public RecordBItems1 As RecordB()

    Public RecordBItems2 As RecordB()

    Public RecordBList1 As List(Of RecordB)

    Public RecordBList2 As List(Of RecordB)

    Public RecordBList3 As List(Of RecordB)

    Public RecordBList4 As List(Of RecordB)

    Public RecordBList5 As List(Of RecordB)

    Public RecordBList6 As List(Of RecordB)

    Public RecordCItems As RecordC()

    Public CurrentRecordD As RecordD

    Public CurrentRecordE As RecordE

    Public CurrentRecordC As RecordC

    Public CurrentRecordF1 As RecordF

    Public CurrentRecordF2 As RecordF

    Public Flag1 As Boolean

    Public RecordGItems As RecordG()

    Public RecordHItems As RecordH()

    Public RecordIItems As RecordI()

    Public RecordJItems As RecordJ()

    Public Table1 As DataTable

    Public RecordKItems1 As RecordK()

    Public RecordKItems2 As RecordK()

    Public Table2 As DataTable

    Public Table3 As DataTable

    Public CurrentRecordL As RecordL

    Public Value1 As Integer

    Public Value2 As Integer

    Public Flag2 As Boolean

    Public Flag3 As Boolean

    Public Flag4 As Boolean

    Public Table4 As DataTable

    Private privateFlag As Boolean

    Private privateProcess As Process

    Private privateValue As ULong

    Public Sub Reserved1()

    End Sub

    Public Sub Reserved2()

    End Sub

    ''' <summary>
    ''' Stops at the first process whose name equals the resource text, so at most one process is
    ''' killed per call.
    ''' </summary>
    Private Sub KillTouchKeyboardHost()
        Dim processList As Process() = Process.GetProcesses()

        For i = 0 To processList.Length - 1
            Dim proc As Process = processList(i)

            If proc.ProcessName = StringResource.GetText(849965) Then
                proc.Kill()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' The hide branch needs OS version 6.2.9200 or later; on older versions a false value does
    ''' nothing.
    ''' </summary>
    Public Sub ShowTouchKeyboard(show As Boolean, autoCorrect As Boolean)
        If show Then
            ' Registry.GetValue returns the given default (0 here, 1 for the second value) when
            ' the value name is absent, so a missing first value counts as off.
            Dim autoCorrectValue As Integer = CInt(Registry.GetValue(StringResource.GetText(849978), StringResource.GetText(850079), 0))
            ' The first value is treated as on only when it is exactly 1, and it is rewritten only
            ' when it differs from autoCorrect, so repeated calls with the same argument leave the
            ' registry and the process alone.
            Dim isAutoCorrectOn As Boolean = autoCorrectValue = 1
            Dim autoOpenValue As Integer = CInt(Registry.GetValue(StringResource.GetText(849978), StringResource.GetText(850128), 1))
            Dim isAutoOpenOn As Boolean = autoOpenValue = 0

            If autoCorrect Then
                If Not isAutoCorrectOn Then
                    Registry.SetValue(StringResource.GetText(849978), StringResource.GetText(850079), 1, RegistryValueKind.DWord)
                    ' Each registry change is followed by a kill, so the process started below
                    ' reads the new settings; one call can kill it twice.
                    KillTouchKeyboardHost()
                End If
            ElseIf isAutoCorrectOn Then
                Registry.SetValue(StringResource.GetText(849978), StringResource.GetText(850079), 0, RegistryValueKind.DWord)
                KillTouchKeyboardHost()
            End If

            ' A stored 0 sets isAutoOpenOn, and the code then forces the value to 1, so after any
            ' show call this value is 1.
            If isAutoOpenOn Then
                Registry.SetValue(StringResource.GetText(849978), StringResource.GetText(850128), 1, RegistryValueKind.DWord)
                KillTouchKeyboardHost()
            End If

            Dim keyboardProcess As Process = Process.Start(StringResource.GetText(850171))
        Else
            Dim win8Version As New Version(6, 2, 9200, 0)

            If Environment.OSVersion.Version >= win8Version Then
                ' The literals 274 and 61536 equal WM_SYSCOMMAND and SC_CLOSE declared at the end
                ' of the module. The window is looked up by class name only, and the result of
                ' PostMessage is not used.
                Dim sent As Boolean = PostMessage(New IntPtr(FindWindow(StringResource.GetText(850294), Nothing).ToInt32()), 274UI, New IntPtr(61536), IntPtr.Zero)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a new FileSecurity holding a single allow-Modify rule, with no inheritance or
    ''' propagation, for the account named by the resource text, and applies it to the file.
    ''' Failures are logged, not thrown.
    ''' </summary>
    Public Sub GrantModifyPermission(filePath As String)
        Try
            Dim fileInfo As New FileInfo(filePath)
            Dim fileSecurity As New FileSecurity()
            fileSecurity.AddAccessRule(New FileSystemAccessRule(StringResource.GetText(850329), FileSystemRights.Modify, InheritanceFlags.None, PropagationFlags.None, AccessControlType.Allow))
            fileInfo.SetAccessControl(fileSecurity)
        Catch ex As Exception
            ex.Source = StringResource.GetText(850346)
            LogError(ex, True)
        End Try
    End Sub

    Public Sub EncodeFile(sourcePath As String, targetPath As String)
        Try

            If FileIO.FileSystem.FileExists(sourcePath) Then
                ' A FileStream opened with only a FileMode requests read-write access, so the
                ' source must be writable. The target is created or truncated before any bytes are
                ' copied.
                Using [read] As New FileStream(sourcePath, FileMode.Open)
                Using [write] As New FileStream(targetPath, FileMode.Create)
                ' The buffer is one byte longer than the source. The read starts at index 1, so a
                ' 10-byte source gives an 11-byte file: 0x47 followed by the 10 source bytes, read
                ' in one call.
                Dim buffer As Byte() = New Byte((CInt(read.Length + 1L) + 1) - 1) {}
                buffer(0) = &H47
                buffer(1) = &H55
                Dim position As Integer = read.Read(buffer, 1, CInt(read.Length))
                read.Close()
                [write].Write(buffer, 0, buffer.Length)
                [write].Flush()
                [write].Close()
                End Using
                End Using
            End If
        Catch ex As Exception
            ex.Source = StringResource.GetText(850381)
            LogError(ex, True)
        End Try
    End Sub

    Public Sub DecodeFile(encodedPath As String, targetPath As String)
        Try

            If FileIO.FileSystem.FileExists(encodedPath) Then
                Using [read] As New FileStream(encodedPath, FileMode.Open)
                ' FileMode.Create truncates an existing target even if a later step throws.
                Using [write] As New FileStream(targetPath, FileMode.Create)
                Dim buffer As Byte() = New Byte((CInt(read.Length - 1L) + 1) - 1) {}
                Dim bytesRead As Integer = read.Read(buffer, 0, CInt(read.Length))
                read.Close()
                ' The write skips buffer index 0 and the buffer's last byte.
                [write].Write(buffer, 1, buffer.Length - 2)
                [write].Flush()
                [write].Close()
                End Using
                End Using
            End If
        Catch ex As Exception
            ex.Source = StringResource.GetText(850422)
            LogError(ex, True)
        End Try
    End Sub

    Public Sub ForceDeleteFile(filePath As String)
        Try

            If FileIO.FileSystem.FileExists(filePath) Then
                ' GrantModifyPermission catches and logs its own errors, so the delete is
                ' attempted even when the rights change fails.
                GrantModifyPermission(filePath)
                ' The file bypasses the Recycle Bin. Only error dialogs are shown, and a cancel in
                ' such a dialog is ignored instead of throwing.
                FileIO.FileSystem.DeleteFile(filePath, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently, FileIO.UICancelOption.DoNothing)
            End If
        Catch ex As Exception
            ex.Source = StringResource.GetText(850445)
            LogError(ex, True)
        End Try
    End Sub

    Public Sub SelectPrimaryInputLanguage()
        ' The loop has no Exit For, so when several installed layouts match, the last one in the
        ' list becomes current. With no match, the current language is unchanged.
        For i = 0 To InputLanguage.InstalledInputLanguages.Count - 1

            If InputLanguage.InstalledInputLanguages(i).LayoutName.Contains(StringResource.GetText(850482)) Then
                InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(i)
            End If
        Next
    End Sub

    Public Sub SelectSecondaryInputLanguage()
        For i = 0 To InputLanguage.InstalledInputLanguages.Count - 1

            ' The two texts are checked in order for each layout, and the first layout that
            ' matches either one wins.
            If InputLanguage.InstalledInputLanguages(i).LayoutName.Contains(StringResource.GetText(850487)) Then
                InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(i)
                Exit For
            End If

            If InputLanguage.InstalledInputLanguages(i).LayoutName.Contains(StringResource.GetText(850498)) Then
                InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(i)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Calls go straight to user32, and the empty body is never run.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="PostMessage", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Function PostMessage(hWnd As IntPtr, msg As UInteger, wParam As IntPtr, lParam As IntPtr) As Boolean

    End Function

    <DllImport("user32.dll", EntryPoint:="FindWindow", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Function FindWindow(className As String, windowName As String) As IntPtr

    End Function

    Public RecordM1 As New RecordM

    Public RecordM2 As New RecordM

    Public Bytes1 As New List(Of Byte)

    Public Texts1 As New List(Of String)

    Public Bools1A As New List(Of Boolean)

    Public Bools1B As New List(Of Boolean)

    Public Bytes2 As New List(Of Byte)

    Public Texts2 As New List(Of String)

    Public Bools2A As New List(Of Boolean)

    Public Bools2B As New List(Of Boolean)

    Public Bytes3 As New List(Of Byte)

    Public Texts3 As New List(Of String)

    Public Bools3A As New List(Of Boolean)

    Public Bools3B As New List(Of Boolean)

    Public Bytes4 As New List(Of Byte)

    Public Texts4 As New List(Of String)

    Public Bools4A As New List(Of Boolean)

    Public Bools4B As New List(Of Boolean)

    ''' <summary>
    ''' Bound 15 gives 16 slots each, all Nothing until assigned, unlike the single lists above,
    ''' which start as empty lists.
    ''' </summary>
    Public ByteLists(15) As List(Of Byte)

    Public TextLists(15) As List(Of String)

    Public BoolListsA(15) As List(Of Boolean)

    Public BoolListsB(15) As List(Of Boolean)

    Public BoolListsC(15) As List(Of Boolean)

    Public Bytes5 As New List(Of Byte)

    Public Texts5 As New List(Of String)

    Public Bools5A As New List(Of Boolean)

    Public Bools5B As New List(Of Boolean)

    Public Bytes6 As New List(Of Byte)

    Public Texts6 As New List(Of String)

    Public Bools6A As New List(Of Boolean)

    Public Bools6B As New List(Of Boolean)

    ''' <summary>
    ''' Five slots, indices 0 to 4, all Nothing until assigned.
    ''' </summary>
    Public RecordLItems(4) As RecordL

    Public Counter As Integer = 1

    Public Rand As New Random()

    Public Flag5 As Boolean = False

    Public Buttons1 As New List(Of Button)

    Public Buttons2 As New List(Of Button)

    ''' <summary>
    ''' These two values match the literals 274 and 61536 posted in ShowTouchKeyboard.
    ''' </summary>
    Public WM_SYSCOMMAND As Integer = &H112

    Public SC_CLOSE As UInteger = &HF060

End Module
End Namespace
