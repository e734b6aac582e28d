' Builds display text for a tax-export choice and loads a picked customer into the customer
' dialog. GetArticleName reads the first matching taxexport row and pairs each Choice entry with
' an mArticle name and the Optionen entry at the same position. comp_Click fills slot 0 of ExtKdNr
' from the customer table, shows aManageCustomer modally, then resets the view.
Imports System.Data.SqlClient
Imports System.ServiceModel
Namespace RenreNo
Partial Public Class TouchView
    Inherits Form

    Private Function GetArticleName(ByVal pChoice As Long) As Object
        Dim sName As String = ""

        Dim sWhere As String = " and coalesce(matrixdataID,0)=" & CStr(pChoice) & vbCrLf

        ' Only rows with no destination count, and only the first row after ordering by Name is
        ' used.
        Dim dt As DataTable = ExecuteQuery(vbCrLf & "select Name,Optionen,Choice from taxexport where coalesce(destination,0)=0" & sWhere & "order by 1", True, True, True, 30UI, False, True)

        If dt Is Nothing And gMessage <> "" Then
            MsgBox(gMessage, gStyle, gTitel)
            Return sName
        ElseIf dt Is Nothing Then
            Return sName
        ElseIf dt.Rows.Count = 0 Then
            Return sName
        Else
            Dim dr As DataRow = dt.Rows(0)
            ' Drops the first two characters of Name and formats the rest with two decimals, e.g.
            ' "AB7.5" gives "7.50".
            sName = CStr(13) & (CDbl(dr("Name").ToString.Substring(2)) / 1.0).ToString("0.00") & vbTab

            ' Line breaks are removed so the comma split gives clean entries.
            dr("Optionen") = dr("Optionen").ToString.Replace(vbCr, "").Replace(vbLf, "")
            dr("Choice") = dr("Choice").ToString.Replace(vbCr, "").Replace(vbLf, "")

            Dim cName() As String = dr("Optionen").ToString.Split(",")
            Dim cChoice() As String = dr("Choice").ToString.Split(",")

            ' Choice drives the loop; an entry whose lookup or matching Optionen entry fails is
            ' reported and skipped.
            For cName0 As Integer = 0 To cChoice.Length - 1
                Try
                    Dim cPosition As Integer = mArticle.ToList. _
                        FindIndex(Function(w) w.matrixitemid = cChoice(cName0))

                    sName = sName & mArticle(cPosition).name & vbTab & cName(cName0) & vbCrLf
                Catch ex As Exception
                    ex.Source = "TouchView:GetArticleName" : PublicSub.Messagebox(ex, True)
                End Try
            Next

            Return sName
        End If
    End Function

    Private Sub comp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomEdit2.Click, CustomEdit1.Click, CustomEdit0.Click
        aManageCustomer.Close()

        ' The customer ID follows the first comma of the control's Text, e.g. "Smith,42" selects
        ' 42.
        Dim dt As DataTable = ExecuteQuery("select SerialNumberID,Furigana,Name,Vorname from customer where SerialNumberID = " & CLng(sender.Text.ToString.Split(",")(1)), True, True, True, 30UI, False, True)

        ExtKdNrFind(dt.Rows(0), "") : ExtKdNr(0).Wert = 0 : ExtKdNr(0).ExternSNID = CInt(dt.Rows(0)("SerialNumberID"))

        ' Null columns become empty strings.
        ExtKdNr(0).Furigana = CStr(If(dt.Rows(0)("Furigana") IsNot DBNull.Value, dt.Rows(0)("Furigana"), ""))
        ExtKdNr(0).Name = CStr(If(dt.Rows(0)("Name") Is DBNull.Value, "", dt.Rows(0)("Name")))
        ExtKdNr(0).Vorname = CStr(If(dt.Rows(0)("Vorname") Is DBNull.Value, "", dt.Rows(0)("Vorname")))
        ExtKdNr(0).Herkunft = KundenHerkunft.Cloud
        ExtKdNr(0).Geaendert = False
        ExtKdNr(0).CloudCustomer = True

        aManageCustomer.ShowDialog(Me)

        Reset_Click()
    End Sub

End Class
End Namespace
