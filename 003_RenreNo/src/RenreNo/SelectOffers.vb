' A dialog edits a list of offers (from amount, to amount, number, active flag) and a message
' text, both carried in JSON_Str. On load, the JSON becomes XML, each offer element becomes a row
' in a DataTable bound to the grid, and the message text goes into the text box. On save, the grid
' rows are checked and copied into a second table whose column names are the JSON keys, JSON_Str
' is rebuilt and the dialog returns OK. The caller sets JSON_Str before showing the form and reads
' it back after OK.
Imports System.Xml
Imports CalraRel
Namespace RenreNo
Public Class SelectOffers
    ''' <summary>
    ''' Serves as both input and output; when it is Nothing on load, the grid stays unbound and
    ''' starts empty.
    ''' </summary>
    Public JSON_Str As String
    Private Structure OffersData
        Dim OffersData() As OffersStruct
    End Structure
    Private Structure OffersStruct
        Dim FromAmount As Integer
        Dim ToAmount As Integer
        Dim Number As Integer
        Dim Active As Boolean
    End Structure

    Private Sub SelectOffers_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub SelectOffers_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Lets the form's KeyDown handler receive Escape even while the grid has focus.
            Me.KeyPreview = True
            DGVPageManagement.AllowUserToAddRows = True
            If JSON_Str IsNot Nothing Then
                Dim dt As New DataTable
                ' These column names differ from the JSON keys, so the loop below maps each key to
                ' its column by hand; saving uses the key names directly.
                Dim newColumn As DataColumn = dt.Columns.Add("ColFromAmount", GetType(Integer))
                newColumn = dt.Columns.Add("ColToAmount", GetType(Integer))
                newColumn = dt.Columns.Add("ColNumber", GetType(Integer))
                newColumn = dt.Columns.Add("ActiveCol", GetType(Boolean))
                Dim xmlDoc As New XmlDocument
                ' The root element is named "Offers", and a JSON array under the "Offers" key
                ' becomes repeated "Offers" child elements. GetElementsByTagName on
                ' DocumentElement searches only descendants, so the root itself is never counted.
                ' For example, two offers give a count of 2.
                xmlDoc = Newtonsoft.Json.JsonConvert.DeserializeXmlNode(JSON_Str, "Offers")
                If xmlDoc.DocumentElement.GetElementsByTagName("Offers").Count > 0 Then
                    For i = 0 To xmlDoc.DocumentElement.GetElementsByTagName("Offers").Count - 1
                        Dim dr As DataRow
                        dr = dt.NewRow()
                        ' Children are matched by name, and unknown names are ignored. A missing
                        ' key leaves that cell DBNull. The DataRow converts the InnerText string
                        ' to the column type, and text that is not a number throws to the Catch
                        ' below.
                        For ii = 0 To xmlDoc.DocumentElement.GetElementsByTagName("Offers")(i).ChildNodes.Count - 1
                            If xmlDoc.DocumentElement.GetElementsByTagName("Offers")(i).ChildNodes(ii).Name = "FromAmount" Then
                                dr("ColFromAmount") = xmlDoc.DocumentElement.GetElementsByTagName("Offers")(i).ChildNodes(ii).InnerText
                            ElseIf xmlDoc.DocumentElement.GetElementsByTagName("Offers")(i).ChildNodes(ii).Name = "ToAmount" Then
                                dr("ColToAmount") = xmlDoc.DocumentElement.GetElementsByTagName("Offers")(i).ChildNodes(ii).InnerText
                            ElseIf xmlDoc.DocumentElement.GetElementsByTagName("Offers")(i).ChildNodes(ii).Name = "Number" Then
                                dr("ColNumber") = xmlDoc.DocumentElement.GetElementsByTagName("Offers")(i).ChildNodes(ii).InnerText
                            ElseIf xmlDoc.DocumentElement.GetElementsByTagName("Offers")(i).ChildNodes(ii).Name = "ActiveCol" Then
                                ' This key is "ActiveCol", which is the name SaveButt_Click
                                ' writes, so the flag survives a round trip.
                                dr("ActiveCol") = xmlDoc.DocumentElement.GetElementsByTagName("Offers")(i).ChildNodes(ii).InnerText
                            End If
                        Next
                        dt.Rows.Add(dr)
                    Next
                End If
                DGVPageManagement.DataSource = dt
                Txt_FishMessage.Text = ""
                ' The search covers the whole document, and the text of every match is appended in
                ' document order.
                If xmlDoc.GetElementsByTagName("الرسالة").Count > 0 Then
                    For ii = 0 To xmlDoc.GetElementsByTagName("الرسالة").Count - 1
                        Txt_FishMessage.Text += xmlDoc.GetElementsByTagName("الرسالة")(ii).InnerText
                    Next
                End If
            End If
        Catch ex As Exception
            ' The error is reported, and the rows read so far are not bound.
            NewError(ex, True)
        End Try
    End Sub
    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click
        Dim dt As New DataTable
        Dim newColumn As DataColumn = dt.Columns.Add("FromAmount", GetType(Integer))
        newColumn = dt.Columns.Add("ToAmount", GetType(Integer))
        newColumn = dt.Columns.Add("Number", GetType(Integer))
        newColumn = dt.Columns.Add("ActiveCol", GetType(Boolean))
        For i = 0 To DGVPageManagement.Rows.Count - 1
            ' Skips the blank placeholder row that AllowUserToAddRows adds at the bottom.
            If Not DGVPageManagement.Rows(i).IsNewRow Then
                ' Bound cells left empty hold DBNull, while other cells can hold Nothing, so both
                ' cases are checked. Any one of them aborts the whole save with JSON_Str unchanged
                ' and the dialog still open.
                If (DGVPageManagement.Rows(i).Cells(ColFromAmount.Name).Value Is DBNull.Value Or DGVPageManagement.Rows(i).Cells(ColToAmount.Name).Value Is DBNull.Value Or DGVPageManagement.Rows(i).Cells(ColNumber.Name).Value Is DBNull.Value) Then
                    Dim p1 As MsgBoxResult = MsgBox("لا يوجد بيانات للعرض", MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Question Or MsgBoxStyle.Critical, "تنبيه")
                    Exit Sub
                ElseIf (DGVPageManagement.Rows(i).Cells(ColFromAmount.Name).Value Is Nothing Or DGVPageManagement.Rows(i).Cells(ColToAmount.Name).Value Is Nothing Or DGVPageManagement.Rows(i).Cells(ColNumber.Name).Value Is Nothing) Then
                    Dim p1 As MsgBoxResult = MsgBox("لا يوجد بيانات للعرض", MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Question Or MsgBoxStyle.Critical, "تنبيه")
                    Exit Sub
                End If

                Dim dr As DataRow
                dr = dt.NewRow()
                Try
                    ' A value that does not convert to Integer is reported, and the save stops.
                    dr("FromAmount") = DGVPageManagement.Rows(i).Cells(ColFromAmount.Name).Value
                    dr("ToAmount") = DGVPageManagement.Rows(i).Cells(ColToAmount.Name).Value
                    dr("Number") = DGVPageManagement.Rows(i).Cells(ColNumber.Name).Value
                Catch ex As Exception
                    NewError(ex, True)
                    Exit Sub
                End Try
                ' A blank Active cell is saved as False.
                If (DGVPageManagement.Rows(i).Cells(ActiveCol.Name).Value Is DBNull.Value Or DGVPageManagement.Rows(i).Cells(ActiveCol.Name).Value Is Nothing) Then
                    dr("ActiveCol") = False
                Else
                    dr("ActiveCol") = DGVPageManagement.Rows(i).Cells(ActiveCol.Name).Value
                End If
                dt.Rows.Add(dr)
            End If
        Next

        ' ToString returns a quoted, escaped JSON string. The Substring call strips only the outer
        ' quotes, so a"b becomes "a\"b" and then a\"b, which is then quoted again below.
        Dim messageJson As String = Newtonsoft.Json.JsonConvert.ToString(Txt_FishMessage.Text)
        ' SerializeObject writes a DataTable as an array of row objects, such as
        ' [{"FromAmount":1,"ToAmount":5,"Number":2,"ActiveCol":true}], which is the shape the Load
        ' handler reads back.
        JSON_Str = "{""Offers"": " + Newtonsoft.Json.JsonConvert.SerializeObject(dt) + ",""الرسالة"": """ + messageJson.Substring(1, messageJson.Length - 2) + """}"
        ' Set before Close so that ShowDialog returns OK; closing with Escape skips this.
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub Butt_Addd_Click(sender As Object, e As EventArgs) Handles Butt_AddAmount.Click, Butt_AddCount.Click
        ' One handler serves both buttons: it compares the late-bound sender Name and appends that
        ' button's word, padded with spaces.
        If sender.Name = Butt_AddAmount.Name Then
            Txt_FishMessage.Text += " مبلغ "
        ElseIf sender.Name = Butt_AddCount.Name Then
            Txt_FishMessage.Text += " عدد "
        End If
    End Sub

End Class
End Namespace
