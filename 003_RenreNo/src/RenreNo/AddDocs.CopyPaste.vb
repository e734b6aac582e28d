' Handles copying and pasting of the document grid DGVDoc through the clipboard, and lets the user
' duplicate the current document's lines into a new, unnumbered document. PasteData writes
' tab-separated clipboard text into cells, starting at a selected cell. CopyData places the grid's
' content on the clipboard. Butt_Copy_Click stores a copy of the grid's table in NewPurchases,
' which PasteData later rebinds to the grid when that table has rows.
Imports System.Data.SqlClient
Imports RenreNo.SergeUtils.NumberCode
Imports Garnemex.SergeUtilsMath
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Serialization
Imports Newtonsoft.Json.Linq

Namespace RenreNo
Partial Public Class AddDocs
    Inherits Form

    ''' <summary>
    ''' Sets balloon tooltips on the print and save buttons, shown even when the form is inactive.
    ''' </summary>
    Private Sub InitTooltipsButtons()
        Dim theToolTipMaster As New ToolTip()
        theToolTipMaster.UseFading = True
        theToolTipMaster.UseAnimation = True
        theToolTipMaster.IsBalloon = True
        theToolTipMaster.ShowAlways = True
        theToolTipMaster.AutoPopDelay = 5000
        theToolTipMaster.InitialDelay = 1000
        theToolTipMaster.ReshowDelay = 500
        theToolTipMaster.IsBalloon = True
        'Give your button a ToolTip.
        theToolTipMaster.SetToolTip(PrintButt, "Τύπωση ΔΑ")
        theToolTipMaster.SetToolTip(SaveButt, "Αποθήκευση ΔΑ")
    End Sub

    Public Sub PasteData() Handles Butt_Paste.Click
        Dim i As Integer
        Dim CurRow As Integer
        Dim CurCol As Integer
        Dim ColIndex As Integer
        Dim ColVals() As String

        If DGVDoc.SelectedCells.Count = 0 Then Exit Sub

        ' When a duplicated table with rows exists, the grid is rebound to it so that pasted
        ' values go into that table.
        If Not NewPurchases Is Nothing Then
            If NewPurchases.Rows.Count > 0 Then DGVDoc.DataSource = NewPurchases
        End If

        'Populate the DataGridView using the clipboard text that was pasted
        Dim rows() As String = Clipboard.GetText.Split(Environment.NewLine)
        ' The paste is anchored at the first entry of SelectedCells.
        CurRow = DGVDoc.SelectedCells(0).RowIndex
        CurCol = DGVDoc.SelectedCells(0).ColumnIndex
        ' Line 0 is the header line, which the grids' copy mode (EnableAlwaysIncludeHeaderText) always puts first.
        For i = 1 To rows.Length - 1
            ' Clipboard lines beyond the last grid row are dropped. Values beyond the last column
            ' are dropped at the inner check. For example, a 4-value line pasted at column 2 of a
            ' 5-column grid fills columns 2 to 4.
            If CurRow >= DGVDoc.Rows.Count Then Exit For
            ColIndex = CurCol
            ColVals = rows(i).Split(vbTab)
            For ci = 0 To ColVals.Length - 1
                If ColIndex >= DGVDoc.Columns.Count Then Exit For
                With DGVDoc.Item(ColIndex, CurRow)
                    .Value = ColVals(ci).TrimStart
                End With
                ColIndex += 1
            Next
            ' Lets the UI process pending messages after each pasted row.
            My.Application.DoEvents()
            CurRow += 1
        Next
    End Sub

    Public Sub CopyData()
        ' Row header visibility is saved so that the Finally block can restore it after the copy.
        Dim headersVisible As Boolean = DGVDoc.RowHeadersVisible
        Try
            If DGVDoc.Rows.Count = 0 Then
                Exit Sub
            End If
            DGVDoc.SuspendLayout()
            DGVDoc.RowHeadersVisible = False
            ' If no whole rows are selected, the entire grid is copied.
            If DGVDoc.SelectedRows.Count = 0 Then
                DGVDoc.SelectAll()
            End If
            Clipboard.SetDataObject(DGVDoc.GetClipboardContent())
            DGVDoc.ClearSelection()
        Catch ex As Exception
            ex.Source = "frmMain.CopyToClipBoard2"
            FF.LogEvents(ex, True)
        Finally
            DGVDoc.RowHeadersVisible = headersVisible
            DGVDoc.ResumeLayout()
        End Try
    End Sub

    Private Sub Butt_Copy_Click(sender As Object, e As EventArgs) Handles Butt_Copy.Click
        ' Assumes the grid is bound directly to a DataTable. Any other source makes CType throw.
        Dim p1 As DataTable = CType(DGVDoc.DataSource, DataTable)

        NewPurchases = New DataTable
        NewPurchases = p1.Copy
        ' Clearing the number, date, year and ID makes the copied lines start a new document
        ' instead of editing the old one.
        theDocument.Number = 0
        theDocument.RegDate = 0
        RegYear = 0
        theDocument.ID = Nothing
        SetSpathoModeRelative()

        ' RegYear is now 0, so the query's table name ends in 0. The ID < 0 filter supplies that
        ' table's columns for the new rows.
        Dim theDEF As DataTable =
            FF.SelectDB("Select * from INVDOC" & RegYear & " where ID < 0",
                                            True, True, True, 30, False, True)

        For Each r2 As DataRow In NewPurchases.Rows
            Dim nr2 As DataRow = theDEF.NewRow
            nr2(P.Description) = r2(P.Description)
            nr2(C.Qty) = r2(C.Qty)
            nr2(P.ProductID) = r2(P.ProductID)
            nr2(C.LineNum) = r2(C.LineNum)
            ' Zero prices become DBNull and other values are kept: 0 becomes null, 12.5 stays
            ' 12.5. VAT is handled the same way.
            nr2(C.UnitPrice) = If(r2(C.UnitPrice) IsNot DBNull.Value AndAlso r2(C.UnitPrice) = 0, DBNull.Value, r2(C.UnitPrice))
            nr2(C.Vat) = If(r2(C.Vat) IsNot DBNull.Value AndAlso r2(C.Vat) = 0, DBNull.Value, r2(C.Vat))
            theDEF.Rows.Add(nr2)
        Next
        ' Sorting the DefaultView orders the displayed lines by LineNum.
        theDEF.DefaultView.Sort = "LineNum"
        DGVDoc.DataSource = theDEF
    End Sub


    ''' <summary>
    ''' Appends one line to theDEF. A Descr of Nothing leaves the description unset, and a zero
    ''' UnitPrice or Vat is stored as DBNull.
    ''' </summary>
    Private Sub AddTODEF(ByRef theDEF As DataTable, ByVal Descr As String, ByVal Qty As Integer, ByVal ProductID As Long, ByVal LineNum As Long, ByVal UnitPrice As Integer, ByVal Vat As Integer, Optional ByVal WHID As Guid = Nothing)
        Dim theRow As DataRow = theDEF.NewRow()
        If Descr IsNot Nothing Then theRow(P.Description) = Descr
        theRow(C.Qty) = Qty
        theRow(P.ProductID) = ProductID
        theRow(C.LineNum) = LineNum
        theRow(DOCS.WarehouseID) = WHID
        theRow(C.UnitPrice) = If(UnitPrice = 0, DBNull.Value, UnitPrice)
        theRow(C.Vat) = If(Vat = 0, DBNull.Value, Vat)
        theDEF.Rows.Add(theRow)
    End Sub

End Class
End Namespace
