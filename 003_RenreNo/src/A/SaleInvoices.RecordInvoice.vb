' Records a sale invoice in the database and then prints its receipt and, if the user agrees, its
' kitchen tickets. RecordInvoice sorts the invoice lines and flattens them into eight parallel
' delimited strings. It passes those strings, with the payments and invoice fields, to a single
' database call. The rows that call returns update both the invoice and the shared CurrentInvoice.
' A Persian-calendar date is then built for the printers, and ticket printing is handed to
' a_consume on its own thread.
Namespace A
Partial Friend Module SaleInvoices

    Public Sub RecordInvoice(invoice As InvoiceRecord)
        Try
            PosDatabase.DbFailureMessage = ""

            invoice.InvoiceLines.Sort(AddressOf Compare_List_Items)
            Dim packageNo As Integer
            Dim isNewOrder As Boolean
            Dim printTakePart As Boolean
            Dim orderNo As Integer
            Dim invNumMain As String
            Dim platformId As Integer
            Dim barcod As Integer
            Dim jaryanNum As Integer
            Dim seqId As String
            ' A zero PriceAmount marks the invoice as new; later PriceAmount is overwritten with
            ' column 0 from the database and sent out as the invoice number.
            If invoice.PriceAmount = 0 Then
                isNewOrder = True
                invNumMain = cf1ba40f93440b677e8a93a76e64cf086.c9360b7c89229d16590c1d62134467087
            Else
                ' When no entry's PriceAmount equals BaseInvoiceNumber, invNumMain stays Nothing
                ' and is passed to the printers that way.
                Dim idx = ce8483fa739d3d1180f972969a0e2ea55.ToList.FindIndex(Function(f) f.PriceAmount = BaseInvoiceNumber)
                If idx > -1 Then invNumMain = ce8483fa739d3d1180f972969a0e2ea55(idx).c9360b7c89229d16590c1d62134467087
            End If
            ' All eight accumulators start with the same looked-up text. Each one collects one
            ' field per invoice line, so position k in every string belongs to the k-th sorted
            ' line.
            Dim kalahaCount2 As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)
            Dim kalaha As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)
            Dim kalahaCount As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)
            Dim kalahaCountUnit2 As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)
            Dim kalahaCountUnit As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)
            Dim kalahaPrice As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)
            Dim kalahaName As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)
            Dim bits As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)
            Dim maxIndex As Integer = 0
            Dim totalItemsPrice As Integer
            orderNo = 0
            Dim barcode As String = ""
            If PosDatabase.c52b1d0e143b50d9d40eb3a2d06ab6c55 IsNot Nothing Then
                ' barcode stays empty when the list is Nothing or has no entry whose AccountId
                ' matches the invoice EntryId.
                Dim idx = PosDatabase.c52b1d0e143b50d9d40eb3a2d06ab6c55.ToList.FindIndex(Function(f) f.AccountId = invoice.EntryId)
                If idx > -1 Then barcode = PosDatabase.c52b1d0e143b50d9d40eb3a2d06ab6c55(idx).Name
            End If
            For Each cd In invoice.InvoiceLines
                ' An Integer used as a condition is true when nonzero, so the separator goes
                ' before every line except the first. For example, three lines give two separators
                ' per string.
                If maxIndex Then
                    kalaha += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                    kalahaCount += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                    kalahaCount2 += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                    kalahaCountUnit2 += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                    kalahaCountUnit += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                    kalahaPrice += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                    kalahaName += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                    bits += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                End If
                kalaha &= cd.GoodsCode
                kalahaCount &= cd.cf7a6366434bf996f0c01b7c276b8a1e1
                kalahaCount2 &= cd.PriceAmount
                If cd.LineOptions IsNot Nothing Then
                    ' Option ids for one line are joined with a second, inner separator, placed
                    ' only between items and never after the last one.
                    For i = 0 To cd.LineOptions.Count - 1
                        kalahaCountUnit &= cd.LineOptions(i).EntryId
                        If i < cd.LineOptions.Count - 1 Then kalahaCountUnit += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(165130)
                    Next
                End If
                kalahaCountUnit2 &= cd.RawQuantity + totalItemsPrice
                If cd.LineExtras IsNot Nothing Then
                    For i = 0 To cd.LineExtras.Count - 1
                        ' An extra with EntryId 0 is written by its display name. Otherwise id and
                        ' price are packed into one number, e.g. EntryId 12 with PriceAmount 3
                        ' gives 3000012, which stays unambiguous only while EntryId is below
                        ' 1000000.
                        If cd.LineExtras(i).EntryId = 0 Then
                            kalahaPrice &= cd.LineExtras(i).DisplayName
                        Else
                            kalahaPrice &= cd.LineExtras(i).EntryId + cd.LineExtras(i).PriceAmount * 1000000
                        End If
                        If i < cd.LineExtras.Count - 1 Then kalahaPrice += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(165130)
                    Next
                End If
                kalahaName &= cd.cc7ce115fb498d6b9f8f53f7b91ded952
                bits &= cd.DiscountRate
                ' Sums quantity times price over the lines, e.g. 2×500 + 1×300 = 1300. Integer
                ' overflow here throws and ends up in the Catch block.
                orderNo += (cd.RawQuantity + totalItemsPrice) * cd.PriceAmount


                maxIndex += 1
            Next
            ' Each accumulated string is closed with the same terminating text after the last
            ' line. An invoice with no lines therefore yields just the opening and closing texts.
            kalahaCount2 &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)
            kalaha &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)

            kalahaCount &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)
            kalahaCountUnit2 &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)
            kalahaCountUnit &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)
            kalahaPrice &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)
            kalahaName &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)
            bits &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)

            Dim isOrderNotPaid As Boolean = (invoice.InvoicePayments IsNot Nothing AndAlso invoice.InvoicePayments.ToList.FindIndex(Function(f) f.c4dc7ca721d508c724533e5a02d9cc2fc) > -1)
            If isOrderNotPaid Then printTakePart = False Else printTakePart = True

            Dim paid As ULong
            Dim paidPos As ULong
            If invoice.InvoicePayments IsNot Nothing Then
                ' Takes the amount of the first payment of this type, or 0. Both paid and paidPos
                ' remain 0 when InvoicePayments is Nothing.
                Dim p = invoice.InvoicePayments.ToList.Find(Function(f) f.Type = c51f7f364dd95ffea726d6111c2077448.c520ed3cbec28b5ff1601760833c201f8)
                If p Is Nothing Then paid = 0 Else paid = p.Amount

                Dim p2 = invoice.InvoicePayments.ToList.Find(Function(f) f.Type = ReceiptPrintType.Refahi)
                ' paidPos is filled only when the station prints in Refahi mode and a Refahi
                ' payment exists.
                If PosDatabase.CurrentStation.PrintType <> PosDatabase.ReceiptPrintType.Refahi OrElse p2 Is Nothing Then paidPos = 0 Else paidPos = p2.Amount

            End If

            ' When this flag is set, no database call is made. The invoice keeps its current
            ' number, time and date fields, and printing uses them as they are.
            If Not invoice.c9a656545a0db2133f7f5defa8ff55383 Then

                ' KindCode 0, or the c5b84… flag, sends 1 instead. The same rule sends
                ' cf1ba…EntryId in place of a zero ceee7… value.
                Dim r As DataTable = PosDatabase.c20da60500032bca350b1ab21bb0dce99(invoice.EntryId, kalahaCount2, kalahaCount, kalaha, kalahaCountUnit2, printTakePart, invoice.InvoicePayments, invoice.PriceAmount, If(invoice.c5b84b277472ec631af978615ea545a3a Or invoice.KindCode = 0, 1, invoice.KindCode), invoice.SetMobileNumber, 0, cd8cf5b27c7649629a18a1881dffe0ee9, invoice.c2e456b3d1c0f62e7346a8229792c9a09, invoice.c40e3f2b71ebb5ab94080980a181985bb, invoice.c721d57809c068ed7895efed83fc39d3d, kalahaName, kalahaPrice, kalahaCountUnit, bits, If(invoice.c5b84b277472ec631af978615ea545a3a Or invoice.ceee7d19c818d3be54bc0ef497701db7f = 0, cf1ba40f93440b677e8a93a76e64cf086.EntryId, invoice.ceee7d19c818d3be54bc0ef497701db7f), invoice.PaymentKind, invoice.NationalIdCode, invoice.c5c2c81f763f82f0df4135063697901ef, invoice.c07398caf0b2e1d589721f0c4c22a0093, Nothing, Nothing, 0, 0, 0, Nothing, invoice.IsChargePay, InvoiceOptions.cbb5d6733f4a23caf38ffc704a3d140ae, invoice.DestinationAmount, 0, PosDatabase.CurrentStation.cb9535d08c14ab1c18cbea675552290fb)
                ' A Nothing result means the call failed. Its stored message is shown and the
                ' method returns before any printing.
                If r Is Nothing Then
                    Dim myMsgBoxResult As MsgBoxResult = MsgBox(PosDatabase.DbFailureMessage, PosDatabase.DbFailureStyle, PosDatabase.DbFailureTitle)
                    PosDatabase.DbFailureMessage = ""
                    Return
                ElseIf r.Columns.Count = 1 Then
                    MsgBox(r.Rows(0)(0), PosDatabase.DbFailureStyle, PosDatabase.DbFailureTitle)
                Else
                    ' Columns are read by position. If several rows come back, later non-null
                    ' values overwrite earlier ones.
                    For Each dataRow As Data.DataRow In r.Rows
                        If Not (dataRow(0) Is DBNull.Value) Then
                            invoice.PriceAmount = dataRow(0)
                            CurrentInvoice.PriceAmount = dataRow(0)
                            ' Column 2 must hold a Guid whenever column 0 is non-null, or CType
                            ' throws and the Catch block logs it.
                            CurrentInvoice.EntryId = CType(dataRow(2), Guid)
                            CurrentInvoice.IsChargePay = invoice.IsChargePay
                            ' Replaces c414b… with a fresh record copied from CurrentInvoice after
                            ' the database has assigned its number and id.
                            c414b66bd6ee4faa3eaf28bb280455eaa = New InvoiceRecord With {
                                .c3df8fedaa6d3a30abaecebad420e3f10 = 2,
                                .PriceAmount = CurrentInvoice.PriceAmount,
                                .BarcodeIdNumber = CurrentInvoice.BarcodeIdNumber,
                                .EntryId = CurrentInvoice.EntryId,
                                .ChargeKind = cd8cf5b27c7649629a18a1881dffe0ee9.CustomerNumber}
                        End If
                        If Not (dataRow(0) Is DBNull.Value) Then packageNo = dataRow(0)
                        If Not (dataRow(1) Is DBNull.Value) Then invoice.cddce862dc86f75f148f8ab9f938edb8d = dataRow(1)
                        If Not (dataRow(4) Is DBNull.Value) Then
                            invoice.c86bf9c6366cc1833974872fbb02b199d = dataRow(4)
                        End If
                        If Not (dataRow(5) Is DBNull.Value) Then platformId = dataRow(5)
                        If Not (dataRow(6) Is DBNull.Value) Then CurrentInvoice.cfcc5a5f75f2f5352ca6206d50b46e8c9 = dataRow(6)
                        If Not (dataRow(7) Is DBNull.Value) Then barcod = dataRow(7)
                        ' In a single-line If, both statements after Then run only when column 8
                        ' is non-null.
                        If Not (dataRow(8) Is DBNull.Value) Then jaryanNum = dataRow(8) : CurrentInvoice.cb898ac71cc58fc1405abbca0ca3650a9 = dataRow(8)
                        If dataRow.ItemArray.Length > 11 AndAlso Not (dataRow(11) Is DBNull.Value) Then seqId = dataRow(11) : CurrentInvoice.c5110cfdd0cd56052b6d630d759366dc7 = dataRow(11)
                    Next
                End If
            End If
            If invoice.PrintReceipt Then
                invoice.InvoiceLines.Sort(AddressOf Compare_List_Items_JensiatSuffix)

                Dim jd As New PosDatabase.c41148d6ff14d4defc473532f5fc0bf7c
                ' The date value's text is split by position, four digits then two then two. For
                ' example, 14030215 gives year 1403, month 02 and day 15. Fewer than eight
                ' characters makes Substring throw.
                jd.c2939aa244b723c09ae07d7ece6714541 = invoice.c86bf9c6366cc1833974872fbb02b199d.ToString.Substring(0, 4)
                jd.MonthText = invoice.c86bf9c6366cc1833974872fbb02b199d.ToString.Substring(4, 2)
                jd.DayText = invoice.c86bf9c6366cc1833974872fbb02b199d.ToString.Substring(6, 2)
                ' Month names are indexed from zero, so month 02 reads entry 1.
                jd.MonthTitle = PosDatabase.cf3a6acc022f859dc49c3ef6447db0177(CInt(jd.MonthText - 1))
                ' Appends the time, formatted with the looked-up format string, directly after the
                ' date digits.
                jd.DateTimeSerial = invoice.c86bf9c6366cc1833974872fbb02b199d & invoice.cddce862dc86f75f148f8ab9f938edb8d.ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(65327))
                If seqId IsNot Nothing Then
                    jd.SequenceNumber = seqId
                End If
                Dim pc82 As New System.Globalization.PersianCalendar
                ' The year, month and day are read as Persian-calendar values and converted to a
                ' Date.
                Dim pd82 As Date = New Date(CInt(jd.c2939aa244b723c09ae07d7ece6714541), CInt(jd.MonthText), CInt(jd.DayText), pc82)
                ' DayOfWeek counts Sunday as 0 and Saturday as 6. Adding 1 mod 7 makes Saturday 0
                ' and Sunday 1, e.g. Saturday 6 → 7 mod 7 = 0.
                jd.DayOfWeekName = PosDatabase.cf3ba8c85b06ff3b125004d7d482f0ebc((pc82.GetDayOfWeek(pd82) + 1) Mod 7)

                If invoice.c5b84b277472ec631af978615ea545a3a Or InvoiceOptions.AutoPrintReceipt _
                    Or invoice.c9a656545a0db2133f7f5defa8ff55383 Then

                    ' Yes is the default, so the receipt prints without asking unless
                    ' AskBeforePrint is on and KindCode is 1.
                    Dim result = Windows.Forms.DialogResult.Yes
                    If InvoiceOptions.AskBeforePrint AndAlso invoice.KindCode = 1 Then

                        ' Both prompts use the same text and title; right-to-left stations just
                        ' add right alignment and RTL reading.
                        If PosDatabase.CurrentStation.IsRightToLeft Then
                            result = MsgBox(c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(96), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(163))
                        End If
                        If Not PosDatabase.CurrentStation.IsRightToLeft Then
                            result = MsgBox(c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(96), MsgBoxStyle.YesNo + MsgBoxStyle.Question, c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(163))
                        End If
                    End If
                    If result = Windows.Forms.DialogResult.Yes Then
                        ' Turkish and generic receipts take the same argument list; only the
                        ' station language chooses between them.
                        If PosDatabase.CurrentStation.StationLanguage = PosDatabase.Language.Tu Then
                            PrintTurkishReceipt(invoice.PriceAmount, invoice.KindCode, jd, invoice.cddce862dc86f75f148f8ab9f938edb8d, invoice.cbffce245ac34e21fcb14606499c80b9a, invoice.InvoicePayments, invoice.InvoiceLines.ToArray(), invoice.c2e456b3d1c0f62e7346a8229792c9a09, invoice.cf76745e1fd6ae9b91af658bec8bcd2fe, invoice.c40e3f2b71ebb5ab94080980a181985bb, invoice.c721d57809c068ed7895efed83fc39d3d, invoice.c2d2d20df656bbdbd526204bcdee1f1e9, invNumMain, invoice.PaymentKind, invoice.c318355a5caa4dee25b603a12a1880a78, invoice.c5b84b277472ec631af978615ea545a3a, invoice.c5c2c81f763f82f0df4135063697901ef, barcode, paidPos, paid, barcod, invoice.DestinationAmount, jaryanNum)
                        Else
                            PrintReceipt(invoice.PriceAmount, invoice.KindCode, jd, invoice.cddce862dc86f75f148f8ab9f938edb8d, invoice.cbffce245ac34e21fcb14606499c80b9a, invoice.InvoicePayments, invoice.InvoiceLines.ToArray(), invoice.c2e456b3d1c0f62e7346a8229792c9a09, invoice.cf76745e1fd6ae9b91af658bec8bcd2fe, invoice.c40e3f2b71ebb5ab94080980a181985bb, invoice.c721d57809c068ed7895efed83fc39d3d, invoice.c2d2d20df656bbdbd526204bcdee1f1e9, invNumMain, invoice.PaymentKind, invoice.c318355a5caa4dee25b603a12a1880a78, invoice.c5b84b277472ec631af978615ea545a3a, invoice.c5c2c81f763f82f0df4135063697901ef, barcode, paidPos, paid, barcod, invoice.DestinationAmount, jaryanNum)
                        End If
                    End If
                    ' The second copy requires a database-saved invoice, one of the two
                    ' second-copy options, c2e456… equal to 3, and printTakePart off.
                    If Not invoice.c9a656545a0db2133f7f5defa8ff55383 AndAlso (InvoiceOptions.PrintSecondCopy Or (InvoiceOptions.PrintSecondCopyForType3 AndAlso invoice.KindCode = 3)) AndAlso invoice.c2e456b3d1c0f62e7346a8229792c9a09 = 3 AndAlso Not printTakePart Then
                        If PosDatabase.CurrentStation.StationLanguage = PosDatabase.Language.Tu Then
                            PrintTurkishReceipt(invoice.PriceAmount, invoice.KindCode, jd, invoice.cddce862dc86f75f148f8ab9f938edb8d, invoice.cbffce245ac34e21fcb14606499c80b9a, invoice.InvoicePayments, invoice.InvoiceLines.ToArray(), invoice.c2e456b3d1c0f62e7346a8229792c9a09, invoice.cf76745e1fd6ae9b91af658bec8bcd2fe, invoice.c40e3f2b71ebb5ab94080980a181985bb, invoice.c721d57809c068ed7895efed83fc39d3d, invoice.c2d2d20df656bbdbd526204bcdee1f1e9, invNumMain, invoice.PaymentKind, invoice.c318355a5caa4dee25b603a12a1880a78, invoice.c5b84b277472ec631af978615ea545a3a, invoice.c5c2c81f763f82f0df4135063697901ef, barcode, paidPos, paid, barcod, invoice.DestinationAmount, jaryanNum)
                        Else
                            PrintReceipt(invoice.PriceAmount, invoice.KindCode, jd, invoice.cddce862dc86f75f148f8ab9f938edb8d, invoice.cbffce245ac34e21fcb14606499c80b9a, invoice.InvoicePayments, invoice.InvoiceLines.ToArray(), invoice.c2e456b3d1c0f62e7346a8229792c9a09, invoice.cf76745e1fd6ae9b91af658bec8bcd2fe, invoice.c40e3f2b71ebb5ab94080980a181985bb, invoice.c721d57809c068ed7895efed83fc39d3d, invoice.c2d2d20df656bbdbd526204bcdee1f1e9, invNumMain, invoice.PaymentKind, invoice.c318355a5caa4dee25b603a12a1880a78, invoice.c5b84b277472ec631af978615ea545a3a, invoice.c5c2c81f763f82f0df4135063697901ef, barcode, paidPos, paid, barcod, invoice.DestinationAmount, jaryanNum)
                        End If
                    End If

                End If
                ' VB's And binds tighter than Or. The prompt appears either when printers exist,
                ' tickets are offered and some payment matches, or when an existing order has any
                ' of the three flags set.
                If (PosDatabase.PrinterEntries IsNot Nothing AndAlso PosDatabase.PrinterEntries.Length > 0 AndAlso (InvoiceOptions.OfferKitchenTickets And (invoice.InvoicePayments IsNot Nothing AndAlso invoice.InvoicePayments.ToList.FindAll(Function(f) f.c0039f0656a3e12a6e1ef020baeba60b7 = c6d0ceca5dd4a57674603328fcd6c5850.c5e5ab15b722a0ecf2ab1f60ef4e7659f).Count > 0))) Or isNewOrder = False And (invoice.c2d2d20df656bbdbd526204bcdee1f1e9 Or invoice.c9a656545a0db2133f7f5defa8ff55383 Or invoice.c5b84b277472ec631af978615ea545a3a) Then
                    If MsgBox(c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(98), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(101)) = MsgBoxResult.Yes Then

                        ' Ticket data is copied field by field from the invoice, whose lines are
                        ' now in the second sort order.
                        Dim ojanParamsJoz As TicketOrder

                        ojanParamsJoz.InvoiceNumber = invoice.PriceAmount
                        ' A nonzero cb898… value is used as the ticket's number; otherwise the
                        ' invoice number is used.
                        ojanParamsJoz.c1c043cb512c7e2f259be468f71ec193c = If(invoice.cb898ac71cc58fc1405abbca0ca3650a9 = 0, invoice.PriceAmount, invoice.cb898ac71cc58fc1405abbca0ca3650a9)
                        ojanParamsJoz.OrderTime = invoice.cddce862dc86f75f148f8ab9f938edb8d
                        ojanParamsJoz.OrderDate = jd
                        ojanParamsJoz.OrderLines = invoice.InvoiceLines.ToArray
                        ojanParamsJoz.c35d6e6f3535e88aa00216cd4111b82cd = invoice.KindCode
                        ojanParamsJoz.OrderPayments = invoice.InvoicePayments
                        ojanParamsJoz.c915ef25497d65f39d81d339ff9d8822e = invoice.c2e456b3d1c0f62e7346a8229792c9a09
                        ojanParamsJoz.c27076f9df4a5c85e927b039f9a167721 = invoice.c721d57809c068ed7895efed83fc39d3d
                        ' Only the text before the first carriage return is kept, and Nothing
                        ' becomes an empty string.
                        ojanParamsJoz.c4c410fac94efdb3fea79efd65a33cb7f = If(invoice.cf76745e1fd6ae9b91af658bec8bcd2fe Is Nothing, "", invoice.cf76745e1fd6ae9b91af658bec8bcd2fe.Split(ControlChars.Cr)(0))
                        ojanParamsJoz.c9c19d03b026964261f47e454b1062863 = invoice.c2d2d20df656bbdbd526204bcdee1f1e9
                        ojanParamsJoz.OrderPaymentKind = invoice.PaymentKind
                        ojanParamsJoz.caa00313cd65b27c1d9cc14814d2faf15 = invoice.c5b84b277472ec631af978615ea545a3a
                        Dim th As Threading.Thread = Nothing
                        ' The thread is started and not waited for, so RecordInvoice returns while
                        ' a_consume may still be running.
                        th = New Threading.Thread(AddressOf a_consume)
                        th.Start(ojanParamsJoz)
                    End If

                    ' Runs whenever the ticket condition held, whether or not the user answered
                    ' Yes, using the id stored in CurrentInvoice.
                    Dim abg = PosDatabase.c3b053f877e36be8cec2a79edbf7f194f(CurrentInvoice.EntryId)
                End If
            End If
        Catch ex As Exception
            ' Errors are not shown to the user here. The full exception text is left in
            ' DbFailureMessage and written to the error log with a looked-up source label.
            PosDatabase.DbFailureMessage = ex.ToString
            ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855221)
            PosDatabase.WriteErrorLog(ex, True)
        End Try
    End Sub

End Module
End Namespace
