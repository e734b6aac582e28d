Option Explicit On
Option Strict On

Namespace My
    ''' <summary>
    ''' HideModuleName lets callers write My.Computer, My.User, My.Log and My.Windows without naming
    ''' the module.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Module MyWpfExtenstionModule
        ''' <summary>
        ''' Each thread gets its own instance from these providers, so objects are not shared across
        ''' threads.
        ''' </summary>
        Private s_Computer As New ThreadSafeObjectProvider(Of Global.Microsoft.VisualBasic.Devices.Computer)
        Private s_User As New ThreadSafeObjectProvider(Of Global.Microsoft.VisualBasic.ApplicationServices.User)
        ''' <summary>
        ''' Because the provider hands each thread its own WindowsCollection, windows cached through
        ''' My.Windows on one thread are not visible from another.
        ''' </summary>
        Private s_Windows As New ThreadSafeObjectProvider(Of WindowsCollection)
        Private s_Log As New ThreadSafeObjectProvider(Of Global.Microsoft.VisualBasic.Logging.Log)

        Friend ReadOnly Property Application() As LanriFen.Application
            Get
                ' Throws InvalidCastException if the running application is not
                ' LanriFen.Application. Returns Nothing when no WPF application is running.
                Return CType(System.Windows.Application.Current, LanriFen.Application)
            End Get
        End Property

        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend ReadOnly Property Computer() As Global.Microsoft.VisualBasic.Devices.Computer
            Get
                ' GetInstance builds the object on the first read from a thread and returns that
                ' same object on later reads from that thread.
                Return s_Computer.GetInstance()
            End Get
        End Property
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend ReadOnly Property User() As Global.Microsoft.VisualBasic.ApplicationServices.User
            Get
                Return s_User.GetInstance()
            End Get
        End Property
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>
        Friend ReadOnly Property Log() As Global.Microsoft.VisualBasic.Logging.Log
            Get
                Return s_Log.GetInstance()
            End Get
        End Property
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend ReadOnly Property Windows() As WindowsCollection
            <Global.System.Diagnostics.DebuggerHidden()> Get
                Return s_Windows.GetInstance()
            End Get
        End Property

        ''' <summary>
        ''' Visual Basic adds a property here for each Window-derived type. Reading it calls
        ''' Create__Instance__, and assigning Nothing calls Dispose__Instance__.
        ''' </summary>
        <Global.Microsoft.VisualBasic.MyGroupCollection("System.Windows.Window", "Create__Instance__", "Dispose__Instance__", "My.MyWpfExtenstionModule.Windows")> _
        <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)> _
        Friend NotInheritable Class WindowsCollection

            ''' <summary>
            ''' Thread-static, so each thread has its own table and it starts as Nothing on each
            ''' thread until first use.
            ''' </summary>
            <Global.System.ThreadStatic()> _
            Private Shared s_WindowBeingCreated As Global.System.Collections.Hashtable

            <Global.System.Diagnostics.DebuggerHidden()> _
            <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)> _
            Public Sub New()
                MyBase.New()
            End Sub

            ''' <summary>
            ''' Returns the stored window when one exists; otherwise it builds a new one with New
            ''' T(), guarding against recursion. Example: reading My.Windows.MainWindow while its
            ''' field is Nothing marks MainWindow as in progress and constructs it; if that
            ''' constructor reads My.Windows.MainWindow again, the mark is found and the second read
            ''' throws instead of recursing without end.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerHidden()> _
            Private Shared Function Create__Instance__(Of T As {Global.System.Windows.Window, New})(ByVal instance As T) As T
                If instance Is Nothing Then
                    If s_WindowBeingCreated IsNot Nothing Then
                        ' The key is the window type, so the guard only blocks re-entry for the
                        ' same type; building a different window type during construction is
                        ' allowed.
                        If s_WindowBeingCreated.ContainsKey(GetType(T)) Then
                            Throw New Global.System.InvalidOperationException("A window cannot be reached through My.Windows while it is being constructed.")
                        End If
                    Else
                        ' The table is created on the first window creation on this thread and is
                        ' kept afterwards, empty between creations.
                        s_WindowBeingCreated = New Global.System.Collections.Hashtable()
                    End If
                    ' The key alone is used as the in-progress marker, and the value is ignored.
                    ' The ContainsKey check above prevents the duplicate-key exception Add would
                    ' otherwise raise.
                    s_WindowBeingCreated.Add(GetType(T), Nothing)
                    Try
                        Return New T()
                    Finally
                        ' Removing the mark in Finally clears it even when the constructor throws,
                        ' so a later read can try building the window again.
                        s_WindowBeingCreated.Remove(GetType(T))
                    End Try
                Else
                    ' Returning the existing instance unchanged means every read gets the same
                    ' window until it is disposed.
                    Return instance
                End If
            End Function

            ''' <summary>
            ''' ByRef lets the assignment below clear the caller's stored field itself, not just a
            ''' local copy.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerHidden()> _
            Private Sub Dispose__Instance__(Of T As Global.System.Windows.Window)(ByRef instance As T)
                ' Clearing the stored reference makes the next read build a new window.
                instance = Nothing
            End Sub

            ''' <summary>
            ''' Equals, GetHashCode and ToString only defer to Object, and EditorBrowsable Never
            ''' hides them from IntelliSense so the listing of My.Windows shows just the window
            ''' properties.
            ''' </summary>
            <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)> _
            Public Overrides Function Equals(ByVal o As Object) As Boolean
                Return MyBase.Equals(o)
            End Function

            <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)> _
            Public Overrides Function GetHashCode() As Integer
                Return MyBase.GetHashCode()
            End Function

            ''' <summary>
            ''' Overloads hides Object.GetType from the listing. Because the class is
            ''' NotInheritable, the type returned here always matches the runtime type.
            ''' </summary>
            <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)> _
            Friend Overloads Function [GetType]() As Global.System.Type
                Return GetType(WindowsCollection)
            End Function

            <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)> _
            Public Overrides Function ToString() As String
                Return MyBase.ToString()
            End Function
        End Class
    End Module
End Namespace
