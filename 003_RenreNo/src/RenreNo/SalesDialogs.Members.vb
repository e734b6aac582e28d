' Members that the selling screens' dialogs call on themselves and their files leave out.
Namespace RenreNo
    Partial Public Class theInputBox
        ''' <summary>The title of the box's messages: the program's caption.</summary>
        Private ReadOnly Property Caption As String
            Get
                Return MC.AppCaption
            End Get
        End Property
    End Class

    Partial Public Class Edit_ElseTel
        ''' <summary>Checks every number in the list as an edited cell is checked.</summary>
        Private Sub RunTest()
            For i = 0 To DGVTels.RowCount - 1
                DGVTels_CellEndEdit(DGVTels, New DataGridViewCellEventArgs(TelNumberCol.Index, i))
            Next
        End Sub
    End Class

    Partial Public Class SelectPages
        ''' <summary>The page list has no access rules of its own: every column may be edited.</summary>
        Private Sub Load_Access()
        End Sub
    End Class
End Namespace
