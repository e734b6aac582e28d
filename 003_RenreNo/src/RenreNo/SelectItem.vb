' A selection dialog that fills a grid with items of the kind chosen by theFormType, pre-ticks
' rows whose ID is in IDs, and returns the ticked IDs to the caller. The caller sets theFormType,
' TypeID and optionally IDs before showing the form. Load queries through ShowData, marks matches
' and, in the view-only case, keeps only the marked rows. Save writes the ticked IDs back into IDs
' and returns OK. A header click on the select column ticks or clears every row.
Imports System.Data
Imports System.Text

Namespace RenreNo
Public Class SelectItem
    Public theFormType As FormType
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Used both ways: as input, the IDs to pre-tick (or, with TypeID -1, the GoodCode filter), and
    ''' as output, the IDs ticked when Save is pressed. As bytes, each value lies in 0–255.
    ''' </summary>
    Public IDs() As Byte
    ''' <summary>
    ''' For Bespoken: -1 gives a read-only list filtered by the codes in IDs, 0 lists every bespoken
    ''' Info row, and any other value filters Barcode rows by that GoodCode.
    ''' </summary>
    Public TypeID As Integer
    Private Sub SelectItem_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub
    Private Sub ProductOverview_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim DT As DataTable
            ' Lets the form see Escape before the focused grid does, so the KeyDown handler can
            ' close it.
            KeyPreview = True
            If theFormType = FormType.Ingredient Then
                Text = "انتخاب مواد اولیه"
                DT = ShowData(Ingredients.SelectIngQuery, True, True, True, 30UI, False, True)
            ElseIf theFormType = FormType.Good Then
                Text = "انتخاب مواد اولیه"
                DT = ShowData(Barcodes.GetOtherGoodsQuery, True, True, True, 30UI, False, True)
                Dim drr As DataRow
                drr = DT.NewRow()
                ' An extra row with ID 0 lets the user pick no good at all.
                drr("ID") = 0 : drr("Topic") = "هیچ کدام"
                DT.Rows.Add(drr)
            ElseIf theFormType = FormType.Bespoken Then
                Text = "انتخاب بسته های مرتبط با فاکتور"

                ' Disabling the grid and hiding Save makes this branch view-only. The hidden Save
                ' button is checked again below to trim unticked rows.
                If TypeID = -1 Then
                    DGVItems.Enabled = False
                    SaveButt.Visible = False
                    If IsNothing(IDs) Then
                        MsgBox("لطفا ابتدا یک بسته خرده فروشی را انتخاب کنید.", vbCritical + vbQuestion + vbMsgBoxRtlReading)
                        Exit Sub
                    End If
                    ' Joins each byte with a comma for the IN clause that follows.
                    Dim ID As New StringBuilder(IDs.Length * 2)
                    For Each byt As Byte In IDs
                        ID.AppendFormat("{0},", byt)
                    Next
                    DT = ShowData("SELECT Barcode.ID, Topic FROM Barcode INNER JOIN Info ON Barcode.InfoID = Info.ID WHERE IsBespoken = 1 AND GoodCode in (" + ID.ToString.Replace(ControlChars.Quote,
                                                                                                  "").Replace(ControlChars.NewLine,
                                                                                            "") + ")", True, True, True, 30UI, False, True)
                ElseIf TypeID = 0 Then
                    DT = ShowData("SELECT ID, Topic FROM Info WHERE IsBespoken = 1", True, True, True, 30UI, False, True)
                Else
                    DT = ShowData("SELECT Barcode.ID, Topic FROM Barcode INNER JOIN Info ON Barcode.InfoID = Info.ID WHERE IsBespoken = 1 AND GoodCode = " & TypeID & " ORDER BY GoodCode", True, True, True, 30UI, False, True)
                End If
            End If
            ' With nothing to show, a message explains why and the form closes without its grid
            ' being bound.
            If DT.Rows.Count = 0 Then
                If theFormType = FormType.Bespoken Then
                    MsgBox("هیچ گروهی در سیستم تعریف نشده لطفا ابتدا آن را به سیستم جدید در برنامه اضافه کرده و سپس یک بار دیگر اقدام کنید.", vbCritical + vbQuestion + vbMsgBoxRtlReading)
                Else
                    MsgBox("هیچ داده ای در سیستم موجود نیست.", vbCritical + vbQuestion + vbMsgBoxRtlReading)
                End If
                Me.Close()
            Else
                If Not IsNothing(IDs) Then
                    ' The query may not return a Select column, so one is added. Its cells start
                    ' as DBNull until ticked.
                    If Not DT.Columns.Contains("Select") Then DT.Columns.Add("Select", GetType(Boolean))
                    For i = 0 To DT.Rows.Count - 1
                        ' A row is ticked when its ID equals any entry in IDs. For example, IDs
                        ' {2, 5} ticks the rows with ID 2 and ID 5.
                        If IDs.ToList.Exists(Function(x As Short) x = DT.Rows(i).Item("ID")) Then
                            DT.Rows(i).Item("Select") = True
                        End If
                    Next
                    If Not SaveButt.Visible Then
                        ' Runs backward so RemoveAt does not shift rows not yet visited. Rows with
                        ' a DBNull or False Select value are dropped.
                        For i = DT.Rows.Count - 1 To 0 Step -1
                            If (DT.Rows.Item(i).Item("Select") Is DBNull.Value OrElse Not CBool(DT.Rows.Item(i).Item("Select"))) Then
                                DT.Rows.RemoveAt(i)
                            End If
                        Next
                    End If
                End If
                DGVItems.DataSource = DT
            End If
        Catch ex As Exception
            ShowError(ex, True)
        End Try
    End Sub
    Private Sub DGVItems_CellClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVItems.CellClick
        ' RowIndex -1 means the header was clicked. The first row's state decides the toggle: if
        ' it is ticked, all rows are cleared; otherwise all are ticked.
        If e.RowIndex = -1 And sender.Columns(e.ColumnIndex).Name = SelectCol.Name Then
            If Not DGVItems.Rows(0).Cells(SelectCol.Name).Value Is DBNull.Value AndAlso DGVItems.Rows(0).Cells(SelectCol.Name).Value Then
                For i = 0 To DGVItems.Rows.Count - 1
                    DGVItems.Rows(i).Cells(SelectCol.Name).Value = False
                Next
            Else
                For i = 0 To DGVItems.Rows.Count - 1
                    DGVItems.Rows(i).Cells(SelectCol.Name).Value = True
                Next
            End If

        End If
    End Sub
    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click
        Dim IDList As New List(Of Byte)
        For i = 0 To DGVItems.Rows.Count - 1
            ' The DBNull check comes first because unticked cells may hold DBNull, which cannot be
            ' read as a Boolean.
            If Not DGVItems.Rows(i).Cells(SelectCol.Name).Value Is DBNull.Value AndAlso DGVItems.Rows(i).Cells(SelectCol.Name).Value Then
                IDList.Add(DGVItems.Rows(i).Cells(IDCol.Name).Value)
            End If
        Next
        ' Replaces the caller's input IDs with the ticked ones.
        IDs = IDList.ToArray()
        DialogResult = DialogResult.OK
        Close()
    End Sub
    Enum FormType
        Good
        Ingredient
        Bespoken
    End Enum

    ''' <summary>
    ''' Grid binding errors go through ShowError instead of the grid's default error dialog.
    ''' </summary>
    Private Sub DGVItems_DataError(ByVal sender As System.Object,
        ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DGVItems.DataError
        ShowError(e.Exception, True)
    End Sub
End Class
End Namespace
