' Turns one stored order row into a list of order lines. Each per-line column holds a
' comma-separated list that is read as text, has its outer brackets stripped and is parsed into an
' array. The type-code array sets how many lines are built, and every other array is read at the
' same position. Each type code's last digit picks the table that supplies the display name and
' discounts: goods groups or the goods catalog. Extras are looked up in the extra catalog. An
' empty type list shows a message, and any error is logged; both cases return Nothing.
Namespace A
Partial Module SaleInvoices

    ''' <summary>
    ''' Returns Nothing both when the row has no type codes and when any step throws, so callers
    ''' must check for Nothing before using the list.
    ''' </summary>
    Public Function ParseOrderLines(row As System.Data.DataRow) As List(Of PosDatabase.OrderLine)
        Try
            ' These three columns are read without a DBNull check, so a null in any of them fails
            ' the conversion to String and ends in the outer catch.
            Dim priceText As String = row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(1183))
            Dim idText As String = row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144867))
            Dim typeText As String = row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(148625))
            ' The column is used only if it exists, is not null and either is longer than 100
            ' characters or is numeric once three separators are removed; otherwise it is treated
            ' as empty and no line gets the field.
            Dim absText As String = If(row.Table.Columns.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(148665)) AndAlso
                row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(148665)) IsNot DBNull.Value AndAlso (row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(148665)).ToString().Length > 100 OrElse
                IsNumeric(row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(148665)).ToString().Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194), "").Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), "").Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485), ""))),
                row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(148665)), "")
            Dim decimalText As String = If(row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(148757)) Is DBNull.Value, "", row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(148757)))
            Dim wholeText As String = If(row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(148967)) Is DBNull.Value, "", row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(148967)))
            Dim certificateText As String = If(row.Table.Columns.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(148705)) = False OrElse row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(148705)) Is DBNull.Value, "", row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(148705)))
            ' Treated as empty when the column is missing, null, or holds nothing once four
            ' separator strings are removed.
            Dim intText As String = If(row.Table.Columns.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(304584)) = False OrElse row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(304584)) Is DBNull.Value OrElse row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(304584)).ToString().Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194), "").Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), "").Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485), "").Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(9781), "") = "", "", row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(304584)))
            Dim signedText As String = If(row.Table.Columns.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(304645)) = False OrElse row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(304645)) Is DBNull.Value, "", row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(304645)))
            Dim extraText As String = If(row.Table.Columns.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(232393)) = False OrElse row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(232393)) Is DBNull.Value, "", row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(232393)))

            ' Brackets are stripped here only to test for emptiness before any parsing; the same
            ' stripping is repeated after the character cleanup below.
            typeText = StripOuterBrackets(typeText)

            ' Without type codes there is nothing to build lines from, so the user is told and
            ' nothing is returned.
            If typeText = "" Then
                ' Right-to-left stations get right-aligned, RTL-reading message boxes; both
                ' branches show the same text and title.
                If PosDatabase.CurrentStation.IsRightToLeft Then MsgBox(c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(54), MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(102))
                If PosDatabase.CurrentStation.IsRightToLeft = False Then MsgBox(c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(54), , c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(102))
                Return Nothing
            End If


            ' The same two strings are removed from every list before splitting, so every list
            ' parses the same way.
            priceText = priceText.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194), "").Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), "")
            idText = idText.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194), "").Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), "")
            typeText = typeText.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194), "").Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), "")
            absText = absText.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194), "").Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), "")
            decimalText = decimalText.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194), "").Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), "")
            wholeText = wholeText.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194), "").Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), "")
            certificateText = certificateText.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194), "").Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), "")
            intText = intText.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194), "").Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), "")
            signedText = signedText.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194), "").Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), "")
            extraText = extraText.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194), "").Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), "")
            Dim priceParts = priceText.Split(",")
            Dim prices() As Decimal = Array.ConvertAll(priceParts, New Converter(Of String, Decimal)(AddressOf Decimal.Parse))
            typeText = StripOuterBrackets(typeText)
            ' The type-code count sets the loop count, so every other list must hold at least this
            ' many entries or indexing throws into the outer catch.
            Dim typeCodes As Integer() = Array.ConvertAll(typeText.Split(","), New Converter(Of String, Integer)(AddressOf Integer.Parse))
            idText = StripOuterBrackets(idText)
            Dim itemIds As Int64() = Array.ConvertAll(idText.Split(","), New Converter(Of String, Int64)(AddressOf Int64.Parse))
            decimalText = StripOuterBrackets(decimalText)
            Dim decimalValues() As Decimal
            ' Optional lists that end up empty stay Nothing, and the loop then leaves the matching
            ' line field unset.
            If decimalText <> "" Then
                Dim decimalParts = decimalText.Split(",")
                decimalValues = Array.ConvertAll(decimalParts, New Converter(Of String, Decimal)(AddressOf Decimal.Parse))
            End If
            intText = StripOuterBrackets(intText)
            Dim intValues As Integer()
            If intText <> "" Then intValues = Array.ConvertAll(intText.Split(","), New Converter(Of String, Integer)(AddressOf Integer.Parse))
            ' Before the emptiness check, one marker string is replaced by -1, which Visual Basic
            ' turns into the text "-1".
            signedText = StripOuterBrackets(signedText.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(567215), -1))
            Dim signedValues As Integer()
            ' Two more string substitutions are applied twice, once for the emptiness test and
            ' once before parsing, so that what is split matches what was tested.
            If signedText.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(567204), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(9781)).Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(567215), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(25083)) <> "" Then signedValues = Array.ConvertAll(signedText.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(567204), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(9781)).Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(567215), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(25083)).Split(","), New Converter(Of String, Integer)(AddressOf Integer.Parse))

            certificateText = StripOuterBrackets(certificateText)
            Dim certificateCodes() As String
            ' The certificate list is kept as raw strings, one per line, because each entry is
            ' itself a backtick-separated list that is decoded inside the loop.
            If certificateText.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402), "") <> "" Then
                certificateCodes = certificateText.Split(",")
            End If
            extraText = StripOuterBrackets(extraText)
            Dim extraParts As String()
            If extraText.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402), "") <> "" Then
                extraParts = extraText.Split(",")
            End If

            wholeText = StripOuterBrackets(wholeText)
            Dim wholeValues As Integer()
            If wholeText <> "" Then
                Dim wholeParts = wholeText.Split(",")
                wholeValues = Array.ConvertAll(wholeParts, New Converter(Of String, Integer)(AddressOf Integer.Parse))
            End If
            absText = StripOuterBrackets(absText)
            Dim absValues As Integer()
            If absText <> "" Then
                Dim absParts = absText.Split(",")
                absValues = Array.ConvertAll(absParts, New Converter(Of String, Integer)(AddressOf Integer.Parse))
            End If

            Dim result As New List(Of PosDatabase.OrderLine)

            ' Builds one line per type code, reading every other array at the same index i.
            For i As Integer = 0 To typeCodes.Length - 1
                Dim item As New PosDatabase.OrderLine
                ' The value parsed from the id column is stored as the line's RawQuantity.
                item.RawQuantity = itemIds(i)

                Dim index As Integer
                ' The last digit of a type code picks the lookup table: 1 means goods groups, 0
                ' means the catalog goods. Other digits get no lookup and no display name.
                If typeCodes(i) Mod 10 = 1 Then
                    ' FindIndex returns the first entry whose Value equals the whole type code, or
                    ' -1 when none does.
                    index = PosDatabase.GoodsGroups.ToList().FindIndex(Function(entry) entry.Value = typeCodes(i))
                    If index > -1 Then
                        item.DisplayName = PosDatabase.GoodsGroups(index).DisplayName
                        item.MemberDiscount = PosDatabase.GoodsGroups(index).MemberDiscount
                    Else
                        ' Codes missing from the table still produce a line with a fallback
                        ' display name instead of being dropped.
                        item.DisplayName = c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(158)
                    End If
                ElseIf typeCodes(i) Mod 10 = 0 Then
                    index = PosDatabase.CatalogGoods.ToList().FindIndex(Function(entry) entry.Value = typeCodes(i))
                    If index > -1 Then
                        item.DisplayName = PosDatabase.CatalogGoods(index).DisplayName
                        item.c27662d0eae721fc0bec2b0ca331e77a6 = PosDatabase.CatalogGoods(index).c27662d0eae721fc0bec2b0ca331e77a6
                        item.MemberDiscount = PosDatabase.CatalogGoods(index).MemberDiscount
                        item.cb6a2895faf46920d347b656a46a0037a = PosDatabase.CatalogGoods(index).cb6a2895faf46920d347b656a46a0037a
                        item.cb4264664ab406c40014f957f4358fe76 = PosDatabase.CatalogGoods(index).cb4264664ab406c40014f957f4358fe76
                        item.cb4c955f666d3d6e299b6eb2113254f60 = PosDatabase.CatalogGoods(index).cb4c955f666d3d6e299b6eb2113254f60
                    Else
                        item.DisplayName = c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(158)
                    End If
                End If

                ' Each certificate entry packs its extras as backtick-separated numbers. An
                ' extra's id is the number modulo 1000000, and its price is the number divided by
                ' 1000000. For example, 3000045 gives id 45 and price 3.
                If certificateCodes IsNot Nothing Then
                    item.LineExtras = New List(Of PosDatabase.OrderLineExtra)
                    For j As Integer = 0 To certificateCodes(i).ToString.Split("`").Length - 1
                        ' This test looks at the whole entry, not piece j, so an entry that is
                        ' empty once the character is removed adds no extras at all.
                        If certificateCodes(i).Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402), "") = "" Then Continue For
                        Dim foundIndex As Integer
                        ' The Try covers only the id parse, so a piece that cannot be read as a
                        ' number counts as not found and is skipped.
                        Try
                            Dim certificateId As Integer = CInt(CDbl(certificateCodes(i).Split("`")(j)) Mod 1000000)
                            foundIndex = PosDatabase.ExtraCatalog.ToList().FindIndex(Function(certificateEntry) certificateEntry.Value = certificateId)
                        Catch ex As Exception
                            foundIndex = -1
                        End Try
                        If foundIndex > -1 Then
                            Dim certificate As PosDatabase.OrderLineExtra = PosDatabase.ExtraCatalog(foundIndex)
                            ' The price is taken from the same piece by integer division with
                            ' CLng, outside the inner Try, so a failure here goes to the outer
                            ' catch.
                            certificate.PriceAmount = CInt(CLng(certificateCodes(i).Split("`")(j)) \ 1000000)
                            item.LineExtras.Add(certificate)
                        End If
                    Next
                    ' The raw entry text is kept on the line whether or not any extra matched.
                    item.ccc897a05e559c6e9c349ba57accc34e7 = certificateCodes(i).ToString
                End If

                If decimalValues IsNot Nothing Then
                    item.DiscountRate = decimalValues(i)
                End If

                If wholeValues IsNot Nothing Then
                    item.TaxRate = wholeValues(i)
                End If

                If absValues IsNot Nothing Then
                    ' Only the magnitude is stored, so -7 and 7 give the same value.
                    item.cb9535d08c14ab1c18cbea675552290fb = Math.Abs(absValues(i))
                End If

                If intValues IsNot Nothing Then
                    item.cf7ab7a87a53ca1e9d531e274dd74e8d6 = intValues(i)
                End If

                ' This runs after the catalog lookup, so a value from the row's signed list
                ' replaces any MemberDiscount taken from goods groups or catalog goods.
                If signedValues IsNot Nothing Then
                    item.MemberDiscount = signedValues(i)
                End If

                item.GoodsCode = typeCodes(i)

                ' Prices are stored as absolute values, so "-12.5" becomes 12.5. The sign is not
                ' kept on the line.
                item.PriceAmount = Math.Abs(prices(i))

                result.Add(item)
            Next
            Return result
        Catch ex As Exception
            ' The source is overwritten before logging so the log names this parser. WriteErrorLog
            ' gets the exception with True, and the caller receives Nothing.
            ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(852708)
            PosDatabase.WriteErrorLog(ex, True)
            Return Nothing
        End Try
    End Function

End Module
End Namespace
