' A dialog for editing a list of pages held as JSON. The caller sets JSON_Str before showing the
' form. On load, the JSON is converted to XML and each Page element's children are copied into a
' DataTable bound to the grid, while the Name dropdown offers the Page_Name enum names. On save,
' the grid rows are rebuilt into a table, empty checkboxes become False, and the result is written
' back to JSON_Str as {"Page":[...]} with DialogResult OK, so the caller should read JSON_Str only
' after OK.
Imports Newtonsoft.Json
Imports System.Xml

Namespace RenreNo
Public Class SelectPages
    ''' <summary>
    ''' Serves as both input and output: it is read on load and replaced only by a successful save.
    ''' </summary>
    Public JSON_Str As String
    Private Sub SelectPages_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    Private Sub SelectPages_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' KeyPreview lets the form's KeyDown see Escape even while a grid cell has focus.
            Me.KeyPreview = True
            Me.DGVPageManagement.AllowUserToAddRows = True

            Dim DT_Pages As New DataTable()
            Dim Col_Name As DataColumn = DT_Pages.Columns.Add("Name")
            ' Each enum member's name becomes one dropdown row, and because Name is both the
            ' display and value member, the cell stores the plain name string.
            For Each u As Page_Name In [Enum].GetValues(GetType(Page_Name))
                DT_Pages.Rows.Add(u.ToString)
            Next
            Me.ColName.DataSource = DT_Pages
            Me.ColName.DisplayMember = "Name"
            Me.ColName.ValueMember = "Name"

            ' When no JSON was supplied, the grid stays unbound and the user builds the list from
            ' empty rows.
            If JSON_Str Is Nothing = False Then
                ' Reassigning the variable does not touch the dropdown, which still holds the
                ' earlier enum table.
                DT_Pages = New DataTable()
                Col_Name = DT_Pages.Columns.Add("Name")
                DT_Pages.Columns.Add("Title")
                DT_Pages.Columns.Add("Active", GetType(Boolean))
                DT_Pages.Columns.Add("ShowUnit", GetType(Boolean))
                DT_Pages.Columns.Add("Mandatory", GetType(Boolean))


                Dim xmls As New Xml.XmlDocument()
                ' The JSON is wrapped under a root named "Pages", and a "Page" array becomes
                ' repeated Page elements, so {"Page":[{"Name":"A"},{"Name":"B"}]} yields two Page
                ' elements.
                xmls = JsonConvert.DeserializeXmlNode(JSON_Str, "Pages")

                If xmls.GetElementsByTagName("Page").Count > 0 Then
                    For rr As Integer = 0 To xmls.GetElementsByTagName("Page").Count - 1
                        Dim NewRow As DataRow
                        NewRow = DT_Pages.NewRow

                        Dim j As Integer
                        ' Children are matched by element name. Unknown elements are ignored, and
                        ' missing ones leave DBNull in that column.
                        For j = 0 To xmls.GetElementsByTagName("Page")(rr).ChildNodes.Count - 1
                            If xmls.GetElementsByTagName("Page")(rr).ChildNodes(j).Name = "Name" Then
                                NewRow.Item("Name") = xmls.GetElementsByTagName("Page")(rr).ChildNodes(j).InnerText

                            ElseIf xmls.GetElementsByTagName("Page")(rr).ChildNodes(j).Name = "Title" Then
                                NewRow.Item("Title") = xmls.GetElementsByTagName("Page")(rr).ChildNodes(j).InnerText

                            ElseIf xmls.GetElementsByTagName("Page")(rr).ChildNodes(j).Name = "Active" Then
                                ' The Boolean column converts text such as "true". Text that does
                                ' not convert throws into the Catch below.
                                NewRow.Item("Active") = xmls.GetElementsByTagName("Page")(rr).ChildNodes(j).InnerText

                            ElseIf xmls.GetElementsByTagName("Page")(rr).ChildNodes(j).Name = "ShowUnit" Then
                                NewRow.Item("ShowUnit") = xmls.GetElementsByTagName("Page")(rr).ChildNodes(j).InnerText

                            ElseIf xmls.GetElementsByTagName("Page")(rr).ChildNodes(j).Name = "Mandatory" Then
                                NewRow.Item("Mandatory") = xmls.GetElementsByTagName("Page")(rr).ChildNodes(j).InnerText
                            End If
                        Next
                        DT_Pages.Rows.Add(NewRow
                                              )
                    Next
                End If
                Me.DGVPageManagement.DataSource = DT_Pages
            End If

        Catch ex As Exception
            ' Any failure while parsing or binding ends the load here, so the grid may be left
            ' unbound.
            ErrHandler(ex, True)
        End Try
    End Sub
    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click
        Dim DT_Pages As New DataTable()
        DT_Pages.Columns.Add("Name")
        DT_Pages.Columns.Add("Title")
        DT_Pages.Columns.Add("Active", GetType(Boolean))
        DT_Pages.Columns.Add("ShowUnit", GetType(Boolean))
        Dim Col_Mandatory As DataColumn = DT_Pages.Columns.Add("Mandatory", GetType(Boolean))

        For i = 0 To Me.DGVPageManagement.Rows.Count - 1 Step 1
            ' This skips the placeholder row that AllowUserToAddRows adds at the bottom.
            If DGVPageManagement.Rows(i).IsNewRow Then Continue For
            ' A single row without a Name or Title cancels the whole save. JSON_Str and
            ' DialogResult stay unchanged, and the form stays open.
            If DGVPageManagement.Rows(i).Cells(Me.ColName.Name).Value Is DBNull.Value OrElse DGVPageManagement.Rows(i).Cells(Me.ColName.Name).Value Is Nothing OrElse DGVPageManagement.Rows(i).Cells(Me.ColTitle.Name).Value Is DBNull.Value OrElse DGVPageManagement.Rows(i).Cells(Me.ColTitle.Name).Value Is Nothing Then
                MsgBox("نام یا عنوانی انتخاب نشده است!", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading, vbNullString)
                Exit Sub
            End If
            Dim Row As DataRow = DT_Pages.NewRow
            Row("Name") = DGVPageManagement.Rows(i).Cells(Me.ColName.Name).Value
            Row("Title") = DGVPageManagement.Rows(i).Cells(Me.ColTitle.Name).Value
            ' Checkboxes the user never touched hold Nothing or DBNull. They are stored as False
            ' so every saved row carries all three flags.
            If DGVPageManagement.Rows(i).Cells(Me.ColActive.Name).Value Is DBNull.Value Or DGVPageManagement.Rows(i).Cells(Me.ColActive.Name).Value Is Nothing Then
                Row("Active") = False
            Else
                Row("Active") = DGVPageManagement.Rows(i).Cells(Me.ColActive.Name).Value
            End If
            If DGVPageManagement.Rows(i).Cells(Me.Col_ShowUnit.Name).Value Is DBNull.Value Or DGVPageManagement.Rows(i).Cells(Me.Col_ShowUnit.Name).Value Is Nothing Then
                Row("ShowUnit") = False
            Else
                Row("ShowUnit") = DGVPageManagement.Rows(i).Cells(Me.Col_ShowUnit.Name).Value
            End If
            If DGVPageManagement.Rows(i).Cells(Me.Col_Mandatory.Name).Value Is DBNull.Value Or DGVPageManagement.Rows(i).Cells(Me.Col_Mandatory.Name).Value Is Nothing Then
                Row("Mandatory") = False
            Else
                Row("Mandatory") = DGVPageManagement.Rows(i).Cells(Me.Col_Mandatory.Name).Value
            End If
            DT_Pages.Rows.Add(Row)
        Next
        ' Serializing a DataTable gives an array of row objects. Wrapping it under "Page"
        ' reproduces the shape that Load reads, for example
        ' {"Page":[{"Name":"X","Title":"T","Active":true,"ShowUnit":false,"Mandatory":false}]}.
        Me.JSON_Str = "{""Page"":" & JsonConvert.SerializeObject(DT_Pages) & "}"
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub DGVPageManagement_CellBeginEdit(sender As DataGridView, e As DataGridViewCellCancelEventArgs) Handles DGVPageManagement.CellBeginEdit
        ' Editing the Name column begins directly, while every other column calls Load_Access
        ' first.
        If sender.Columns(e.ColumnIndex).Name = Me.ColName.Name Then
        Else
            Load_Access()
        End If
    End Sub

    Private Sub DGVPageManagement_DataError(sender As DataGridView, e As DataGridViewDataErrorEventArgs) Handles DGVPageManagement.DataError
        MsgBox(e.Exception.Message)
        ' Resetting the rejected cell to DBNull means Save later treats it as missing for Name or
        ' Title, or as False for a flag.
        sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
    End Sub
    Private Sub DGVPageManagement_CellClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVPageManagement.CellClick
        ' Header clicks have RowIndex -1 and are ignored. A click in Col_Del removes that row,
        ' except the new-row placeholder.
        If sender.Name = Me.DGVPageManagement.Name AndAlso e.RowIndex > -1 Then
            If sender.Columns(e.ColumnIndex).Name = Me.Col_Del.Name AndAlso Not sender.Rows(e.RowIndex).IsNewRow Then Me.DGVPageManagement.Rows.RemoveAt(e.RowIndex)
        End If
    End Sub

End Class
End Namespace
