Imports ValtetecSystem

Namespace RenreNo
''' <summary>
''' A search dialog for picking a customer, or for Stuff an item or item group: the caller sets
''' theTypeID before showing it, the user types text and presses Enter or the search button, and the
''' grid is filled from a query chosen by theTypeID. Clicking a data row, or adding a customer
''' through CustomerFrm, stores CustomerCode and the row in ro and closes the dialog with OK, so
''' callers read those two fields only after an OK result. Load also uses theTypeID to hide the add
''' button and, for AllCustomer, to show every customer at once. Escape closes the form.
''' </summary>
Public Class SelectCustomer
    ''' <summary>
    ''' Read from the CustomerCodeCol column of the clicked row, or taken from CustomerFrm after an
    ''' add.
    ''' </summary>
    Public CustomerCode As Integer
    ''' <summary>
    ''' The whole chosen row, so callers can read any column the current query returned, not just
    ''' the code.
    ''' </summary>
    Public ro As DataRow

    Enum TypeID
        Non
        Company
        Customer
        Stuff
        Address
        AllCustomer
    End Enum
    ''' <summary>
    ''' Defaults to Non, the first enum member, if the caller never sets it.
    ''' </summary>
    Public theTypeID As TypeID


    Private Sub SelectCustomer_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    Private Sub DGVCustomer_CellClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVCustomer.CellClick
        ' A RowIndex of -1 means the header was clicked, which selects nothing.
        If e.RowIndex > -1 Then
            CustomerCode = sender.Rows(e.RowIndex).Cells(CustomerCodeCol.Name).Value
            ' DataBoundItem is a DataRowView only because DataSource is always set to a DataTable.
            ro = CType(sender.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
            ' Setting DialogResult on a form shown with ShowDialog closes it and returns OK to the
            ' caller.
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
    Private Sub SearchCustomerTxt_GotFocus(sender As Object, e As EventArgs) Handles SearchCustomerTxt.GotFocus
        KeyboardToFarsi()
    End Sub
    Private Sub SearchCustomerTxt_KeyDown(sender As TextBox, e As KeyEventArgs) Handles SearchCustomerTxt.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter and the search button run the same search with the text box as sender.
            Searchtxt_Click(SearchCustomerTxt, Nothing)
        End If
    End Sub

    Private Sub SearchCustomer_Click(sender As Button, e As EventArgs) Handles SearchCustomerButt.Click
        Searchtxt_Click(SearchCustomerTxt, Nothing)
    End Sub
    Sub Searchtxt_Click(sender As TextBox, e As EventArgs)
        Dim theTable As DataTable = Nothing
        Try
            ' Doubling single quotes keeps the text inside the SQL string literals, so O'Neil
            ' becomes O''Neil.
            Dim searchText As String = sender.Text.Replace("'", "''")
            If theTypeID = TypeID.Non Then
                ' ID, name and phone numbers match by prefix, while Address and ElseTels match
                ' anywhere in the field. For example, 09 finds mobiles starting with 09 and any
                ' address containing 09. For the FullName test only, spaces are swapped for
                ' another character.
                Dim query As String = "(CustomerID LIKE '" & searchText & "%') OR (FullName LIKE '" & searchText.Replace(" ", "‌") & "%') OR (Phone LIKE '" & searchText & "%') OR (Mobile LIKE '" & searchText & "%') OR (Address LIKE '%" & searchText & "%') OR (ElseTels LIKE '%" & searchText & "%')"
                ' The constant 1 AS IsCurrentOrder gives every row the same value, so the order
                ' falls back to CustomerCode ascending.
                theTable = LoadAnyQuery("SELECT CustomerCode, CustomerID, PostalCode, Age, FullName, Phone, Mobile, Address,1 AS IsCurrentOrder ,CompanyID, CourierCost, RegistrationDate, Description, DiscountPercent , MelliCode, ElseTels, FavoriteFood, CharacterType, CulturalBrigade, EconomicBrigade, NeighbourhoodID, Sex, Married, Infant, Child, BirthDate, MarriageDate FROM Customer WHERE " & query & " ORDER BY IsCurrentOrder DESC, CustomerCode ASC", True, True, True, 30, False, True)
            ElseIf theTypeID = TypeID.AllCustomer Then
                Dim query As String = "(CustomerID LIKE '" & searchText & "%') OR (FullName LIKE '" & searchText.Replace(" ", "‌") & "%') OR (Phone LIKE '" & searchText & "%') OR (Mobile LIKE '" & searchText & "%') OR (Address LIKE '%" & searchText & "%') OR (ElseTels LIKE '%" & searchText & "%')"
                ' SELECT * returns every column, and the order uses whatever IsCurrentOrder the
                ' table itself holds.
                theTable = LoadAnyQuery("SELECT * FROM Customer WHERE " & query & " ORDER BY IsCurrentOrder DESC, CustomerCode ASC", True, True, True, 30, False, True)
            ElseIf theTypeID = TypeID.Company Then
                ' Unlike Non, the name matches anywhere in FullName, and CustomerID is not
                ' searched.
                Dim query As String = "((FullName LIKE '%" & searchText & "%') OR (FullName LIKE '" & searchText.Replace(" ", "‌") & "%') OR (Phone LIKE '" & searchText & "%') OR (Mobile LIKE '" & searchText & "%') OR (Address LIKE '%" & searchText & "%') OR (ElseTels LIKE '%" & searchText & "%'))"
                theTable = LoadAnyQuery("SELECT CustomerCode, CustomerID, PostalCode, Age, FullName, Phone, Mobile, Address,1 AS IsCurrentOrder ,CompanyID, CourierCost, RegistrationDate, Description, DiscountPercent , MelliCode, ElseTels, FavoriteFood, CharacterType, CulturalBrigade, EconomicBrigade, NeighbourhoodID, Sex, Married, Infant, Child, BirthDate, MarriageDate FROM Customer WHERE " & query & " ORDER BY IsCurrentOrder DESC, CustomerCode ASC", True, True, True, 30, False, True)
            ElseIf theTypeID = TypeID.Customer Then
                Dim query As String = "((CustomerID LIKE '" & searchText & "%') OR (FullName LIKE '" & searchText.Replace(" ", "‌") & "%') OR (Phone LIKE '" & searchText & "%') OR (Mobile LIKE '" & searchText & "%') OR (Address LIKE '%" & searchText & "%') OR (ElseTels LIKE '%" & searchText & "%'))"
                theTable = LoadAnyQuery("SELECT CustomerCode, CustomerID, PostalCode, Age, FullName, Phone, Mobile, Address,1 AS IsCurrentOrder ,CompanyID, CourierCost, RegistrationDate, Description, DiscountPercent , MelliCode, ElseTels, FavoriteFood, CharacterType, CulturalBrigade, EconomicBrigade, NeighbourhoodID, Sex, Married, Infant, Child, BirthDate, MarriageDate FROM Customer WHERE " & query & " ORDER BY IsCurrentOrder DESC, CustomerCode ASC", True, True, True, 30, False, True)
            ElseIf theTypeID = TypeID.Stuff Then
                ' Only Title is searched in stuffs, and the two Title substring tests are the
                ' same.
                Dim qu As String = "(Title LIKE '%" & searchText & "%') OR (Title LIKE '" & searchText.Replace(" ", "‌") & "%') OR (Title LIKE '%" & searchText & "%')"
                theTable = LoadAnyQuery("SELECT * FROM stuffs WHERE " & qu & " ORDER BY IsCurrentOrder DESC, CustomerCode ASC", True, True, True, 30, False, True)
                qu = "(Title LIKE '%" & searchText & "%') OR (Title LIKE '" & searchText.Replace(" ", "‌") & "%') OR (Code LIKE '%" & searchText & "%')"
                ' Merge adds the matching group rows after the item rows, so both kinds share one
                ' grid.
                theTable.Merge(CType(LoadAnyQuery("SELECT * FROM StuffsGroups WHERE " & qu & " ORDER BY IsCurrentOrder DESC, CustomerCode ASC", True, True, True, 30, False, True), DataTable))
            ElseIf theTypeID = TypeID.Address Then
            End If
            ' In Address mode theTable stays Nothing, which empties the grid.
            DGVCustomer.DataSource = theTable
        Catch ex As Exception
            ' A failed query is logged, and the grid keeps its previous contents.
            WriteToErrorLogFile(ex, True)
        End Try
    End Sub

    Private Sub AddButt_Click(sender As Object, e As EventArgs) Handles AddButt.Click
        CustomerFrm.Close()
        If theTypeID = TypeID.Company Then
            ' Preselects the legal-entity option when the dialog is picking a company.
            CustomerFrm.RB_Legal.Checked = True
        End If
        If CustomerFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Me.SearchCustomerTxt.Text = ""
            ' Reloading by the new code gives ro a full Customer row, just as a grid click would.
            Dim theTable As DataTable = LoadAnyQuery("SELECT * FROM Customer WHERE CustomerCode=" & CustomerFrm.CustomerCode, True, True, True, 30, False, True)
            CustomerCode = CustomerFrm.CustomerCode
            ro = theTable.Rows(0)
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub SelectCustomer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' With KeyPreview on, the form's KeyDown sees Escape even while the text box or grid has
        ' focus.
        Me.KeyPreview = True
        If theTypeID = TypeID.Non Then
            AddButt.Visible = False
        ElseIf theTypeID = TypeID.AllCustomer Then
            AddButt.Visible = False
            ' WHERE 0=1 returns no rows but keeps the Customer schema, so the extra row gets the
            ' real columns.
            Dim dt As DataTable = LoadAnyQuery("SELECT * FROM Customer WHERE 0=1", True, True, True, 30, False, True)
            Dim row As DataRow = dt.NewRow
            ' This row, with code 0, is placed before all real customers.
            row("CustomerCode") = 0
            row("FullName") = "فروشگاه"
            dt.Rows.Add(row)
            ' Merge appends every customer after that first row.
            dt.Merge(CType(LoadAnyQuery("SELECT * FROM Customer", True, True, True, 30, False, True), DataTable))
            DGVCustomer.DataSource = dt
        End If
    End Sub
End Class
End Namespace
