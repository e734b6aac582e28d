' Runs a card payment for the current invoice through a card-reader object built from settings.
' PayCard_Func reads the comma-separated device entry for gInvoice.PayBillTypeID, picks a
' constructor form from the tags that entry contains, and stores the result in the shared thePos
' field. An invoice without an ID is saved first, optionally split into one invoice per unit, so
' an invoice ID exists before the reader is called. It then builds the list of amounts to charge
' and starts the payment through btbDoSyncPayment_Click on thePos.
Namespace RenreNo
Partial Public Class SetPayBill
    Inherits Form

    ''' <summary>
    ''' _Price is the amount charged in the default case, and it is also the amount of the
    ''' placeholder payment when an unsaved invoice is saved first. The method returns True whenever
    ''' it reaches its end.
    ''' </summary>
    Public Function PayCard_Func(_Price As Integer) As Object
        ' POSBusy is raised on entry, and this method does not lower it.
        POSBusy = True
        Dim RecheckBankFish As String
        Dim POS_Prefix As String
        Dim PAYCARD As String
        Dim PE As String
        ' The device entry is split on commas. Zero-based field 4 becomes PAYCARD only when there
        ' are at least five fields: "a,b,c,d,e" gives "e", while "a,b,c,d" gives Nothing.
        If DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",").Length <= 4 Then
            PAYCARD = Nothing
        Else
            PAYCARD = DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(4)
        End If
        POS_Prefix = Nothing
        RecheckBankFish = Nothing
        ' POS_Prefix, RecheckBankFish and PE are all Nothing at this point, so a constructor call
        ' that passes PE passes the same value as one that passes Nothing.
        PE = RecheckBankFish


        ' Tags are tested with case-sensitive Contains over the whole entry, in this order, and
        ' the first match wins. Within each tag, an entry containing "new" takes the "new" form,
        ' whose third argument is field 3 converted with CInt, so a non-numeric field throws. The
        ' other form passes "2000" and a fixed 115200 instead. Every tagged branch reads field 2,
        ' so an entry with fewer than three fields throws.
        If DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Contains("PISHGAMAN") Then
            If DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Contains("new") Then
                thePos = New CalraRel.POS.POS("new", DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(2), CInt(DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(3)), "PISHGAMAN", PAYCARD, DB.gSettings.CallBackHook, False, PE, POS_Prefix, Nothing, Nothing, Nothing) 'پیشگامان
            Else
                ' In this form field 3 moves to the fifth argument instead, guarded so that an
                ' entry of exactly three fields passes Nothing.
                thePos = New CalraRel.POS.POS("2000", DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(2), 115200, "PISHGAMAN", If(DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",").Length < 4, Nothing, DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(3)), DB.gSettings.CallBackHook, False, PE, POS_Prefix, Nothing, Nothing, Nothing) 'پیشگامان
            End If
        ElseIf DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Contains("BAHAMTA") Then
            If DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Contains("new") Then
                thePos = New CalraRel.POS.POS("new", DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(2), CInt(DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(3)), "BAHAMTA", PAYCARD, DB.gSettings.CallBackHook, False, Nothing, POS_Prefix, Nothing, Nothing, Nothing) 'بهمتا
            Else
                thePos = New CalraRel.POS.POS("2000", DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(2), 115200, "BAHAMTA", Nothing, DB.gSettings.CallBackHook, False, Nothing, POS_Prefix, Nothing, Nothing, Nothing) 'بهمتا
            End If
        ElseIf DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Contains("IRANKISH") Then
            If DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Contains("new") Then
                thePos = New CalraRel.POS.POS("new", DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(2), CInt(DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(3)), "IRANKISH", Nothing, DB.gSettings.CallBackHook, False, Nothing, POS_Prefix, Nothing, Nothing, Nothing) 'ایران کیش
            Else
                thePos = New CalraRel.POS.POS("2000", DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(2), 115200, "IRANKISH", Nothing, DB.gSettings.CallBackHook, False, Nothing, POS_Prefix, Nothing, Nothing, Nothing) 'ایران کیش
            End If
        ElseIf DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Contains("Samin") Then
            If DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Contains("new") Then
                thePos = New CalraRel.POS.POS("new", DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(2), CInt(DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(3)), "Samin", Nothing, DB.gSettings.CallBackHook, False, Nothing, POS_Prefix, Nothing, Nothing, Nothing) 'سامین
            Else
                thePos = New CalraRel.POS.POS("2000", DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(2), 115200, "Samin", Nothing, DB.gSettings.CallBackHook, False, Nothing, POS_Prefix, Nothing, Nothing, Nothing) 'سامین
            End If
        ElseIf DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Contains("PASARGAD") Then
            If DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Contains("new") Then
                ' This tag passes fields 4, 5 and 6 as the last three arguments, each Nothing when
                ' the entry is too short. For example, six fields give fields 4 and 5 and Nothing
                ' for field 6.
                thePos = New CalraRel.POS.POS("new", DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(2), CInt(DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(3)), "PASARGAD", Nothing, DB.gSettings.CallBackHook, False, Nothing, POS_Prefix, If(DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",").Length < 5, Nothing, DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(4)), If(DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",").Length < 6, Nothing, DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(5)), If(DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",").Length < 7, Nothing, DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(6))) 'پاسارگاد
            Else
                thePos = New CalraRel.POS.POS("2000", DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(2), 115200, "PASARGAD", Nothing, DB.gSettings.CallBackHook, False, Nothing, POS_Prefix, If(DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",").Length < 5, Nothing, DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(4)), If(DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",").Length < 6, Nothing, DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(5)), If(DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",").Length < 7, Nothing, DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(6))) 'پاسارگاد
            End If
        ElseIf DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Contains("ASANPARDAKHT") Then
            If DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Contains("new") Then
                ' The fifth argument is field 4 in the "new" form and field 3 in the other form,
                ' and each is Nothing when the entry lacks that field.
                thePos = New CalraRel.POS.POS("new", DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(2), CInt(DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(3)), "ASANPARDAKHT", If(DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",").Length < 5, Nothing, DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(4)), DB.gSettings.CallBackHook, False, PE, POS_Prefix, Nothing, Nothing, Nothing) 'آسان پرداخت
            Else
                thePos = New CalraRel.POS.POS("2000", DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(2), 115200, "ASANPARDAKHT", If(DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",").Length < 4, Nothing, DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(3)), DB.gSettings.CallBackHook, False, PE, POS_Prefix, Nothing, Nothing, Nothing) 'آسان پرداخت
            End If
        ElseIf DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Contains("VARIZ") Then
            If DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Contains("new") Then
                thePos = New CalraRel.POS.POS("new", DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(2), CInt(DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(3)), "VARIZ", If(DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",").Length < 5, Nothing, DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(4)), DB.gSettings.CallBackHook, False, PE, POS_Prefix, Nothing, Nothing, Nothing) 'وارز
            Else
                thePos = New CalraRel.POS.POS("2000", DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(2), 115200, "VARIZ", If(DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",").Length < 4, Nothing, DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(3)), DB.gSettings.CallBackHook, False, PE, POS_Prefix, Nothing, Nothing, Nothing) 'وارز
            End If
        ElseIf DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Contains("PEC") Then
            If DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Contains("new") Then
                thePos = New CalraRel.POS.POS("new", DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(2), CInt(DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(3)), "PEC", If(DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",").Length < 5, Nothing, DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Split(",")(4)), DB.gSettings.CallBackHook, False, PE, POS_Prefix, Nothing, Nothing, Nothing) 'پرداخت الکترونیک کشوری
            End If
        Else
            ' When no known tag matches, the whole entry string is passed as the second argument,
            ' with 17000 and the "PEC" tag. An entry containing "UNKNOWN" selects the "new" form.
            If DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID).Contains("UNKNOWN") Then
                thePos = New CalraRel.POS.POS("new", DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID), 17000, "PEC", Nothing, DB.gSettings.CallBackHook, False, PE, POS_Prefix, Nothing, Nothing, Nothing) 'پرداخت الکترونیک کشوری
            Else
                thePos = New CalraRel.POS.POS("2000", DB.gSettings.PayDeviceBanks(gInvoice.PayBillTypeID), 17000, "PEC", Nothing, DB.gSettings.CallBackHook, False, PE, POS_Prefix, Nothing, Nothing, Nothing) 'پرداخت الکترونیک کشوری
            End If
        End If
        ' The test and log switches and the current date and time globals are copied onto the
        ' reader before the payment starts, so these assignments must come after thePos is
        ' created.
        thePos.POSTest = DB.gSettings.POSTest
        thePos.GetLog = DB.gSettings.GetLog
        thePos.NowDate = gNowDate
        thePos.NowTime = gNowTime
        Dim result As Payment
        Dim allresult() As Payment
        Dim SplitItems As Boolean
        Dim ans As MsgBoxResult

        ' An invoice with ID 0 has not been saved yet. It is saved here before payment, with one
        ' placeholder Payment for the full _Price and an empty RRN, and it is marked as new.
        If gInvoice.InvoiceID = 0 Then
            result = New Payment With {.AccountID = 0, .PayBillTypeID = 0, .Amount = _Price, .RRN = ""}
            gInvoice.IsNewInvoice = True
            allresult = New Payment() {result}
            SplitItems = False
            ' Splitting happens only when SplitPerItem is on. With SplitWithoutAsk it is
            ' automatic; otherwise a Yes/No box asks, and only Yes turns it on.
            If gSplitSettings.SplitPerItem And Not gSplitSettings.SplitWithoutAsk Then
                ans = MsgBox("آیا برای هر قلم کالا فاکتور جداگانه ثبت شود؟", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "پیغام")
                If ans = MsgBoxResult.Yes Then SplitItems = True
            ElseIf gSplitSettings.SplitPerItem And gSplitSettings.SplitWithoutAsk Then
                SplitItems = True
            End If
            If SplitItems Then
                For Each item In gInvoice.Items
                    ' The Decimal counter runs from 0 to Quantity - 1, so quantity 3 gives three
                    ' saves and quantity 2.5 gives two (0 and 1). Each save carries the item with
                    ' Quantity set to 1.
                    For i As Decimal = 0 To item.Quantity - 1
                        Dim oneItem As DB.InvoiceItem = item
                        oneItem.Quantity = 1
                        Dim itemList As New List(Of DB.InvoiceItem)
                        itemList.Add(oneItem)
                        ' IsNewInvoice was set True above, so InvoiceID and InvoiceGuid are
                        ' cleared before every save and no existing invoice is passed to any call.
                        ' Every split save receives the same allresult array.
                        If gInvoice.IsNewInvoice Then
                            gInvoice.InvoiceID = 0
                            gInvoice.InvoiceGuid = Nothing
                        End If
                        SaveInvoice(gInvoice.InvoiceGuid, CInt(gInvoice.InvoiceID), allresult, gInvoice.CustomerID, gInvoice.InvoiceType, gInvoice.InvoiceDate, False, gInvoice.InvoiceTime, gInvoice.Description, gInvoice.DiscountAmount, gInvoice.TaxAmount, gInvoice.TollAmount, gInvoice.ServiceAmount, False, gInvoice.TableNo, gInvoice.WaiterID, gInvoice.DeliveryAmount, False, gInvoice.UserID, CInt(gInvoice.StationID), gInvoice.CashierName, gInvoice.DeliveryAddress, False, False, True, gInvoice.OrderNo, itemList, gInvoice.IsNewInvoice, gInvoice.ShiftID, gInvoice.BranchID, gInvoice.Note)
                    Next
                Next
            Else
                ' Without splitting, a single save carries all the items.
                SaveInvoice(gInvoice.InvoiceGuid, CInt(gInvoice.InvoiceID), allresult, gInvoice.CustomerID, gInvoice.InvoiceType, gInvoice.InvoiceDate, False, gInvoice.InvoiceTime, gInvoice.Description, gInvoice.DiscountAmount, gInvoice.TaxAmount, gInvoice.TollAmount, gInvoice.ServiceAmount, False, gInvoice.TableNo, gInvoice.WaiterID, gInvoice.DeliveryAmount, False, gInvoice.UserID, CInt(gInvoice.StationID), gInvoice.CashierName, gInvoice.DeliveryAddress, False, False, True, gInvoice.OrderNo, gInvoice.Items, gInvoice.IsNewInvoice, gInvoice.ShiftID, gInvoice.BranchID, gInvoice.Note)
            End If
        End If

        ' GATE and BACK are built after any save, so GATE holds InvoiceID as it stands at this
        ' point. BACK's text is the same text that PAYCARD is compared with below.
        Dim GATE = New String() {gInvoice.InvoiceID.ToString()}
        Dim BACK = New String() {"تسویه به فاکتور"}

        Dim lstPaybacks = New List(Of CalraRel.POS.POS.PayStruct)

        ' A positive credit amount yields two entries with no account that cancel out:
        ' CreditPayAmount 50000 gives -50000 and then +50000.
        If gInvoice.CreditPayAmount > 0 Then ' قبض پرداخت طلب
            Dim list = New CalraRel.POS.POS.PayStruct
            list.AccountID = Nothing
            list.Amount = 0 - gInvoice.CreditPayAmount
            lstPaybacks.Add(list)
            list = New CalraRel.POS.POS.PayStruct With {.AccountID = Nothing, .Amount = gInvoice.CreditPayAmount}
            lstPaybacks.Add(list)
        ElseIf PAYCARD IsNot Nothing AndAlso PAYCARD = "تسویه به فاکتور" Then 'تسویه به فاکتور
            For Each item In gInvoice.Items
                If item.PayBillTypeID Is Nothing Then Continue For
                ' FindIndex compares with Is, so it matches an entry whose AccountID is the same
                ' reference as the item's PayBillTypeID.
                Dim fnd = lstPaybacks.FindIndex(Function(x) x.AccountID Is item.PayBillTypeID)
                If fnd = -1 Then
                    Dim list = New CalraRel.POS.POS.PayStruct
                    list.AccountID = item.PayBillTypeID
                    ' CLng rounds halves to even, so 1000.5 becomes 1000 and 1001.5 becomes 1002.
                    list.Amount = CLng(CDec(item.Amount))
                    lstPaybacks.Add(list)
                Else
                    Dim list = New CalraRel.POS.POS.PayStruct
                    list.AccountID = item.PayBillTypeID
                    ' The running total is widened to Decimal, the item amount is added, and the
                    ' sum is converted back to Long. A new entry replaces the one stored at the
                    ' found index.
                    list.Amount = CLng(CDec(lstPaybacks(fnd).Amount) + CDec(item.Amount))
                    lstPaybacks(fnd) = list
                End If
            Next
        Else
            ' Otherwise a single entry with no account charges the whole _Price.
            Dim list = New CalraRel.POS.POS.PayStruct
            list.AccountID = Nothing
            list.Amount = _Price
            lstPaybacks.Add(list)
        End If
        ' The payment starts with the entries as an array, the invoice ID in GATE, the BACK label
        ' and Nothing as the last argument.
        thePos.btbDoSyncPayment_Click(lstPaybacks.ToArray(), GATE, BACK, Nothing)
        ' True is returned whatever the payment outcome, since nothing here inspects the result.
        Return True
    End Function
End Class
End Namespace
