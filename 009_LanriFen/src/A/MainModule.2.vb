Namespace A
Partial Module MainModule

    ''' <summary>
    ''' The kiosk's layout switches the good's detail panel reads (MainWindow.20): how the screen
    ''' stands, whether a good's advertisement plays as a film, whether a good comes chosen.
    ''' </summary>
    Public Enum LayoutModes
        Landscape
        Portrait
    End Enum

    Public Structure AppConfigStruct
        Public Layout As LayoutModes
        Public UseMediaTimeLineForAdvertise As Boolean
        Public AutoSelectGood As Boolean
    End Structure

    Public AppConfig As AppConfigStruct

End Module
End Namespace
