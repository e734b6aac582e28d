Namespace A

''' <summary>
''' The steps the ticket and error panels (MainWindow.19) queue on the window's thread before
''' they are built: the step's delegate, and the states it is handed (the panel closing what is
''' open, the panel's kind).
''' </summary>
Public NotInheritable Class PanelSteps
    Public Delegate Sub cf9f9858507a32638e2c3a6f647beccbe(ByVal state As Object)

    Public Enum cf9494f727e8e99d4cc407fc70558cde0
        cd7b9099588171315e1b5512c72c885b6
    End Enum

    Public Enum c026346cc774183bb33fb9ecbb023db7a
        cf314833a593614bdc2c72814233bb3f7
        c3adac5a9430d66215ec502a4202b65a8
    End Enum
End Class

End Namespace
