Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Runs a step of the program and answers the message boxes it shows (Yes when asked for), keeping their texts.</summary>
Public Module MessageBoxes
    Public Function Answer(ByVal action As Action, Optional ByVal yes As Boolean = False) As List(Of String)
        Dim texts As New List(Of String)
        Using closer As New Timer With {.Interval = 100}
            AddHandler closer.Tick,
                Sub()
                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If f.GetType().Name.Contains("MessageBox") Then
                            Dim field As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                            texts.Add(If(field IsNot Nothing, CStr(field.GetValue(f)), f.Text))
                            Dim yesButton As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "Yes")
                            If yes AndAlso yesButton IsNot Nothing Then yesButton.PerformClick() Else f.Close()
                        End If
                    Next
                End Sub
            closer.Start()
            action()
            closer.Stop()
        End Using
        Return texts
    End Function

    ''' <summary>
    ''' Runs a step and answers what it opens: message boxes are closed, a print preview prints its
    ''' page (its print button), a save dialog (the one with a file name box) saves
    ''' as file.
    ''' </summary>
    Public Sub Answering(ByVal file As String, ByVal action As Action)
        Using answer As New Timer With {.Interval = 300}
            AddHandler answer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                            If TypeOf f Is PrintPreviewDialog Then
                                                answer.Stop()
                                                With CType(f, PrintPreviewDialog).Document
                                                    .PrintController = New Drawing.Printing.StandardPrintController
                                                    .Print()
                                                End With
                                                f.Close() : answer.Start()
                                            ElseIf f.GetType().Name.Contains("MessageBox") Then
                                                f.Close()
                                            ElseIf f.Modal AndAlso ControlsWithin(f).OfType(Of ComboBox)().Any(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown) Then
                                                ControlsWithin(f).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                                f.AcceptButton.PerformClick()
                                            End If
                                        Next
                                    End Sub
            answer.Start()
            action()
        End Using
    End Sub

    Private Function ControlsWithin(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(ControlsWithin(c)))
    End Function
End Module
