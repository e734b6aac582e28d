Imports System.Timers
Imports System.Math

Namespace A
Partial Module General
    Partial Class Prison
        Partial Class Interview

            Partial Class InterviewEvent
                Partial Class EventDetail

                End Class
            End Class
        End Class
    End Class
End Module
End Namespace
