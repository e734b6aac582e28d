Imports RenreNo.ValtetecDatabase
Imports RenreNo.SharedClass

Namespace RenreNo
Partial Public Class MenuCustomers
    Inherits System.Windows.Forms.Form

    Dim CheckChangeOrNew As Boolean
    Private Sub SaveBoneCodeButt_Click(sender As Object, e As EventArgs) Handles SaveBoneCodeButt.Click
        If CheckChangeOrNew Then
            If CBCompany.Text = "" Or TypeOf CBCompany.SelectedValue IsNot Integer Then
                MsgBox(Form2.LngChng(4436), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Form2.LngChng(3478))
            ElseIf MaxValTxt.Text.Replace(",", "") = "" Then
                MsgBox(Form2.LngChng(4485), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Form2.LngChng(3478))
            Else
                Dim MaxVal As ULong
                Try
                    MaxVal = MaxValTxt.Text
                Catch ex As Exception
                    MsgBox(Form2.LngChng(4532), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Form2.LngChng(3478))
                    Exit Sub
                End Try
                Dim CBCompanyVal As Integer = CBCompany.SelectedValue
                If Not RunSQLReturnTable("UPDATE tblCompany SET CompanyName=N'" & CompanyNameTxt.Text.Replace("'", "''") & "',
                                                      CompanyMaxValue=" & (MaxVal * WaterMarkEnter) & ",
                                                      HeaderName=N'" & HeaderNameTxt.Text.Replace("'", "''") & "',HeaderMobile=N'" & HeaderMobileTxt.Text.Replace("'", "''") & "'
                                                      WHERE CompanyID=" & CBCompanyVal, False, True, True, 30, False, True) Then
                    MsgBox(Form2.LngChng(294708), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Form2.LngChng(3478))
                Else
                    If SaveDataTable(CType(DGVBoneCode.DataSource, DataTable), Form2.LngChng(547835), False, Nothing) Then
                        MsgBox(Form2.LngChng(135946), MsgBoxStyle.MsgBoxRtlReading, Form2.LngChng(3726))
                    Else
                        MsgBox(Form2.LngChng(294708), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Form2.LngChng(3478))
                    End If
                    Dim CBTable As DataTable = RunSQLReturnTable("SELECT * FROM tblCompany", True, True, True, 30, False, True)
                    CBCompany.DataSource = CBTable
                    CBCompany.DisplayMember = "CompanyName"
                    CBCompany.ValueMember = "CompanyID"
                    CBCompany.Text = ""
                    MaxValTxt.Text = ""
                    HeaderNameTxt.Text = ""
                    HeaderMobileTxt.Text = ""
                    CompanyNameTxt.Text = ""
                    CheckChangeOrNew = False
                End If
            End If
        Else
            If DGVBoneCode.RowCount = 0 Then
                MsgBox(Form2.LngChng(54960), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Form2.LngChng(3478))
            Else
                SelectWarehouse.Close()
                Dim ShowWarehouse = SelectWarehouse.ShowDialog()
                If ShowWarehouse = Windows.Forms.DialogResult.OK Then
                    Try
                        For Each dr As DataRow In DGVBoneCode.DataSource.Rows
                            If dr(Form2.LngChng(541721)) Is DBNull.Value OrElse dr(Form2.LngChng(541721)).ToString.Replace(",", "") = "" Then Continue For
                            Dim SeriPrice As String = dr(Form2.LngChng(541721))
                            Dim CountPriceSlash As String = dr(Form2.LngChng(15464)).ToString().Replace(Form2.LngChng(124265), Form2.LngChng(124268)).Replace(Form2.LngChng(124271), Form2.LngChng(124274))
                            If Not RunSQLReturnTable(Form2.LngChng(547960) & Convert.ToInt64(SeriPrice) & Form2.LngChng(548100) & CountPriceSlash & Form2.LngChng(548161) & SelectWarehouse.CompanyID & Form2.LngChng(548186) & dr(Form2.LngChng(541834)).ToString.Replace("'", "''") & Form2.LngChng(548223) & Convert.ToInt64(SeriPrice) & Form2.LngChng(548288) & Form2.LngChng(548301) & SeriPrice & Form2.LngChng(18061) & CountPriceSlash & Form2.LngChng(4769) & SelectWarehouse.CompanyID & Form2.LngChng(3485) & dr(Form2.LngChng(541834)).ToString.Replace("'", "''") & Form2.LngChng(13310), False, True, True, 30, False, True) Then
                                MsgBox(Form2.LngChng(294708), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Form2.LngChng(3478))
                                Exit Sub
                            End If
                        Next
                        Dim CBTable As DataTable = RunSQLReturnTable("SELECT * FROM tblCompany", True, True, True, 30, False, True)
                        CBCompany.DataSource = CBTable
                        CBCompany.DisplayMember = "CompanyName"
                        CBCompany.ValueMember = "CompanyID"
                    Catch ex As Exception
                        MsgBox(Form2.LngChng(548449), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Form2.LngChng(3478))
                        SendError(ex, True)
                        Exit Sub
                    End Try
                    MsgBox(Form2.LngChng(135946), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Form2.LngChng(3726))
                ElseIf ShowWarehouse = Windows.Forms.DialogResult.Abort Then
                    MsgBox(Form2.LngChng(215594), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Form2.LngChng(3478))
                End If
            End If
        End If
    End Sub
    Private Sub CBCompany_SelectedIndexChanged(sender As ComboBox, e As EventArgs) Handles CBCompany.SelectedIndexChanged
        If sender IsNot Nothing Then
            If sender.SelectedValue IsNot DBNull.Value Then
                If TypeOf sender.SelectedValue Is Integer Then
                    Dim DT As DataTable = RunSQLReturnTable("SELECT TOP (200) * , CONVERT(BIGINT, dbo.tblPriceWunt.PriceWunt_IDB1) AS PriceWunt_priceIDB1  FROM [tblCompany] LEFT OUTER JOIN tblPriceWunt ON tblCompany.PriceWuntID = tblPriceWunt.PriceWunt_IDB1 WHERE CompanyID = " & sender.SelectedValue, True, True, True, 30, False, True)
                    CompanyNameTxt.Text = sender.Text
                    MaxValTxt.Text = If(DT.Rows(0)(Form2.LngChng(5063)) Is DBNull.Value, "", DT.Rows(0)(Form2.LngChng(5063)) / WaterMarkEnter)
                    If MaxValTxt.Text <> "" AndAlso MaxValTxt.Text >= 1000 Then MaxValTxt.Text = (MaxValTxt.Text * 1).ToString(Form2.LngChng(3733))
                    HeaderNameTxt.Text = If(DT.Rows(0)(Form2.LngChng(5076)) Is DBNull.Value, "", DT.Rows(0)(Form2.LngChng(5076)))
                    HeaderMobileTxt.Text = If(DT.Rows(0)(Form2.LngChng(5097)) Is DBNull.Value, "", DT.Rows(0)(Form2.LngChng(5097)))
                    CheckChangeOrNew = True
                    SearchBoneCodeTxt_TextChanged(SearchBoneCodeTxt, Nothing)
                End If
            End If
        End If
    End Sub

End Class
End Namespace
