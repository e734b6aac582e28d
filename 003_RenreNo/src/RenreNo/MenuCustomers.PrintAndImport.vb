' Prints the courier order grid and imports an Excel worksheet into the bone-code grid. Printing
' builds a header from the date combo boxes and two packed time values, and a footer from three
' amount text boxes. Import opens the chosen file through the ACE OLE DB provider and loads the
' first worksheet it finds. After a non-empty load it clears the mapping text fields and resets
' SuccImport.
Imports System.Data.OleDb

Namespace RenreNo
Partial Public Class MenuCustomers
    Inherits System.Windows.Forms.Form

    Private Sub PrintButt_Click(sender As Object, e As EventArgs) Handles PrintButt.Click
        Try
            If DGVCourierOrder.RowCount > 0 Then
                Dim Print As New LanviRa.PrintDGVCopy(PrintTitleFontName, PrintTitleFontName, FontSizeMedium) With {
                    .Logo = Infos.ShopInfo.Logo,
                    .Facture_Ima = Infos.ShopInfo.Facture_Ima,
                    .Facture_Ima_Off = Infos.ShopInfo.Facture_Ima_Off,
                    .FastPrint = FastPrint,
                    .PrintTitle = GetTextByKey("Print_CourierOrder")
                }
                ' Times are packed integers split by arithmetic. StartTime 1430 gives
                ' Floor(1430/100)=14 and 1430 Mod 100=30, so "14" and "30". CurrentTime 93512
                ' gives 9, (935 Mod 100)=35 and 12.
                Print.PrintTextRight = GetTextByKey("Print_Year") & YEARCOMBOS.Text & GetTextByKey("Print_White") & MONTHCOMBOS.Text & GetTextByKey("Print_White") & DAYCOMBOS.Text & GetTextByKey("Print_AsrHaree") & Math.Floor(Infos.StartTime / 100).ToString("00") & GetTextByKey("Print_Separator") & (Infos.StartTime Mod 100).ToString("00") & GetTextByKey("Print_Saat") & CStr(Math.Floor(Infos.CurrentTime / 10000)) & GetTextByKey("Print_White") & (Math.Floor(Infos.CurrentTime / 100) Mod 100).ToString("00") & GetTextByKey("Print_White") & (Infos.CurrentTime Mod 100).ToString("00")

                ' CInt throws on non-numeric text in Pony, NotPony or TSell. The Catch below then
                ' shows the error and nothing is printed.
                Print.PrintFooterRight = GetTextByKey("Print_PonyYas") & CInt(Pony.Text).ToString(Digit) & GetTextByKey("Print_Heyf") & Currencyy & GetTextByKey("Print_PonyNis") & CInt(NotPony.Text).ToString(Digit) & GetTextByKey("Print_Heyf") & Currencyy & GetTextByKey("Print_PonyRazgar") & CInt(TSell.Text).ToString(Digit) & GetTextByKey("Print_Heyf") & Currencyy
                Print.PrintTheDataGridView(DGVCourierOrder, Nothing)
            Else
                MsgBox(GetTextByKey("WarningNotfoundRowstoBePrinted"), vbOKOnly + vbExclamation + vbMsgBoxRtlReading, Windowstitle)
            End If
        Catch ex As Exception
            ShowErrorBox(ex, True)
        End Try
    End Sub
    Private Sub UpdateTotalReportCourier()
        ' Re-runs the checkbox handler with CBTotalReportCourier as sender and no event args, so
        ' the total report is rebuilt from that checkbox's current state.
        CBexcel_CheckedChanged(CBTotalReportCourier, Nothing)
    End Sub
    ''' <summary>
    ''' Set to False after every import that returns rows.
    ''' </summary>
    Dim SuccImport As Boolean
    Private Sub ImportFileButt_Click(sender As Object, e As EventArgs) Handles ImportFileButt.Click
        Dim OpenDlg As New OpenFileDialog()
        OpenDlg.Filter = "Excel(*.xls;*.xlsx*)|*.xls;*.xlsx"
        OpenDlg.FilterIndex = 3
        OpenDlg.RestoreDirectory = True
        If OpenDlg.ShowDialog() = DialogResult.OK Then
            Dim Dt As New DataTable
            ' HDR=NO makes the first sheet row an ordinary data row, and IMEX=1 reads mixed-type
            ' columns as text.
            Dim Cn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & OpenDlg.FileName & ";Extended Properties=""Excel 12.0;HDR=NO;IMEX=1""")
            Try
                ' If the file cannot be opened, the user gets a warning and nothing in the grid or
                ' fields changes.
                Cn.Open()
            Catch ex As Exception
                MsgBox(GetTextByKey("WarningthecurrentD"), vbOKOnly + vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, Windowstitle)
                Exit Sub
            End Try
            For Each row As DataRow In Cn.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"}).Rows
                Dim TName As String = row("TABLE_NAME").ToString()
                ' Only entries ending in "$" are considered. The first such entry is loaded, and
                ' then the loop stops.
                If TName.EndsWith("$") Then
                    Try
                        Dim Dtp As New OleDbDataAdapter("SELECT * FROM [" & TName & "]", Cn)
                        Dim o As Integer = Dtp.Fill(Dt)
                        Exit For
                    Catch ex As Exception
                        ' Closes the connection before leaving, because the Cn.Close after the
                        ' loop is never reached on this path.
                        Cn.Close()
                        MsgBox(GetTextByKey("WarningtheTypeisFalsed"), vbOKOnly + vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, Windowstitle)
                        Exit Sub
                    End Try
                End If
            Next
            Cn.Close()
            ' The table is bound even when it has no rows, so an empty import also clears the
            ' grid.
            DGVBoneCode.DataSource = Dt
            DGVBoneCode.Refresh()
            If Dt Is Nothing OrElse Dt.Rows.Count = 0 Then
                Dim Res As MsgBoxResult = MsgBox(GetTextByKey("WarningzeroMessage"), vbOKOnly + vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, Windowstitle)
            Else
                ' These fields are cleared only when rows were loaded, so mapping starts fresh for
                ' the new sheet.
                CBCompany.Text = ""
                MaxValTxt.Text = ""
                HeaderNameTxt.Text = ""
                HeaderMobileTxt.Text = ""
                CompanyNameTxt.Text = ""
                SuccImport = False
            End If
        End If
    End Sub
End Class
End Namespace
