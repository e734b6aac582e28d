Namespace A

''' <summary>
''' The steps the ticket and error panels (MainWindow.TicketAndErrorPanels) queue on the window's thread before
''' they are built: the step's delegate, and the states it is handed (the panel closing what is
''' open, the panel's kind).
''' </summary>
Public NotInheritable Class PanelSteps
    Public Delegate Sub PanelStep(ByVal state As Object)

    Public Enum PanelCloseState
        cd7b9099588171315e1b5512c72c885b6
    End Enum

    Public Enum PanelKind
        cf314833a593614bdc2c72814233bb3f7
        c3adac5a9430d66215ec502a4202b65a8
    End Enum
End Class

End Namespace
