Namespace App.Data
Partial Module InvoiceTables
    Public Slots() As SlotInfo

    Public Sub LoadSlot(index As Integer, input As String)
        If index = 0 Then Exit Sub
        If (input.Length > 0) Then
            Dim code As String
            Select Case input.Substring(0, 1)
                Case "#"
                    Dim phone As String = input.Substring(1, input.IndexOf(LocalizedText.GetText(3485)) - 1)
                    code = input.Substring(input.IndexOf(LocalizedText.GetText(3485)) + 1, 8)
                    If phone.Substring(0, 3) = "998" Then
                        phone = phone.Substring(3)
                    ElseIf phone.Substring(0, 2) = "91" Then
                        phone = phone.Substring(2)
                    ElseIf phone.Substring(0, 3) = "169" Then
                        phone = phone.Substring(3)
                    ElseIf phone.Substring(0, 4) = "8179" Then
                        phone = phone.Substring(4)
                    End If
                    If Not (phone.Substring(0, 1) = "0") AndAlso phone.Length > 8 Then
                        phone = "0" & phone
                    End If
                    If phone.Length > 11 Then
                        phone = phone.Substring(phone.Length - 11)
                    End If
                    Slots(index).IsResolved = True
                    Slots(index).SlotIndex = index
                    Dim phoneValue As Long = Convert.ToInt64(phone)
                    Slots(index).Key = phone
                    Dim table As DataTable
                    If phone.Substring(0, 1) = "0" Then
                        table = PageData.ExecuteQuery("SELECT Right,Phone,Name FROM Customer WHERE right(phone,8) IN ( '" & Slots(index).Key.Substring(3) & "','" & Slots(index).Key.Substring(2) & "','" & Slots(index).Key.Substring(3) & "')", True, True, True, 30UI, False, True)
                    Else
                        table = PageData.ExecuteQuery("SELECT Right,Phone,Name FROM Customer WHERE right(phone,8) IN ( '" & Slots(index).Key & "','" & Slots(index).Key & "','" & Slots(index).Key & "')", True, True, True, 30UI, False, True)
                    End If
                    If table Is Nothing And Not (input = "") Then
                        MsgBox(input, PageData.ErrorStyle, PageData.ErrorTitle)
                    ElseIf table IsNot Nothing AndAlso table.Rows.Count > 0 Then
                        If table.Rows.Count = 1 Then
                            Slots(index).Title = table.Rows(0)("Phone")
                            Slots(index).Description = If(table.Rows(0)("Name") Is DBNull.Value, Nothing, table.Rows(0)("Name"))
                            Slots(index).Version = table.Rows(0)("Right")
                            Slots(index).IsAmbiguous = False
                        Else
                            Slots(index).Title = ""
                            Slots(index).Description = ""
                            Slots(index).Version = 0
                            Slots(index).IsAmbiguous = True
                        End If
                        Slots(index).IsMissing = False
                    Else
                        Slots(index).Title = ""
                        Slots(index).Description = ""
                        Slots(index).Version = 0
                        Slots(index).IsMissing = True
                        Slots(index).IsAmbiguous = False
                    End If
                    Slots(index).Kind = SlotKinds.Customer
                    table = PageData.ExecuteQuery(LocalizedText.GetText(855413) & phone & LocalizedText.GetText(4769) & If(Slots(index).Version = 0, LocalizedText.GetText(25895), CObj(Slots(index).Version)) & LocalizedText.GetText(3485) & index & LocalizedText.GetText(3485) & Replace(code, "'", "''") & LocalizedText.GetText(3485) & PageData.CurrentUser & PageData.CurrentShift & LocalizedText.GetText(13310), True, True, True, 30UI, False, True)
                    If table IsNot Nothing AndAlso table.Rows.Count > 0 Then
                        Slots(index).Id = table.Rows(0)(0)
                    End If
                Case "$"
                    Slots(index).IsResolved = True
                    Slots(index).Kind = SlotKinds.Cash
                Case ":"
                    Slots(index).IsResolved = True
                    Slots(index).Kind = SlotKinds.Printed
                    code = input.Substring(1, input.IndexOf("-") - 1)
                    Dim updated As Boolean = PageData.ExecuteQuery("UPDATE [2008_StockMovementX] SET Pngo=1,Puser='" & Replace(code, "'", "''") & "',Pdate=getdate(),PBonGuid='" & Slots(index).Id.ToString() & "'", False, True, True, 30UI, False, True)
                Case LocalizedText.GetText(849905)
                    code = input.Substring(1)
            End Select
        End If
    End Sub

End Module
End Namespace
