' The records, settings and shared state that the two hashed module families of A
' (SaleInvoices: order tickets, subtotal slips, the caller-ID port;
' PosDatabase: bills, receipts, loaders) name and no file of the project
' holds, written from their callers with only the members they use. Their twins under plain names
' guided the types: the caller-ID slot is InvoiceTables.SlotInfo, the ticket date StartUp's
' TCalendar, an extra's packed "id + price * 1000000" Functions' order option.
Namespace A
    Partial Module SaleInvoices
        ' Whether the database answered last time: the program's one connected flag.
        Public Property DatabaseConnected As Boolean
            Get
                Return ActivationClass.IsConnected
            End Get
            Set(ByVal value As Boolean)
                ActivationClass.IsConnected = value
            End Set
        End Property

        ' A customer as the caller-ID port finds it by phone (also a bill's client): phone, name,
        ' address, credit, and the slot's state.
        Public Class CallerCustomer
            Public EntryId, CallLogId As Guid
            Public PhoneNumber, Name, c1d40581b2c48f7d954a8add9f700003f As String
            Public c094513ef5ad4af0db3d658b6a72cdddf, NationalIdCode, c3779625c10403beb59e1954cb12bf562, c28e05b11bb5d0460d1d13dd67ef95c50, c8dd7045f94ee0e22e389eb6da6257b6f, ced7efc701aabf05f8cbebdebc040d1ac As String
            Public CustomerNumber, LineNumber As Integer
            Public LineChanged, MultipleCustomers, CustomerNotFound As Boolean
            Public LineState As CallerLineState
        End Class

        ' What a caller-ID slot holds: a customer's phone, a cash sale or a printed ticket.
        Public Enum CallerLineState
            IncomingCall = 1
            c93f692780d89325997af1919d6b504a2
            CallEnded
        End Enum

        ' The order tickets' switches (tblsystem's flag bytes, read by PosDatabase's loader).
        Public Structure InvoiceSwitches
            Public c094869df42091f085e457ce7663022d4, c0d542c926386fd6316725a5cc16d9a58, c111e0a67cd377b689f17237ea9cc34e9, c14dc864b17da4e2b8834d54389de0137, c1f10b131e4a8f8ccb5e621e3b2f33cb4, TaxEnabled As Boolean
            Public c236afc3e85bbb9f67475625dda5f4835, c2b445146b05fd48e07d41ba32a629dd8, c2de34c182b4a5bbd2f61443517c76a11, c318355a5caa4dee25b603a12a1880a78, PrintSecondCopyForType3, AutoPrintReceipt As Boolean
            Public c3cb8d2cc903cfeeb4dd29a3bdccb9cb9, c40e3f2b71ebb5ab94080980a181985bb, c435b0aa4352ca537446be35794ccee6d, UseGroupPrinter, c4496d816e7578a046ed78f6baf9eca2b, c482263a60d1b56a5b585d81bdafcd779 As Boolean
            Public c5dd8ffc10387c93d7cce798dc4acf21a, c5de0eb3a0e4eebfc11caffa6f466efee, c654ad1abb72364fc1dd1f5957e9cc52e, c682282da1b174aed346532f32295a6fb, OfferKitchenTickets, c6e00b9461422c2eff6ec86e725e17e09 As Boolean
            Public c70b2f49e4b1f3e35c687f80f9a32fc37, c7b40e63f508290bcad53122935c5e30a, c7b6a8211fd260be772ca976433e2447a, c87b91c97eafb04304f86d35374a237fd, c8e442190a00a5e5e34230263d392a841, c8fee336cda39f96dfbe71a5a827322f5 As Boolean
            Public AskBeforePrint, ca0e0435b513bb9fa926813c0e479d922, TaxPerItem, caebf5bc4a6858845c03a68f8f6c93ec1, caf058806e887d27304fffefddc8c6007, cb1c3f74c0517065bc5a976f31c0902c7 As Boolean
            Public cb9b950b69b4470cf3f96437d685b5ca8, cbb5d6733f4a23caf38ffc704a3d140ae, cbc4f036e448413f4d0a99bfef98a7f89, cbf11277a5db3f9dee2fd425384e4558c, PrintSecondCopy, cd8f36d9c771d4ed9b4d0f8033d6cce03 As Boolean
            Public cdc5e80eee06e82f7480f3ce8dde85b25, ced56be99ea7e41b8ec3c6cdb7cb11634, ExtrasBesideItemName As Boolean
        End Structure

        ' The receipt's print switches (a second flag record of the same loader).
        Public Structure ReceiptSwitches
            Public PrintPlace, Barcode, UseDailyNumber, c2f8aa28eef1bbf39825144e945a1e79b, c30bdaec7cc2d21f5863d3fe629ab9dd2, FillBorderRect As Boolean
            Public PrintPaymentTitle, ClearSecondaryPrinterLines, c4f714ff15db43497102daf17cbca84f2, c55925975fa8e261e0ffd42762a96617c, PrintExtras, HideDateTime As Boolean
            Public PrintDeliveryTime, c86bc96b22127f34780b25f7d39929a3a, PrintItemCount, PrintWaitingCount, PrintQrCode, cb5adf99825f7f2498854a5526cc26a45 As Boolean
            Public PrintOnlineUser, PrintGuestCount, cd3cbe3e65b01ef199d4440d762c4d4bf, cd64817cc6d3e1c757b806d98d9ccd42c, ce8d269a929a98ed6b02b53084317b601, PrintPriceSum As Boolean
        End Structure
        Public ReceiptOptions As ReceiptSwitches

        ' An order as the kitchen tickets and subtotal slips print it (SaleInvoices.OrderTickets.vb).
        Public Structure TicketOrder
            Public InvoiceNumber, c1c043cb512c7e2f259be468f71ec193c, OrderTime, c35d6e6f3535e88aa00216cd4111b82cd, c915ef25497d65f39d81d339ff9d8822e, c27076f9df4a5c85e927b039f9a167721 As Integer
            Public OrderDate As PosDatabase.c41148d6ff14d4defc473532f5fc0bf7c
            Public OrderLines As PosDatabase.OrderLine()
            Public OrderPayments As Global.RenreNo.Payment()
            Public c4c410fac94efdb3fea79efd65a33cb7f, c9c19d03b026964261f47e454b1062863 As String
            Public OrderPaymentKind As Integer
            Public caa00313cd65b27c1d9cc14814d2faf15 As Boolean
        End Structure

        ' An invoice or bill: its lines, payments, customer and the numbers the save gives back.
        Public Class InvoiceRecord
            Public EntryId As Guid
            Public InvoiceLines As New List(Of PosDatabase.OrderLine)
            Public InvoicePayments As Global.RenreNo.Payment() = {}
            Public InvoiceCustomer As CallerCustomer
            Public PriceAmount, c86bf9c6366cc1833974872fbb02b199d, PayTypeCode, ShPayTypeCode, ceee7d19c818d3be54bc0ef497701db7f, KindCode As Integer
            Public c2e456b3d1c0f62e7346a8229792c9a09, DestinationAmount, PaymentKind, c721d57809c068ed7895efed83fc39d3d, ChargeKind, SetMobileNumber As Integer
            Public HakemiatCode, AutoComplaintCode, PaymentTotal As Integer
            Public c40e3f2b71ebb5ab94080980a181985bb, BarcodeIdNumber, FireInsTodayCode, c5c2c81f763f82f0df4135063697901ef, BillInfoCode, MainBillCode As Long
            Public c07398caf0b2e1d589721f0c4c22a0093, c429bc811d113b07b05f5aa2cc2fe5776, BankAccountCode As Long
            Public OtherDebtKind, YearNumber As Byte
            Public BillBarcode, c492122916e71555a4cb39ac8976eb1dd, PaymentCode, MunicipalCode, BillBarcodeOwner, NationalIdCode As String
            Public c55f6758afcf656e2546f5a6b832c217d, c824e9c01bc38951cee8787bd4e8ec0e0, c465cca3bba501d4f47e290be5f86a8ed, c8f58ac8341c9c99d15f690537c22ddd7, cf6cadcdda270978562c1696b7d77247f, c7eb4c390db4be9abd38b9484bfaaa636, cfacb091bb702ad563191d99d0df049a7 As String
            Public WorkStationOnline, Is114Pay, IsChargePay, c4464569a35a28c3867cc509b97f96905, c6acb895476c82e400f44ad8be8965a12, cadc2b48b1b7bf6c8a7a2d76e25a9a893 As Boolean
            Public c5215a73d80bfae7375ab18fa2912589f, c71d3d59aa0768c23552bdb1ec2df3933 As Boolean
        End Class

        ' The printer whose lines take no subtotal slip.
        Public NoSubtotalPrinterId As Integer

        ' What an order line's extras add to its amount.
        Public Function SumExtrasPrice(ByVal extras As PosDatabase.OrderLineExtra()) As Integer
            Return extras.Sum(Function(extra) extra.RawQuantity)
        End Function

        ' Matches a remainder of the 33-year leap cycle (IsPersianLeapYear).
        Public Class LeapRemainderMatcher
            Public TargetRemainder As Integer

            Public Function MatchesRemainder(ByVal remainder As Integer) As Boolean
                Return remainder = TargetRemainder
            End Function
        End Class

        ' The invoice being recorded (its number and lines head the tickets).
        Public CurrentInvoice As New InvoiceRecord
    End Module

    Partial Module PosDatabase
        ' The program's error log under the name these modules call it by.
        Public Sub WriteErrorLog(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            LogError(ex, showMessage)
        End Sub

        ' A ticket's date (Persian year, month, day, names and serial), as StartUp's TCalendar.
        Public Structure c41148d6ff14d4defc473532f5fc0bf7c
            Public c2939aa244b723c09ae07d7ece6714541, MonthText, DayText, MonthTitle, DayOfWeekName, DateTimeSerial, SequenceNumber As String
            Public cf06c65870e124e8d55b03a619970d21d As Integer
        End Structure

        ' An order line: code, name, quantity (c8012ba3, raw), unit price (c83119401), discount
        ' percent, its extras and the printers it goes to.
        Public Class OrderLine
            Public GoodsCode, MemberDiscount, cb6a2895faf46920d347b656a46a0037a, cb4264664ab406c40014f957f4358fe76, TaxRate, cb9535d08c14ab1c18cbea675552290fb, cf7ab7a87a53ca1e9d531e274dd74e8d6 As Integer
            Public cf7a6366434bf996f0c01b7c276b8a1e1, SubtotalLayoutIndex As Integer
            Public RawQuantity As Long
            Public PriceAmount, DiscountRate As Decimal
            Public DisplayName, c27662d0eae721fc0bec2b0ca331e77a6, cb4c955f666d3d6e299b6eb2113254f60, ccc897a05e559c6e9c349ba57accc34e7, cc7ce115fb498d6b9f8f53f7b91ded952 As String
            Public ExcludedFromReduction, HasNoPrinter As Boolean
            Public LineExtras As List(Of OrderLineExtra)
            Public LineOptions As List(Of OrderLineOption)
            Public PrinterNames As List(Of String)
            Public PrinterIds As List(Of Integer)
        End Class

        ' An extra of an order line: id, name, catalog amount, and the price packed with its id.
        Public Structure OrderLineExtra
            Public EntryId, RawQuantity, PriceAmount, PackedIdPrice As Integer
            Public DisplayName As String
            Public IsReadyFlag As Boolean

            Public ReadOnly Property Value As Integer
                Get
                    Return EntryId
                End Get
            End Property
        End Structure

        ' A goods group: its code (Value), name, kind and the printers its lines go to.
        Public Structure GoodsGroup
            Public Value, MemberDiscount As Integer
            Public DisplayName As String
            Public GroupPrinterIds As Integer()

            Public Function MatchesGroupLine(ByVal item As OrderLine) As Boolean
                Return Value = item.GoodsCode
            End Function
        End Structure

        ' A good of the catalog, found by its code (Value).
        Partial Public Structure CatalogGood
            Public ReadOnly Property Value As Integer
                Get
                    Return EntryId
                End Get
            End Property
        End Structure

        ' A printer, found by its id.
        Partial Public Structure PrinterEntry
            Public Function HasPrinterId(ByVal id As Integer) As Boolean
                Return EntryId = id
            End Function
        End Structure

        ' A line's extra, found by the line's code.
        Partial Public Structure SubtotalGood
            Public Function MatchesLineCode(ByVal item As OrderLine) As Boolean
                Return EntryId = item.GoodsCode
            End Function
        End Structure

        ' The printers, goods groups and goods, today's date and time, and how raw quantities and
        ' money are scaled for print.
        Public PrinterEntries As PrinterEntry() = {}
        Public GoodsGroups As GoodsGroup() = {}
        Public CatalogGoods As CatalogGood() = {}
        Public TodayPersianDate As c41148d6ff14d4defc473532f5fc0bf7c
        Public CurrentTimeNumber As Integer
        Public UseFastPrint As Boolean
        Public AmountDivisor As Decimal = 1

        ' Appends a line to the tickets' print log.
        Public Sub AppendPrintLog(ByVal line As String)
            IO.File.AppendAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Print.log"), line & Environment.NewLine)
        End Sub

        ' The product-period queries' program name, messages and service switch, and the debug switch.
        Public myPrgName As String = My.Application.Info.AssemblyName
        Public msgNoConnection2 As String = "The database server can't be reached."
        Public myServiceON, _DBG As Boolean

        ' The payments in the order the occupant payment sorts them (mdlUtama): by due date, by
        ' transaction date, and last by the date received.
        Private Function CompareByDueDate(ByVal x As Global.RenreNo.Payment, ByVal y As Global.RenreNo.Payment) As Integer
            Return x.DueDate.CompareTo(y.DueDate)
        End Function

        Private Function CompareByTransDate(ByVal x As Global.RenreNo.Payment, ByVal y As Global.RenreNo.Payment) As Integer
            Return x.TransDate.CompareTo(y.TransDate)
        End Function

        Private Function CompareByReceivedDate(ByVal x As Global.RenreNo.Payment, ByVal y As Global.RenreNo.Payment) As Integer
            Return Comparer.Default.Compare(x.ReceivedDate, y.ReceivedDate)
        End Function

        ' The station's licence and activation checks, whose tests no file holds: they grant nothing.
        Private Function cd80b15535a16ac00845477cae41434dd() As Boolean
            Return False
        End Function

        Private Function c9fcf97eda4fdd301bc99fada7682fffa() As Boolean
            Return False
        End Function

        ' Today's Persian date moved by a number of days: year and day of the year.
        Private Function cf1548338b93801b117032a7d10212c56(ByVal dayOffset As Integer) As c41148d6ff14d4defc473532f5fc0bf7c
            Dim calendar As New Globalization.PersianCalendar, day As Date = Now.AddDays(dayOffset)
            Return New c41148d6ff14d4defc473532f5fc0bf7c With {.c2939aa244b723c09ae07d7ece6714541 = calendar.GetYear(day).ToString(), .cf06c65870e124e8d55b03a619970d21d = calendar.GetDayOfYear(day)}
        End Function

        ' The stock the product-period query sends as available.
        Partial Public Structure StationSettings
            Public AvailableStock As Integer
        End Structure

        ' The settings record's unused kind.
        Public Class c0b717e4c027da754239cbccee60011af
        End Class
    End Module

    ' The main window, as these modules reach it (its cursor, its picture box).
    Public Module MainWindowAccess
        Public Class FormsOfProgram
            Public ReadOnly Property MainScreen As Global.RenreNo.Main
                Get
                    Return My.Forms.Main
                End Get
            End Property

            Public ReadOnly Property PictureScreen As Global.RenreNo.Main
                Get
                    Return My.Forms.Main
                End Get
            End Property
        End Class

        Public ReadOnly ProgramWindows As New FormsOfProgram
    End Module

    Partial Module GlobalModule
        ' What the caller-ID port sends goes to the order module's reader.
        Private Sub theSP_DataRecieve1(ByVal data As String) Handles theSP.DataRecieve1
            SaleInvoices.HandleCallerIdData(data)
        End Sub
    End Module
End Namespace
