' Shows one button per displayed table in PanelTable, for one saloon or for every saloon when
' SaloonID is 0. Buttons are kept in Sg.TableButtons and reused by position between calls. When
' the saloon differs from the last call, all buttons and their fonts are disposed first. Buttons
' beyond the current count are removed from the panel but stay in the list.
Imports System.ServiceModel
Imports LanviRa.ReceiptPrint
Imports SergeUtils
Imports System.Drawing.Printing
Imports RenreNo.PrintDocument
Imports System.Drawing.Text
Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form


    Public Sub UpdateTables(ByVal SaloonID As Integer)
        ' Each button owns the Font created for it below, so the font is disposed along with the
        ' button.
        If Last_SaloonID <> SaloonID Then
            For i As Integer = 0 To Sg.TableButtons.Count - 1
                PanelTable.Controls.Remove(Sg.TableButtons(i))
                Dim OldFont As Font = Sg.TableButtons(i).Font
                Sg.TableButtons(i).Dispose()
                OldFont.Dispose()
            Next
            Sg.TableButtons = New List(Of Button)
        End If
        Last_SaloonID = SaloonID
        Dim ButtonCount As Integer = 0
        If Gv.DoubleList_Table IsNot Nothing Then
            For i As Integer = 0 To Gv.DoubleList_Table.Length - 1
                Dim TableListinSaloon = Gv.List_Table.ToList
                ' The grid is 13 columns wide if more than one table has a PositionNumber above 0,
                ' otherwise 14.
                Dim TableWidthRate As Integer = If(TableListinSaloon.FindAll(Function(ss) ss.PositionNumber > 0).Count > 1, 13, 14)
                If Gv.DoubleList_Table(i).Display = True And (SaloonID = 0 Or Gv.DoubleList_Table(i).SaloonID = SaloonID) Then
                    ' A new button is created only when the list has none at this index. Otherwise
                    ' the existing one is reused.
                    If Sg.TableButtons.Count <= ButtonCount Then
                        Dim BTButton As New Button
                        BTButton.UseVisualStyleBackColor = True
                        BTButton.Width = 60
                        BTButton.Height = 30
                        BTButton.Visible = True
                        BTButton.Font = New Font(Fg.US().JJ, 10, FontStyle.Regular, GraphicsUnit.Pixel)
                        BTButton.FlatStyle = FlatStyle.Flat
                        BTButton.FlatAppearance.BorderSize = 2
                        AddHandler BTButton.MouseDown, AddressOf TableButtonMouseDown
                        Sg.TableButtons.Add(BTButton)
                        PanelTable.Controls.Add(Sg.TableButtons(Sg.TableButtons.Count - 1))
                    ElseIf Not PanelTable.Controls.Contains(Sg.TableButtons(ButtonCount)) Then
                        PanelTable.Controls.Add(Sg.TableButtons(ButtonCount))
                    End If

                    If Gv.DoubleList_Table(i).Alarm = 2 Then
                        Sg.TableButtons(ButtonCount).BackColor = Color.LightGreen
                    ElseIf Gv.DoubleList_Table(i).Alarm = 3 Then
                        Sg.TableButtons(ButtonCount).BackColor = Color.Azure
                    Else
                        Sg.TableButtons(ButtonCount).BackColor = Color.LightBlue
                    End If
                    Sg.TableButtons(ButtonCount).Visible = True
                    Sg.TableButtons(ButtonCount).FlatAppearance.BorderColor = Color.White
                    Sg.TableButtons(ButtonCount).Name = Fg.US().II & ButtonCount
                    ' Tag carries the table number, while Text shows the table name.
                    Sg.TableButtons(ButtonCount).Tag = Gv.DoubleList_Table(i).TableNumber
                    Sg.TableButtons(ButtonCount).Text = Gv.DoubleList_Table(i).TableName
                    ' With a rate of 13, button 14 gets column (14 Mod 13)+14-13=2, so x=120 and
                    ' y=(14\13)*30=30. A 13-column grid therefore starts one button width in.
                    Sg.TableButtons(ButtonCount).Location = New Point((ButtonCount Mod TableWidthRate + 14 - TableWidthRate) * Sg.TableButtons(ButtonCount).Width, (ButtonCount \ TableWidthRate) * Sg.TableButtons(ButtonCount).Height)
                    ButtonCount += 1
                End If
            Next
        End If
        ' Surplus buttons are only detached from the panel, not disposed, so a later call can
        ' reuse them.
        For i As Integer = ButtonCount To Sg.TableButtons.Count - 1
            PanelTable.Controls.Remove(Sg.TableButtons(i))
        Next
    End Sub

End Class
End Namespace
