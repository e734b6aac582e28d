Namespace LanriFen
Partial Class Application

    ''' <summary>
    ''' My.Application.Info for the kiosk (its folder, name and version), as the start reads it.
    ''' </summary>
    Friend ReadOnly Property Info() As Global.Microsoft.VisualBasic.ApplicationServices.AssemblyInfo
        Get
            Return New Global.Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(Global.System.Reflection.Assembly.GetExecutingAssembly())
        End Get
    End Property

End Class
End Namespace
