' Reads settings from a password-protected Access file that the user picks, shows them on the
' form, and then rebuilds the picked file. The radio button selects one of two near-identical
' branches. The first branch reads fewer columns, shows a smaller set of controls and maps the
' calendar type to 0 or 1. The second branch shows the full set of controls and copies values as
' they are. Each branch runs the same sequence: pick a file, convert it with ReverseFile into a
' temporary acc.mdb beside it, read it over Jet OLEDB with one query per field, then call
' DeleteOriginalFile and BuildTelsarexFormatFile.
Imports System.Data.OleDb

Partial Public Class ChangeAppset
    Inherits Form

    ''' <summary>
    ''' Takes no sender or event arguments, so it can be called directly as well as from a click.
    ''' All results go into form controls and into the class field AppsetFullPathFile; nothing is
    ''' returned.
    ''' </summary>
    Sub Button7_Click()

        ' Catches any error in either branch, including conversion errors from the field reads and
        ' errors from the file calls.
        Try
            ' The two branches differ in table-name case, in which columns are read, in which
            ' controls are shown, and in what happens when the dialog is cancelled.
            If RadioAccess2003Or64bit_Edit_p1.Checked = True Then
                ' Holds each query result. It is replaced by a new table before every Fill below.
                Dim tbl As New DataTable

                ' Nothing on the form changes unless a file is chosen. The cancel path is handled
                ' at the matching Else further down.
                If ImageOpenFileDialog.ShowDialog() = DialogResult.OK Then
                    ' This branch hides the detailed tax fields and shows the report-date controls
                    ' instead, which is the reverse of the second branch.
                    txtFormYear_p1.Visible = False
                    txtFormMonth_p1.Visible = False
                    txtTaxYear_p1.Visible = False
                    txtTaxMonth_p1.Visible = False
                    txtTaxDay_p1.Visible = False
                    txtBONAME_p1.Visible = False
                    txtCompanyNatID_p1.Visible = False
                    txtCompanyRegID_p1.Visible = False
                    numBusinessSide_p1.Visible = False
                    txtFiscaloffco_p1.Visible = False
                    txtFiscalofficode_p1.Visible = False
                    numBusinessSector_p1.Visible = False
                    txtSSIdentity_p1.Visible = False
                    txtFromDay_p1.Visible = False
                    numACTYear_p1.Visible = False

                    ' Only ReportDay is read from the database in this branch. The report year and
                    ' month controls are shown but keep whatever values they already had.
                    numTaxPayerStatus.Visible = True
                    Label1_p1.Visible = True
                    numTaxPayerType_p1.Visible = True
                    numReportYear_p1.Visible = True
                    numReportMonth_p1.Visible = True
                    numReportDay.Visible = True

                    ' These labels and fields are hidden here and shown in the second branch, so
                    ' switching between branches leaves the form consistent.
                    Label2_p1.Visible = False
                    Label3_p1.Visible = False
                    numTaxReturnType_p1.Visible = False
                    Label4_p1.Visible = False
                    Label5_p1.Visible = False
                    numACTMonth_p1.Visible = False
                    numEffeciveYear_p1.Visible = False
                    numEffeciveMonth_p1.Visible = False
                    numEffeciveDay_p1.Visible = False
                    numACTDay_p1.Visible = False
                    Label6_p1.Visible = False
                    Label7_p1.Visible = False
                    txtMainActivity_p1.Visible = False
                    txtTaxOfficeCo_p1.Visible = False
                    txtTaxOfficeCode_p1.Visible = False
                    Label8_p1.Visible = False
                    Label9_p1.Visible = False
                    txtCountryCode_p1.Visible = False


                    ' The status control gets a fixed caption on every load, before any database
                    ' value is read.
                    numTaxPayerStatus.Text = "انتخاب داده"

                    ' AppsetFullPathFile is a class field, so the chosen path stays available to
                    ' other code after this handler returns. The text box mirrors it and is also
                    ' what the error and cancel paths check.
                    AppsetFullPathFile = ImageOpenFileDialog.FileName
                    txtAppsetFullPathFile_p1.Text = AppsetFullPathFile

                    ' The temporary path is built from the chosen file's own name. Replace
                    ' changes every occurrence in the full path. The same expression is repeated
                    ' at 67, 230 and 231 and must stay identical so all four point at the same
                    ' temporary file.
                    ReverseFile(AppsetFullPathFile, AppsetFullPathFile.Replace(ImageOpenFileDialog.SafeFileName, "acc.mdb"))
                    ' The connection targets the temporary copy, not the chosen file. For example,
                    ' C:\work\set.dat becomes C:\work\acc.mdb.
                    Dim mypath As String = "Provider=Microsoft.Jet.OLEDB.4.0;" + "Data source=" + AppsetFullPathFile.Replace(ImageOpenFileDialog.SafeFileName, "acc.mdb") + ";Jet OLEDB:Database Password=1"
                    ' Leaving the Using block disposes the connection, including on the early Exit
                    ' Sub below and when an exception propagates to the outer handler.
                    Using aConn As New OleDbConnection(mypath)
                        Dim myCmd As New OleDbCommand
                        myCmd.Connection = aConn
                        myCmd.CommandType = CommandType.Text
                        ' The adapter wraps myCmd itself. Changing CommandText before each Fill
                        ' therefore reuses one adapter and one open connection for every query.
                        Dim myDa As New OleDbDataAdapter(myCmd)
                        ' A failure to open is reported as a wrong password. No other cause is
                        ' distinguished.
                        Try
                            aConn.Open()
                        Catch ex As Exception
                            Dim ar As MsgBoxResult = MsgBox("خطا ! کلمه عبور اشتباه است", vbMsgBoxRtlReading, "خطای کلمه عبور")
                            ' If that field is empty the whole application ends; otherwise only
                            ' this handler returns.
                            If Me.txtAppsetFullPathFile_p1.Text = "" Then
                                End
                            Else
                                ' Returning here skips the three file calls after the Using block.
                                ' The chosen file and the temporary acc.mdb are both left as they
                                ' were.
                                Exit Sub
                            End If
                        End Try

                        ' Each field below follows one pattern: set a single-column query, fill a
                        ' new table, copy column 0 of the first row into one control, and stop.
                        myCmd.CommandText = "SELECT DutyStartDD as [TaxYear] FROM duty_start "
                        ' A new table is needed each time because Fill into an existing table
                        ' appends rows and merges columns, so dr(0) of the first row would still
                        ' hold the previous query's value.
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        ' Exit For means only the first row is used. If the table is empty, the
                        ' loop body never runs and the control keeps its previous value.
                        For Each dr As DataRow In tbl.Rows

                            ' Assigning a database null to Text raises a conversion error. That
                            ' error jumps to the outer handler, skipping the remaining reads and
                            ' the file calls.
                            txtTaxYear_p1.Text = dr(0)

                            Exit For
                        Next

                        myCmd.CommandText = "SELECT BONAME FROM main "
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            txtBONAME_p1.Text = dr(0)

                            Exit For
                        Next

                        myCmd.CommandText = "SELECT Name_1 FROM info"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            txtFirstName1_p1.Text = dr(0)

                            Exit For
                        Next


                        myCmd.CommandText = "SELECT Name_2 FROM info"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            txtFamilyName1_p1.Text = dr(0)

                            Exit For
                        Next

                        myCmd.CommandText = "SELECT NID FROM info"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            txtNationalID_p1.Text = dr(0)

                            Exit For
                        Next

                        ' SelectCaltype is turned into a flag here: the text "2" gives 1, and any
                        ' other value gives 0.
                        myCmd.CommandText = "SELECT SelectCaltype FROM info"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            If dr(0) = "2" Then
                                numFCaltype_p1.Value = 1
                            Else
                                numFCaltype_p1.Value = 0
                            End If


                            Exit For
                        Next

                        ' This repeats the same query to set a second control. Both controls
                        ' always receive the same flag.
                        myCmd.CommandText = "SELECT SelectCaltype FROM info"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            If dr(0) = "2" Then
                                numZCaltype_p1.Value = 1
                            Else
                                numZCaltype_p1.Value = 0
                            End If


                            Exit For
                        Next

                        ' This is the only report-date field this branch reads from the file.
                        myCmd.CommandText = "SELECT ReportDay FROM EconomicCode "
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            numReportDay.Text = dr(0)

                            Exit For
                        Next

                        ' UnitID, Name and Code come from branch as three separate queries. Each
                        ' takes the first row, so they match only if the table returns rows in a
                        ' consistent order.
                        myCmd.CommandText = "SELECT UnitID FROM branch"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            numBusUnitID_p1.Value = dr(0)

                            Exit For
                        Next

                        myCmd.CommandText = "SELECT Name FROM branch"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            txtBusUnitName_p1.Text = dr(0)

                            Exit For
                        Next

                        myCmd.CommandText = "SELECT Code FROM branch"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            txtBusUnitPC_p1.Text = dr(0)

                            Exit For
                        Next

                        ' In this branch B2JobCode is written to Text, while the second branch
                        ' writes it to Value.
                        myCmd.CommandText = "SELECT B2JobCode FROM info"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            numTaxPayerType_p1.Text = dr(0)

                            Exit For
                        Next

                        ' Closing here comes before the file calls, so the temporary database is
                        ' no longer held open when it is used as the source below.
                        aConn.Close()
                    End Using
                    ' The order is: the chosen path is passed to DeleteOriginalFile first, then
                    ' rebuilt from the temporary file, and finally the temporary file is deleted.
                    DeleteOriginalFile(AppsetFullPathFile)
                    ' The temporary acc.mdb is the source and the originally chosen path is the
                    ' target, so the output ends up at the same path the user picked.
                    BuildTelsarexFormatFile(AppsetFullPathFile.Replace(ImageOpenFileDialog.SafeFileName, "acc.mdb"), AppsetFullPathFile)
                    ' The temporary path must be built with the same Replace expression so that
                    ' the file removed is the one read above.
                    DeleteOriginalFile(AppsetFullPathFile.Replace(ImageOpenFileDialog.SafeFileName, "acc.mdb"))

                Else

                    ' If the dialog is cancelled before any file has ever been loaded, the
                    ' application ends. If a file was loaded earlier, the form stays as it was.
                    If Me.txtAppsetFullPathFile_p1.Text = "" Then
                        End

                    End If
                End If




                'Access 95 & 2000

            Else
                ' In this branch the table names use different letter case, more columns are read,
                ' and a cancelled dialog does nothing.
                Dim tbl As New DataTable

                If ImageOpenFileDialog.ShowDialog() = DialogResult.OK Then
                    ' Almost every field is shown here. Only the three report-date controls are
                    ' hidden, because this branch does not read them.
                    txtFormYear_p1.Visible = True
                    txtFormMonth_p1.Visible = True
                    txtTaxYear_p1.Visible = True
                    txtTaxMonth_p1.Visible = True
                    txtTaxDay_p1.Visible = True
                    txtBONAME_p1.Visible = True
                    txtCompanyNatID_p1.Visible = True
                    txtCompanyRegID_p1.Visible = True
                    numBusinessSide_p1.Visible = True
                    txtFiscaloffco_p1.Visible = True
                    txtFiscalofficode_p1.Visible = True
                    numBusinessSector_p1.Visible = True
                    txtSSIdentity_p1.Visible = True
                    txtFromDay_p1.Visible = True
                    numACTYear_p1.Visible = True
                    numTaxPayerStatus.Visible = True
                    Label1_p1.Visible = True
                    numTaxPayerType_p1.Visible = True
                    Label2_p1.Visible = True
                    Label3_p1.Visible = True
                    numTaxReturnType_p1.Visible = True
                    Label4_p1.Visible = True
                    Label5_p1.Visible = True
                    numACTMonth_p1.Visible = True
                    numEffeciveYear_p1.Visible = True
                    numEffeciveMonth_p1.Visible = True
                    numEffeciveDay_p1.Visible = True
                    numACTDay_p1.Visible = True
                    Label6_p1.Visible = True
                    Label7_p1.Visible = True
                    txtMainActivity_p1.Visible = True
                    txtTaxOfficeCo_p1.Visible = True
                    txtTaxOfficeCode_p1.Visible = True
                    Label8_p1.Visible = True
                    Label9_p1.Visible = True
                    txtCountryCode_p1.Visible = True
                    numReportYear_p1.Visible = False
                    numReportMonth_p1.Visible = False
                    numReportDay.Visible = False

                    numTaxPayerStatus.Text = "انتخاب داده"

                    AppsetFullPathFile = ImageOpenFileDialog.FileName
                    txtAppsetFullPathFile_p1.Text = AppsetFullPathFile

                    ' This builds the same temporary acc.mdb beside the chosen file, using the
                    ' same Replace rule as the first branch.
                    ReverseFile(AppsetFullPathFile, AppsetFullPathFile.Replace(ImageOpenFileDialog.SafeFileName, "acc.mdb"))
                    Dim mypath As String = "Provider=Microsoft.Jet.OLEDB.4.0;" + "Data source=" + AppsetFullPathFile.Replace(ImageOpenFileDialog.SafeFileName, "acc.mdb") + ";Jet OLEDB:Database Password=1"
                    Using aConn As New OleDbConnection(mypath)
                        Dim myCmd As New OleDbCommand
                        myCmd.Connection = aConn
                        myCmd.CommandType = CommandType.Text
                        Dim myDa As New OleDbDataAdapter(myCmd)
                        ' Unlike the first branch, a failed open always returns without ending the
                        ' application, whatever the path box holds.
                        Try
                            aConn.Open()
                        Catch ex As Exception
                            Dim ar As MsgBoxResult = MsgBox("خطا ! کلمه عبور اشتباه است", vbMsgBoxRtlReading, "خطای کلمه عبور")
                            Exit Sub
                        End Try

                        ' These queries fill the same controls as the first branch, then continue
                        ' with the fields only this branch shows.
                        myCmd.CommandText = "SELECT DutyStartDD as [TaxYear] FROM Duty_Start "
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            txtTaxYear_p1.Text = dr(0)

                            Exit For
                        Next

                        myCmd.CommandText = "SELECT BONAME FROM  main "
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            txtBONAME_p1.Text = dr(0)

                            Exit For
                        Next

                        myCmd.CommandText = "SELECT Name_1 FROM info"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            txtFirstName1_p1.Text = dr(0)

                            Exit For
                        Next


                        myCmd.CommandText = "SELECT Name_2 FROM info"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            ' Name_2 is the only column whose null is checked. A null leaves the
                            ' family-name box unchanged instead of raising an error.
                            If dr(0) Is DBNull.Value Then
                            Else
                                txtFamilyName1_p1.Text = dr(0)
                            End If

                            Exit For
                        Next

                        myCmd.CommandText = "SELECT NID FROM info"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            txtNationalID_p1.Text = dr(0)

                            Exit For
                        Next

                        myCmd.CommandText = "SELECT SelectCaltype FROM info"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            ' Here the raw SelectCaltype value goes straight into Value, with no
                            ' "2" mapping. A non-numeric value raises a conversion error that goes
                            ' to the outer handler.
                            numFCaltype_p1.Value = dr(0)

                            Exit For
                        Next

                        myCmd.CommandText = "SELECT SelectCaltype FROM info"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            numZCaltype_p1.Value = dr(0)

                            Exit For
                        Next

                        ' BusinessSector, BusinessSide, B2JobCode and CodeEA all come from info,
                        ' one query each. Each is written to a control's Value.
                        myCmd.CommandText = "SELECT BusinessSector FROM info"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            numBusinessSector_p1.Value = dr(0)

                            Exit For
                        Next

                        myCmd.CommandText = "SELECT BusinessSide FROM info"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            numBusinessSide_p1.Value = dr(0)

                            Exit For
                        Next

                        myCmd.CommandText = "SELECT B2JobCode FROM info"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            numTaxPayerType_p1.Value = dr(0)

                            Exit For
                        Next

                        myCmd.CommandText = "SELECT CodeEA FROM Info"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            numTaxReturnType_p1.Value = dr(0)

                            Exit For
                        Next

                        ' The three EconomicCode columns feed the period year, month and day
                        ' controls. These controls are filled but are not in this branch's
                        ' visibility lists.
                        myCmd.CommandText = "SELECT Ayear FROM EconomicCode "
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            numPerioddata_year_p1.Value = dr(0)

                            Exit For
                        Next

                        myCmd.CommandText = "SELECT AMonth FROM  EconomicCode "
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            numPerioddata_month_p1.Value = dr(0)

                            Exit For
                        Next

                        myCmd.CommandText = "SELECT AEver FROM EconomicCode "
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            numPerioddata_day_p1.Value = dr(0)

                            Exit For
                        Next

                        myCmd.CommandText = "SELECT UnitID FROM branch"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            numBusUnitID_p1.Value = dr(0)

                            Exit For
                        Next

                        myCmd.CommandText = "SELECT Name FROM branch"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            txtBusUnitName_p1.Text = dr(0)

                            Exit For
                        Next

                        myCmd.CommandText = "SELECT Code FROM branch"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            txtBusUnitPC_p1.Text = dr(0)

                            Exit For
                        Next

                        ' LawYear supplies only the year and month. The matching day control is
                        ' shown but not filled by this method.
                        myCmd.CommandText = "SELECT ReportYear FROM LawYear  "
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            numACTYear_p1.Value = dr(0)

                            Exit For
                        Next

                        myCmd.CommandText = "SELECT ReportMonth FROM LawYear  "
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            numACTMonth_p1.Value = dr(0)

                            Exit For
                        Next

                        ' These text fields accept any non-null value through Text. A null in one
                        ' of them still stops the load through the outer handler.
                        myCmd.CommandText = "SELECT A5TaxCode FROM info"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            txtMainActivity_p1.Text = dr(0)

                            Exit For
                        Next

                        myCmd.CommandText = "SELECT OfficeName FROM info"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            txtTaxOfficeCo_p1.Text = dr(0)

                            Exit For
                        Next

                        myCmd.CommandText = "SELECT OfficeCode FROM info"
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            txtTaxOfficeCode_p1.Text = dr(0)

                            Exit For
                        Next

                        ' This is the last read. Once it finishes, every shown field has been
                        ' filled from the temporary database.
                        myCmd.CommandText = "SELECT EnCode FROM Info "
                        tbl = New DataTable
                        myDa.Fill(tbl)

                        For Each dr As DataRow In tbl.Rows

                            txtCountryCode_p1.Text = dr(0)

                            Exit For
                        Next

                        ' The connection is closed before the file calls, in the same order as the
                        ' first branch.
                        aConn.Close()
                    End Using
                    ' The same three calls run in the same order, so the picked path is replaced
                    ' by a rebuilt file and the temporary copy is removed.
                    DeleteOriginalFile(AppsetFullPathFile)
                    BuildTelsarexFormatFile(AppsetFullPathFile.Replace(ImageOpenFileDialog.SafeFileName, "acc.mdb"), AppsetFullPathFile)
                    DeleteOriginalFile(AppsetFullPathFile.Replace(ImageOpenFileDialog.SafeFileName, "acc.mdb"))
                End If
            End If

        Catch Telsarex As Exception
            ' Shows the full exception text, including the stack trace. Any step after the point
            ' of failure, including the file calls, does not run.
            MsgBox(Telsarex.ToString)
        End Try


    End Sub

End Class
