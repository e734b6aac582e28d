' Sets up the form for adding or editing a customer when it loads. With no customer code filled
' in, it fills the province, company and neighbourhood combo boxes from queries, adds a
' placeholder row with a DBNull key to each, clears the entry fields and, if the caller form
' opened it, puts the caller's number in the mobile or phone box. With a code present it switches
' to edit mode instead. Both paths then call SetDataCombo and hide panels for limited users, and
' any exception goes to ShowException.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports SergeUtils.EasyCompressor

Namespace RenreNo
Partial Public Class AddCustomer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fires even when a child control has focus, because Initialize sets KeyPreview to True.
    ''' </summary>
    Private Sub AddCustomer_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    Private Sub AddCustomer_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub Button_BillData_Click(sender As Object, e As EventArgs)
        ' Opens the fixed web page through the shell, so the default browser handles it.
        Process.Start("https://billidentify.gov.ir/blog/fetch-%D8%A8%D8%B1%D8%AF%D8%A7%DB%8C%DB%8C-%D9%81%D9%87%D8%B1%D8%B3%D8%AA-%D8%AF%D8%A7%D8%AF%D9%87-%D9%87%D8%A7/")
    End Sub

    Private Sub Initialize() Handles Me.Load
        Try
            Me.KeyPreview = True
            LB_FullNames.BringToFront()
            Me.Label11.Text = Protection.Tamper(110) + FirmName + Protection.Tamper(111)
            ' An empty code means a new customer; otherwise the form edits an existing one.
            If CustomerCodeTxt.Text = "" Then

                Dim ProvinceTable As DataTable = ExecuteDataTable(Protection.Tamper(113), True, True, True, 30, False, True)
                ' The extra row has a DBNull key. Setting SelectedValue to DBNull below selects it
                ' as the "nothing chosen" entry.
                Dim ProvinceRow As DataRow = ProvinceTable.NewRow()
                ProvinceRow(Protection.Tamper(114)) = DBNull.Value
                ProvinceRow(Protection.Tamper(115)) = Protection.Tamper(116)
                ProvinceTable.Rows.Add(ProvinceRow)
                CBProvince.DataSource = ProvinceTable
                CBProvince.ValueMember = Protection.Tamper(114)
                CBProvince.DisplayMember = Protection.Tamper(115)
                CBProvince.SelectedValue = DBNull.Value

                Dim CompanyTable As DataTable = ExecuteDataTable(Protection.Tamper(117), True, True, True, 30, False, True)


                ' Runs before the placeholder row is added, so it sees only real companies.
                If CompanyTable.Rows.Count = 0 Then
                    CBCompany.Visible = False
                    Label12.Visible = False
                End If

                Dim CompanyRow As DataRow = CompanyTable.NewRow()
                CompanyRow(Protection.Tamper(118)) = DBNull.Value
                CompanyRow(Protection.Tamper(119)) = Protection.Tamper(116)
                CompanyTable.Rows.Add(CompanyRow)
                CBCompany.DataSource = CompanyTable
                CBCompany.ValueMember = Protection.Tamper(118)
                CBCompany.DisplayMember = Protection.Tamper(119)
                CBCompany.SelectedValue = DBNull.Value

                Dim NeighbourhoodTable As DataTable = ExecuteDataTable(Protection.Tamper(120), True, True, True, 30, False, True)
                Dim NeighbourhoodRow As DataRow = NeighbourhoodTable.NewRow()
                NeighbourhoodRow(Protection.Tamper(121)) = DBNull.Value
                NeighbourhoodRow(Protection.Tamper(115)) = Protection.Tamper(116)
                NeighbourhoodTable.Rows.Add(NeighbourhoodRow)
                CBNeighbourhood.DataSource = NeighbourhoodTable
                CBNeighbourhood.ValueMember = Protection.Tamper(121)
                CBNeighbourhood.DisplayMember = Protection.Tamper(115)
                CBNeighbourhood.SelectedValue = DBNull.Value

                PostalCodeTxt.Text = ""
                FullNameTxt.Text = ""
                AddressTxt.Text = ""
                MobileTxt.Text = ""
                PhoneTxt.Text = ""
                CBCompany.Text = ""
                If IsNothing(CBCompany.SelectedValue) = False Then CBCompany.SelectedValue = DBNull.Value
                CBCompany.SelectedText = ""
                If Not IsNothing(Me.Owner) Then
                    currentFormName = Me.Owner.Name
                    Select Case currentFormName
                        Case My.Forms.CallerForm.Name

                            ' AndAlso skips Substring for numbers shorter than 10 characters,
                            ' which would give a negative start. For an 11-character number, the
                            ' character at index 1 is tested; a 9-character number goes straight
                            ' to PhoneTxt.
                            If CallerInfo.PhoneNumber.Length > 9 AndAlso CallerInfo.PhoneNumber.Substring(CallerInfo.PhoneNumber.Length - 10, 1) = Protection.Tamper(122) Then
                                MobileTxt.Text = CallerInfo.PhoneNumber
                            Else
                                PhoneTxt.Text = CallerInfo.PhoneNumber
                            End If

                    End Select
                End If
            Else
                Me.Text = Protection.Tamper(123)

                ' CInt throws on non-numeric text, and the Catch below reports it.
                CustomerCode = CInt(CustomerCodeTxt.Text)

            End If

            SetDataCombo()


            If CurrentUser.UserType = UserTypes.Limited Then

                Panel_Des.Visible = False
                Panel_Family.Visible = False
                Label12.Text = Protection.Tamper(124)

            End If
            privateFNForChangeLegal = FullNameTxt.Text
            ' Set last, so it stays unset if any step above throws.
            FLoaded = True
        Catch ex As Exception
            ShowException(ex, True)
        End Try
    End Sub

End Class
End Namespace
