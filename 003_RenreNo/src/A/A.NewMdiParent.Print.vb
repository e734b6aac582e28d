' Loads one order for display and printing, starting from a grid row the user picked. The order is
' found in the local database, merged with the grid's current values and copied into fields of XX
' and a fresh promo object. The method then sets a status label and total text boxes, and builds
' the returned item table through other BindingDgvDictionaryPrint overloads. It shares
' My.Forms.frmMain.DGVOrdersIndex with later calls: each case writes the column suffix it chose
' back there. Any failure is logged through ConnectionLocal.SaveErrors and gives Nothing instead
' of a table.
Imports System.Drawing.Printing
Imports CalraRel
Imports LanviRa
Imports System.ComponentModel
Imports OnBarcode.Barcode
Imports System.Data.SqlClient
Imports System.Runtime.Serialization.Json
Imports System.Math
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports TaxCollectData.Library.TaxCollect
Imports Newtonsoft.Json
Imports System.Reflection
Imports SergeUtils

Namespace A
Partial Module NewMdiParent
    ''' <summary>
    ''' Returns the item DataTable for the order behind NewRow, or Nothing on any error or when the
    ''' order has no dish list. PrintCheck is only passed on to the final overload call.
    ''' </summary>
    Public Function BindingDgvDictionaryPrint(ItemDictionaryPrint As String,
                                              NewRow As DataGridViewRow,
                                              ByRef DGVDictionary As DataGridView,
                                              ByRef PromocodeCostTxt As TextBox,
                                              ByRef TextBox11 As TextBox,
                                              ByRef PromocodeCost As TextBox,
                                              ByRef TextBox12 As TextBox,
                                              ByRef TextBox13 As TextBox,
                                              PrintCheck As Boolean
                                             )

        ' The outer Try covers the lookup and field copying. A missing cell, a DBNull in a column
        ' read without a check, or a badly formed payment entry all end up here.
        Try

            ' Starts from the suffix saved by an earlier call, so Case "" below reuses the
            ' previous choice.
            Dim DGVOrdersIndex As String = My.Forms.frmMain.DGVOrdersIndex
            ' Each named case sets the column suffix used to find the order key and switches the
            ' print-related grid columns. Two of the columns are hidden for manager-root users.
            Select Case ItemDictionaryPrint
                ' An empty selection changes neither the suffix nor column visibility.
                Case ""

                Case gLanguage.TextByid(640908)
                    DGVOrdersIndex = ""
                    DGVDictionary.Columns(gLanguage.TextByid(8246)).Visible = True
                    DGVDictionary.Columns(gLanguage.TextByid(232152)).Visible = Not gINI.ManagerRoot
                    DGVDictionary.Columns(gLanguage.TextByid(232232)).Visible = Not gINI.ManagerRoot
                Case gLanguage.TextByid(851768)
                    DGVOrdersIndex = gLanguage.TextByid(25083)
                    DGVDictionary.Columns(gLanguage.TextByid(8246)).Visible = True ''Print
                    DGVDictionary.Columns(gLanguage.TextByid(232152)).Visible = Not gINI.ManagerRoot
                    DGVDictionary.Columns(gLanguage.TextByid(232232)).Visible = Not gINI.ManagerRoot
                Case gLanguage.TextByid(851801)
                    DGVOrdersIndex = gLanguage.TextByid(168231)
                    DGVDictionary.Columns(gLanguage.TextByid(8246)).Visible = False ''Print
                    DGVDictionary.Columns(gLanguage.TextByid(232152)).Visible = False
                    DGVDictionary.Columns(gLanguage.TextByid(232232)).Visible = False

            End Select
            ' The order key comes from the cell named by a fixed prefix plus DGVOrdersIndex, so
            ' the chosen case decides which column of NewRow identifies the order. A Nothing cell
            ' value makes ToString throw, which the outer Catch handles.
            Dim sqlOrder As String = gLanguage.TextByid(851836) & NewRow.Cells(gLanguage.TextByid(144500) & DGVOrdersIndex).Value.ToString & gLanguage.TextByid(3647)
            Dim dtx2 As DataTable = ConnectionLocal.GetSQLTable(sqlOrder, True)

            If dtx2.Rows.Count > 0 Then
                ' When the source grid has this column, values from the grid overwrite the freshly
                ' loaded ones. This only changes the in-memory DataTable row; this method does not
                ' write it back.
                If NewRow.DataGridView.Columns.Contains(gLanguage.TextByid(144825)) Then
                    dtx2.Rows(0)(gLanguage.TextByid(144810)) = NewRow.Cells(gLanguage.TextByid(144825)).Value
                    dtx2.Rows(0)(gLanguage.TextByid(1183)) = NewRow.Cells(gLanguage.TextByid(169483)).Value
                    dtx2.Rows(0)(gLanguage.TextByid(144867)) = NewRow.Cells(gLanguage.TextByid(135475)).Value
                    dtx2.Rows(0)(gLanguage.TextByid(148757)) = NewRow.Cells(gLanguage.TextByid(148782)).Value
                    ' This last overlay is applied only when the query result has that column.
                    If dtx2.Columns.Contains(gLanguage.TextByid(148705)) Then
                        dtx2.Rows(0)(gLanguage.TextByid(148705)) = NewRow.Cells(gLanguage.TextByid(148728)).Value
                    End If
                End If
            End If
            ' When no order is found, a detached new row is used instead. Its fields are DBNull
            ' unless the table defines defaults, so the checks below fall back to zero, Guid.Empty
            ' or earlier values.
            Dim DtvRow As DataRow = If(dtx2.Rows.Count = 0, dtx2.NewRow, dtx2.Rows(0))

            ' Saves the chosen suffix so the next call with an empty selection reuses it.
            My.Forms.frmMain.DGVOrdersIndex = DGVOrdersIndex
            If DtvRow(gLanguage.TextByid(144521)) Is DBNull.Value Then
                XX.OrderID = 0
            Else
                XX.OrderID = DtvRow(gLanguage.TextByid(144521))
            End If
            If DtvRow(gLanguage.TextByid(851927)) Is DBNull.Value Then
                XX.OrderDept = 0
            Else
                XX.OrderDept = DtvRow(gLanguage.TextByid(851927))
            End If
            If DtvRow(gLanguage.TextByid(51832)) Is DBNull.Value Then
                XX.OrderUser = 0
            Else
                XX.OrderUser = DtvRow(gLanguage.TextByid(51832))
            End If
            If DtvRow(gLanguage.TextByid(51931)) Is DBNull.Value Then
                ' New Guid is Guid.Empty.
                XX.GuidOrderID = New Guid
            Else
                XX.GuidOrderID = DtvRow(gLanguage.TextByid(51931))
            End If

            XX.Paym = New RenreNo.Payment(0) {}

            Dim Paym As New List(Of RenreNo.Payment)
            If DtvRow(gLanguage.TextByid(148426)) Is DBNull.Value Then
            Else
                ' The payment column holds comma-separated entries, each colon-separated. For
                ' example, "1:500:R7:3" gives PayBillTypeID 1, Amount 500, RRN "R7" and AccountID
                ' 3.
                For Each sMoneyPasw As String In DtvRow(gLanguage.TextByid(148426)).ToString.Split(",")
                    Dim PaymC As New RenreNo.Payment
                    PaymC.PayBillTypeID = sMoneyPasw.Split(":")(0)
                    PaymC.Amount = sMoneyPasw.Split(":")(1)
                    PaymC.RRN = sMoneyPasw.Split(":")(2)
                    PaymC.AccountID = sMoneyPasw.Split(":")(3)
                    ' Fields five to seven are optional and are assigned only when present and
                    ' non-empty. An entry with fewer than four parts throws on the index and goes
                    ' to the outer Catch.
                    If sMoneyPasw.Split(":").Length > 4 AndAlso sMoneyPasw.Split(":")(4) <> "" Then PaymC.DueDate = sMoneyPasw.Split(":")(4)
                    If sMoneyPasw.Split(":").Length > 5 AndAlso sMoneyPasw.Split(":")(5) <> "" Then PaymC.Description = sMoneyPasw.Split(":")(5)
                    If sMoneyPasw.Split(":").Length > 6 AndAlso sMoneyPasw.Split(":")(6) <> "" Then PaymC.PayTypeID = sMoneyPasw.Split(":")(6)

                    Paym.Add(PaymC)
                Next
            End If
            ' A DBNull payment column leaves an empty array here.
            XX.Paym = Paym.ToArray

            XX.PosDish = If(DtvRow.Table.Columns.Contains(gLanguage.TextByid(851954)) AndAlso DtvRow(gLanguage.TextByid(851954)) IsNot DBNull.Value, DtvRow(gLanguage.TextByid(851954)), 0)

            ' Removes every occurrence of a fixed substring from the stored text before assigning
            ' it. A missing column or DBNull gives 0.
            XX.NumberPin = If(DtvRow.Table.Columns.Contains(gLanguage.TextByid(144598)) AndAlso DtvRow(gLanguage.TextByid(144598)) IsNot DBNull.Value, DtvRow(gLanguage.TextByid(144598)).ToString.Replace(gLanguage.TextByid(135191), ""), 0)
            XX.PinID = If(DtvRow.Table.Columns.Contains(gLanguage.TextByid(51912)) AndAlso DtvRow(gLanguage.TextByid(51912)) IsNot DBNull.Value, DtvRow(gLanguage.TextByid(51912)).ToString.Replace(gLanguage.TextByid(28595), ""), 0)

            ' Unlike most fields below, NumberPinQR, Price, Location, StolID, NameDish and
            ' ISOPBundls are not reset when their value is DBNull. They keep whatever XX held from
            ' an earlier call.
            If Not (DtvRow(gLanguage.TextByid(406)) Is DBNull.Value) Then
                XX.NumberPinQR = CType(DtvRow(gLanguage.TextByid(406)), String)

            End If

            If Not DtvRow(gLanguage.TextByid(49482)) Is DBNull.Value Then XX.Price = CType(DtvRow(gLanguage.TextByid(49482)), Int64)

            If Not DtvRow(gLanguage.TextByid(232967)) Is DBNull.Value Then XX.Location = CType(DtvRow(gLanguage.TextByid(232967)), Integer)

            If DtvRow.Table.Columns.Contains(gLanguage.TextByid(185116)) AndAlso Not DtvRow(gLanguage.TextByid(185116)) Is DBNull.Value Then
                XX.Stol = CType(DtvRow(gLanguage.TextByid(185116)), String)
            Else
                XX.Stol = Nothing
            End If

            If DtvRow.Table.Columns.Contains(gLanguage.TextByid(270244)) AndAlso Not DtvRow(gLanguage.TextByid(270244)) Is DBNull.Value Then XX.StolID = CType(DtvRow(gLanguage.TextByid(270244)), Integer)
            If DtvRow.Table.Columns.Contains(gLanguage.TextByid(10565)) AndAlso Not DtvRow(gLanguage.TextByid(10565)) Is DBNull.Value Then XX.NameDish = CType(DtvRow(gLanguage.TextByid(10565)), String)

            ' ISFiskal, Zakaz, Promotional, Discount and Student are reset to False or 0 when
            ' missing, so nothing carries over from the previous order.
            If DtvRow.Table.Columns.Contains(gLanguage.TextByid(235288)) AndAlso Not DtvRow(gLanguage.TextByid(235288)) Is DBNull.Value Then XX.ISFiskal = CType(DtvRow(gLanguage.TextByid(235288)), Boolean) Else XX.ISFiskal = False

            If DtvRow.Table.Columns.Contains(gLanguage.TextByid(265203)) AndAlso Not DtvRow(gLanguage.TextByid(265203)) Is DBNull.Value Then XX.ISOPBundls = CType(DtvRow(gLanguage.TextByid(265203)), Integer)

            If DtvRow.Table.Columns.Contains(gLanguage.TextByid(193916)) AndAlso Not DtvRow(gLanguage.TextByid(193916)) Is DBNull.Value Then XX.Zakaz = CType(DtvRow(gLanguage.TextByid(193916)), Integer) Else XX.Zakaz = 0

            ' PromoShort is cleared first and stays empty unless the promo condition below holds.
            XX.PromoShort = ""
            If DtvRow.Table.Columns.Contains(gLanguage.TextByid(178737)) AndAlso Not DtvRow(gLanguage.TextByid(178737)) Is DBNull.Value Then XX.Promotional = CType(DtvRow(gLanguage.TextByid(178737)), Integer) Else XX.Promotional = 0
            If DtvRow.Table.Columns.Contains(gLanguage.TextByid(21740)) AndAlso Not DtvRow(gLanguage.TextByid(21740)) Is DBNull.Value Then XX.Discount = CType(DtvRow(gLanguage.TextByid(21740)), Int64) Else XX.Discount = 0

            ' A new promo object per call, so no earlier promotional state survives.
            promo = New PromotionalClass
            If DtvRow.Table.Columns.Contains(gLanguage.TextByid(21675)) AndAlso Not DtvRow(gLanguage.TextByid(21675)) Is DBNull.Value Then
                promo.AortB = CType(DtvRow(gLanguage.TextByid(21675)), Integer)
                ' PromoA reuses the same column as NumberPinQR, falling back to an empty string.
                promo.PromoA = If(DtvRow(gLanguage.TextByid(406)) IsNot DBNull.Value, DtvRow(gLanguage.TextByid(406)), "")
            Else
                promo.AortB = 0
            End If

            If DtvRow.Table.Columns.Contains(gLanguage.TextByid(4417)) AndAlso Not DtvRow(gLanguage.TextByid(4417)) Is DBNull.Value Then XX.Student = CType(DtvRow(gLanguage.TextByid(4417)), Integer) Else XX.Student = 0
            ' The promo text is built only when this column, with a fixed substring removed, is
            ' still non-empty. A DBNull value becomes "" and skips it.
            If DtvRow.Table.Columns.Contains(gLanguage.TextByid(21675)) AndAlso DtvRow(gLanguage.TextByid(21675)).ToString.Replace(gLanguage.TextByid(3402), "") <> "" Then

                ' In the ManagerKalkulator place, each line is added only for a non-null column.
                ' Otherwise a fixed four-line layout with SiteLanguage labels is used.
                If gINI.FiskalSRB = AppPlace.ManagerKalkulator Then
                    XX.PromoShort = If(DtvRow(gLanguage.TextByid(185116)) IsNot DBNull.Value, gLanguage.TextByid(851977) & DtvRow(gLanguage.TextByid(185116)) & vbCr & vbLf, "") &
                        If(DtvRow(gLanguage.TextByid(236156)) IsNot DBNull.Value, gLanguage.TextByid(851992) & DtvRow(gLanguage.TextByid(236156)) & vbCr & vbLf, "") &
                        If(DtvRow(gLanguage.TextByid(537975)) IsNot DBNull.Value, gLanguage.TextByid(852003) & DtvRow(gLanguage.TextByid(537975)) & vbCr & vbLf, "") &
                        If(DtvRow(gLanguage.TextByid(406)) IsNot DBNull.Value, gLanguage.TextByid(852022) & DtvRow(gLanguage.TextByid(406)) & vbCr & vbLf, "")

                Else
                    ' The fourth line falls back to a second column when the first is DBNull. A
                    ' promocode line from NewCheckPromocode is appended only when the Promotional
                    ' column exists and is non-null.
                    XX.PromoShort = SiteLanguage(148) & gLanguage.TextByid(198637) & DtvRow(gLanguage.TextByid(236156)) & vbCr & vbLf &
                                           SiteLanguage(149) & gLanguage.TextByid(198637) & DtvRow(gLanguage.TextByid(21675)) & vbCr & vbLf &
                                           SiteLanguage(150) & gLanguage.TextByid(198637) & DtvRow(gLanguage.TextByid(406)) & vbCr & vbLf &
                                           SiteLanguage(151) & gLanguage.TextByid(198637) & If(DtvRow(gLanguage.TextByid(21700)) Is DBNull.Value, DtvRow(gLanguage.TextByid(852049)), DtvRow(gLanguage.TextByid(21700))) &
                                           If(DtvRow.Table.Columns.Contains(gLanguage.TextByid(178737)) AndAlso DtvRow(gLanguage.TextByid(178737)) IsNot DBNull.Value, gLanguage.TextByid(61103) & SiteLanguage(152) & gLanguage.TextByid(198637) & NewCheckPromocode(CType(DtvRow(gLanguage.TextByid(178737)), Integer)), "")

                End If
            End If

            ' Shows the order id, which is 0 when no order was found.
            TextBox12.Text = SiteLanguage(157) & gLanguage.TextByid(220708) & XX.OrderID & gLanguage.TextByid(13310)

            ' Shows the same value used for NumberPin, without the substring removal.
            My.Forms.frmMain.OrderTimeTxt.Text = If(DtvRow.Table.Columns.Contains(gLanguage.TextByid(144598)) AndAlso DtvRow(gLanguage.TextByid(144598)) IsNot DBNull.Value, DtvRow(gLanguage.TextByid(144598)), 0)

            ' The overload taking a DataRow builds the dish list that drives both the totals and
            ' the returned table.
            XX.Dictionary = BindingDgvDictionaryPrint(DtvRow, True)

            ' The inner Try keeps errors in labels and totals from stopping the item table from
            ' being built.
            Try
                Dim TotalCount As Boolean
                Dim ReturnCount As Boolean
                Dim BonusCardNumber As Integer

                If Not DtvRow(gLanguage.TextByid(148891)) Is DBNull.Value Then TotalCount = CType(DtvRow(gLanguage.TextByid(148891)), Boolean)
                If Not DtvRow(gLanguage.TextByid(148855)) Is DBNull.Value Then ReturnCount = CType(DtvRow(gLanguage.TextByid(148855)), Boolean)
                If DtvRow.Table.Columns.Contains(gLanguage.TextByid(852068)) AndAlso Not DtvRow(gLanguage.TextByid(852068)) Is DBNull.Value Then BonusCardNumber = CType(DtvRow(gLanguage.TextByid(852068)), Integer)

                ' The status label follows a priority order: TotalCount gives red, else a positive
                ' bonus card number gives black, else ReturnCount gives green, else blue-violet.
                ' The text comes from fixed text when the label's Tag matches a given value,
                ' otherwise from SiteLanguage.
                If TotalCount Then
                    If PromocodeCostTxt.Tag = gLanguage.TextByid(852093) Then
                        PromocodeCostTxt.Text = gLanguage.TextByid(852100)
                    Else
                        PromocodeCostTxt.Text = SiteLanguage(139)
                    End If
                    PromocodeCostTxt.ForeColor = Color.Red
                Else
                    If BonusCardNumber > 0 Then
                        If PromocodeCostTxt.Tag = gLanguage.TextByid(852093) Then
                            PromocodeCostTxt.Text = gLanguage.TextByid(641266)
                        Else
                            PromocodeCostTxt.Text = SiteLanguage(140)
                        End If
                        PromocodeCostTxt.ForeColor = Color.Black
                    Else
                        If ReturnCount Then
                            If PromocodeCostTxt.Tag = gLanguage.TextByid(852093) Then
                                PromocodeCostTxt.Text = gLanguage.TextByid(852117)
                            Else
                                PromocodeCostTxt.Text = SiteLanguage(141)
                            End If
                            PromocodeCostTxt.ForeColor = Color.Green
                        Else
                            If PromocodeCostTxt.Tag = gLanguage.TextByid(852093) Then
                                PromocodeCostTxt.Text = gLanguage.TextByid(852126)
                            Else
                                PromocodeCostTxt.Text = SiteLanguage(142)
                            End If
                            PromocodeCostTxt.ForeColor = Color.BlueViolet
                        End If
                    End If
                End If

                Dim Sum_Bonus As Decimal = 0
                Dim Sum_Skidka As Decimal = 0
                Dim sum_talon As Decimal = 0

                ' CountSumX is 1, so the rounding below rounds to whole units.
                Dim CountSumX As Decimal = 1
                If XX.Dictionary IsNot Nothing Then
                    For Each ValueDictionary2 As ConnectionLocal.DishInfo In XX.Dictionary
                        ' For a dish with NumberPin 2, Price 1000, Discount 10 and Promotional 5,
                        ' this line adds 2000 to Sum_Bonus.
                        Sum_Bonus += ValueDictionary2.NumberPin * ValueDictionary2.Price
                        ' With the same dish, this adds 2000 * 0.1 = 200 to sum_talon.
                        sum_talon += (ValueDictionary2.NumberPin * ValueDictionary2.Price) * (ValueDictionary2.Discount / 100)
                        ' With the same dish, this adds 2000 * 0.9 * 5 / 100 = 90 to Sum_Skidka,
                        ' so the promotional percent applies after the discount.
                        Sum_Skidka += (ValueDictionary2.NumberPin * ValueDictionary2.Price * (1 - ValueDictionary2.Discount / 100) * ValueDictionary2.Promotional) / 100
                    Next
                End If
                ' This value is added without a DBNull check; a DBNull throws and the inner Catch
                ' handles it.
                Sum_Skidka += DtvRow(gLanguage.TextByid(148923))

                ' A non-null stored price replaces the per-dish discount total computed above.
                If Not DtvRow(gLanguage.TextByid(49482)) Is DBNull.Value Then sum_talon = DtvRow(gLanguage.TextByid(49482))
                ' Convert.ToInt64 rounds half to even, so 90.5 becomes 90 and 91.5 becomes 92.
                Sum_Skidka = CountSumX * Convert.ToInt64((Sum_Skidka / CountSumX))
                Sum_Bonus = CountSumX * Convert.ToInt64((Sum_Bonus) / CountSumX)
                ' Amounts are divided by ConnectionLocal.CourseCurrency and rounded again for
                ' display. Each text box is skipped when the caller passes Nothing.
                If PromocodeCost IsNot Nothing Then PromocodeCost.Text = Convert.ToInt64(sum_talon / ConnectionLocal.CourseCurrency).ToString(gLanguage.TextByid(3733))
                If TextBox11 IsNot Nothing Then TextBox11.Text = Convert.ToInt64(Sum_Bonus / ConnectionLocal.CourseCurrency).ToString(gLanguage.TextByid(3733))
                If TextBox13 IsNot Nothing Then TextBox13.Text = Convert.ToInt64(Sum_Skidka / ConnectionLocal.CourseCurrency).ToString(gLanguage.TextByid(11873))


            Catch ex As Exception
                ' The error is tagged with a fixed source text so logs can tell this inner block
                ' from the outer one.
                ex.Source = gLanguage.TextByid(852139)
                ConnectionLocal.SaveErrors(ex, True)
            End Try

            ' Nothing is returned when no dish list was built. Otherwise the array overload builds
            ' the table with PrintCheck.
            Dim Items As DataTable = If(XX.Dictionary Is Nothing, Nothing, BindingDgvDictionaryPrint(XX.Dictionary.ToArray, PrintCheck))

            Return Items


        Catch ex As Exception
            ' After logging, callers receive Nothing and must handle it.
            ex.Source = gLanguage.TextByid(852178)
            ConnectionLocal.SaveErrors(ex, True)
            Return Nothing
        End Try

    End Function
End Module
End Namespace
