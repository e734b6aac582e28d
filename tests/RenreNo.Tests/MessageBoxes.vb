Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Runs a step of the program and answers the message boxes it shows, keeping their texts.</summary>
Public Module MessageBoxes
    Public Function Answer(ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Using closer As New Timer With {.Interval = 100}
            AddHandler closer.Tick,
                Sub()
                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If f.GetType().Name.Contains("MessageBox") Then
                            Dim field As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                            texts.Add(If(field IsNot Nothing, CStr(field.GetValue(f)), f.Text))
                            f.Close()
                        End If
                    Next
                End Sub
            closer.Start()
            action()
            closer.Stop()
        End Using
        Return texts
    End Function
End Module
