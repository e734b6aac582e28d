' Builds a filtered SQL query over the composition view for the report form and runs it. The query
' text is assembled from the method's arguments and from the current state of the form's filter
' controls, so the controls must be set before the call. Each returned row holds bracketed,
' comma-separated lists of products, quantities, costs and categories. The method then splits
' those lists and collects one row per product in an in-memory table, adding up quantities for
' repeated products.
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Imports System.Net.Mail
Imports System.Net.Mime.MediaTypeNames
Namespace RenreNo
Partial Public Class MenuReport
    Inherits System.Windows.Forms.Form

    Private Function GetDtProductComposition(ByVal QR As Integer, ByVal FS_OID As Integer, ByVal timefrom As Integer, ByVal timeto As Integer, ByVal Official As Boolean, ByVal isPartner As Integer) As DataTable
        Dim Query = "Select * from VIEW_Composition_Category Where QRCode = " & QR & " And FS_OID = " & FS_OID
        ' The time filter is added only when the range is narrower than the full day 0 to 2359.
        ' For example, 1100 to 1500 adds exact matches TimeFrom=1100 and TimeTo=1500, not a range
        ' test, while 0 to 2359 adds nothing.
        If timefrom > 0 Or timeto < 2359 Then Query = Query + " and TimeFrom= " & timefrom & " and TimeTo=" & timeto

        If Official = True Then

            Dim StrOrderType = ""
            For i As Integer = 0 To CLOrderType.Items.Count - 1
                If CLOrderType.GetItemChecked(i) Then

                    ' The first checked order type gets no separator and later ones are joined
                    ' with " or ".
                    If StrOrderType = "" Then
                        StrOrderType += ""
                    Else
                        StrOrderType += " or "
                    End If
                    ' Single quotes in the value are doubled so it stays inside the SQL string
                    ' literal.
                    StrOrderType &= "OrderType like '" & Convert.ToString(CLOrderType.Items(i)("OrderType")).Replace("'", "''") & "'"
                End If
            Next
            ' The OR'd order types are wrapped in parentheses so they do not mix with the
            ' surrounding AND conditions.
            If StrOrderType <> "" Then Query += " and (" + StrOrderType & ")"
        End If
        ' A hidden combo, no selection or a DBNull selection adds no filter.
        If CBOrderType.Visible AndAlso CBOrderType.SelectedValue IsNot Nothing AndAlso Not CBOrderType.SelectedValue Is System.DBNull.Value Then
            Query &= " and FS_OTID = " & CBOrderType.SelectedValue
        End If

        If CBPersonalKioskTabletID.Visible AndAlso CBPersonalKioskTabletID.SelectedValue IsNot Nothing AndAlso Not CBPersonalKioskTabletID.SelectedValue Is System.DBNull.Value Then
            Query &= " and OIDPersonalTablet = " & CBPersonalKioskTabletID.SelectedValue
        End If

        If CB_Official.Checked Then
            Query += " and Official = 1"
        End If

        ' A contract number of zero means no contract filter.
        If NUD_ContractNumber.Value > 0 Then
            Query += " And Contract_Number = " & NUD_ContractNumber.Value
        End If

        ' If both this partner combo and CBCompany are set, two FS_OIDCompanyPartner conditions
        ' are ANDed, so different ids return no rows.
        If CBCompanyPartner.Visible AndAlso CBCompanyPartner.Text <> "" AndAlso CBCompanyPartner.SelectedValue IsNot Nothing Then
            Query &= " and FS_OIDCompanyPartner = " & CBCompanyPartner.SelectedValue
        End If

        ' A positive customer code takes the place of the CBCompany filter. Both CBCompany
        ' branches add the same condition.
        If CustomerCodeVal.Value > 0 Then
            Query += " And CustomerCode = " & CustomerCodeVal.Value & " "
        Else
            If QR_Scelta = QR_Costanti.MultiTavolo AndAlso CBCompany.Text <> "" AndAlso CBCompany.SelectedValue IsNot Nothing Then
                Query &= " and FS_OIDCompanyPartner = " & CBCompany.SelectedValue
            ElseIf CBCompany.Text <> "" AndAlso CBCompany.SelectedValue IsNot Nothing Then
                Query &= " and FS_OIDCompanyPartner = " & CBCompany.SelectedValue & " "
            End If
        End If

        Dim DtComposition As DataTable = SQLBase.EseguiDt(sqlCGDV & Query, True, True, True, 30, False, True)

        ' Holds one row per product id, merged across all rows of the query result.
        Dim DtCompositionGroup As New DataTable
        Dim Columnno = DtCompositionGroup.Columns.Add("Columnid", GetType(Int64))
        Dim ColumnFatherId = DtCompositionGroup.Columns.Add("FatherId", GetType(Int64))
        Dim ColumnFS_OIDProduct = DtCompositionGroup.Columns.Add("FS_OIDProduct", GetType(Int64))
        Dim ColumnProduct = DtCompositionGroup.Columns.Add("Product", GetType(Int64))
        Dim ColumnQty = DtCompositionGroup.Columns.Add("Qty", GetType(Decimal))
        Dim ColumnSale = DtCompositionGroup.Columns.Add("NewPrice", GetType(Int64))
        Dim ColumnSaleCent = DtCompositionGroup.Columns.Add("Cost2", GetType(Int64))
        Dim ColumnGroupRow = DtCompositionGroup.Columns.Add("GroupRow", GetType(Int64))
        Dim ColumnCategory = DtCompositionGroup.Columns.Add("Category", GetType(Int64))
        Dim ColumnQtyConstraint = DtCompositionGroup.Columns.Add("QtyConstraint", GetType(Int64))

        Dim ColumnIdLine = DtCompositionGroup.Columns.Add("IdLine", GetType(Int64))
        Dim ColumnGroupName = DtCompositionGroup.Columns.Add("GroupName")
        Dim ColumnNCategory = DtCompositionGroup.Columns.Add("NCategory", GetType(Integer))
        Dim ColumnNDoingSubGroup = DtCompositionGroup.Columns.Add("NGroup", GetType(Integer))
        Dim ColumnNCategorySubGroup = DtCompositionGroup.Columns.Add("NCategorySubGroup", GetType(Integer))
        Dim ColumnNProductSubGroup = DtCompositionGroup.Columns.Add("NProductSubGroup", GetType(Integer))
        Dim ColumnCategoryProductFromSubGroup = DtCompositionGroup.Columns.Add("CategoryProductFromSubGroup")
        Dim ColumnCategorySubGroupIndex = DtCompositionGroup.Columns.Add("CategorySubGroupIndex", GetType(Integer))
        Dim ColumnProductPrice = DtCompositionGroup.Columns.Add("ProductPrice", GetType(Decimal))

        For i As Integer = 0 To DtComposition.Rows.Count - 1

            ' Each column holds a bracketed list, for example "[3,5]", which becomes {"3","5"}.
            ' The arrays are read in parallel by index j, and the product list sets the count, so
            ' shorter lists raise an index error.
            Dim Categorie = DtComposition.Rows(i)("CATEGORY_ID").ToString.Replace("[", "").Replace("]", "").Split(",")
            Dim Prodotti = DtComposition.Rows(i)("PRODUCT_ID").ToString.Replace("[", "").Replace("]", "").Split(",")
            Dim Qty = DtComposition.Rows(i)("PRODUCT_QTY").ToString.Replace("[", "").Replace("]", "").Split(",")
            Dim Prezzi = DtComposition.Rows(i)("PRODUCT_COST").ToString.Replace("[", "").Replace("]", "").Split(",")
            Dim IdGruppi = DtComposition.Rows(i)("PRODUCT_CATEGORY_GROUP_ID").ToString.Replace("[", "").Replace("]", "").Split(",")

            Dim Counter As Integer = Prodotti.Length - 1
            For j As Integer = 0 To Counter
                Dim cerca = "FS_OIDProduct =" & Prodotti(j)
                Dim linesfound As DataRow()
                linesfound = DtCompositionGroup.Select(cerca)
                ' A product already present only adds to its Qty. For example, product 7 with 2
                ' and then 3 gives 5.
                If linesfound.Count > 0 Then
                    DtCompositionGroup.Rows(DtCompositionGroup.Rows.IndexOf(linesfound(0)))("Qty") += Qty(j)
                Else
                    Dim NewRowP = DtCompositionGroup.NewRow
                    NewRowP("FatherId") = Prodotti(j)
                    NewRowP("FS_OIDProduct") = Prodotti(j)
                    NewRowP("Qty") = Qty(j)
                    NewRowP("Product") = Prodotti(j)
                    ' Cost2 is the price times the category value divided by 100. For example, 250
                    ' and 10 give 25.
                    NewRowP("Cost2") = Prezzi(j) * Categorie(j) / 100

                    DtCompositionGroup.Rows.Add(NewRowP)
                End If
            Next
        Next

        Return DtComposition
    End Function
End Class

End Namespace
