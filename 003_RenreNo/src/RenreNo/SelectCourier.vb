' Lets the user pick a courier and leaves the choice in the public CourierID field, for the caller
' to read after the form closes. On load it looks up the courier linked to the newest factor with
' an empty phone. A single match is taken at once and the form closes without showing a choice.
' Otherwise the returned couriers are listed and a row click picks one.
Imports RenreNo.NorberiaUtils.DBUtil

Namespace RenreNo
Public Class SelectCourier
    ''' <summary>
    ''' Keeps its prior value, 0 by default, when the form closes through Escape or an error without
    ''' a pick.
    ''' </summary>
    Public CourierID As Integer

    Private Sub SelectCourier_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    Private Sub SelectCourier_Load() Handles MyBase.Load
        Try
            ' Lets the form see Escape before the focused grid does.
            Me.KeyPreview = True

            ' The CTE keeps only the highest CourierFactorID among factors with an empty phone and
            ' a courier, so every returned row shares that one factor ID.
            Dim DT As DataTable = GetDataTable("WITH TT AS (SELECT TOP 1 CourierFactorID FROM Selling.Factors WHERE Phone='' AND CourierID IS NOT NULL ORDER BY CourierFactorID DESC)" &
                                               " SELECT Curier.CourierID,Curier.FullName,Curier.Phone,Curier.NumberPlate,Curier.Mobile, Curier.Address FROM Curier " &
                                               "INNER JOIN Selling.Factors ON Curier.CourierID=Selling.Factors.CourierID " &
                                               "INNER JOIN TT ON TT.CourierFactorID=Selling.Factors.CourierFactorID" _
                                               , True, True, True, 30UI, False, True)
            If DT.Rows.Count = 1 AndAlso DT.Rows(0)("CourierID") IsNot DBNull.Value Then
                CourierID = DT.Rows(0)("CourierID")
                Me.Close()
            Else
                DGVCurier.DataSource = DT

                For i As Integer = 0 To DGVCurier.RowCount - 1
                    ' Rows whose courier ID equals CallerCourierID get lime cells whose selection
                    ' colours match, so they look the same when selected.
                    If DGVCurier.Rows(i).Cells(CourierIDCol1.Name).Value = CallerCourierID Then
                        For j As Integer = 0 To DGVCurier.Columns.Count - 1
                            DGVCurier.Rows(i).Cells(j).Style.BackColor = Color.Lime
                            DGVCurier.Rows(i).Cells(j).Style.SelectionBackColor = Color.Lime
                            DGVCurier.Rows(i).Cells(j).Style.ForeColor = Color.Black
                            DGVCurier.Rows(i).Cells(j).Style.SelectionForeColor = Color.Black
                        Next
                    End If
                Next
            End If

        Catch ex As Exception
            Log(ex, True)
        End Try

    End Sub


    Private Sub DGVCurier_CellClick(ByVal sender As DataGridView, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVCurier.CellClick
        ' Header clicks have RowIndex -1 and are ignored.
        If e.RowIndex > -1 Then
            CourierID = sender.Rows(e.RowIndex).Cells("CourierIDCol1").Value
            Me.Close()
        End If
    End Sub


End Class
End Namespace
