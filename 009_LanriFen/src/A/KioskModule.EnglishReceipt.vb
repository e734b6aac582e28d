Imports LanriFen

Namespace A
Partial Module KioskModule

    ''' <summary>
    ''' Builds the order table for the English receipt, adds header, footer, delivery time and
    ''' place, then prints it. Returns False when no printer name is set or when anything throws. It
    ''' returns True after printing, and also when the item list is empty, in which case nothing is
    ''' printed.
    ''' </summary>
    Function PrintEnglishReceipt(c1cb1153f23714fc3731f3bcf10cb0b6a As Integer, cd1306f6556da0dc516b21541f6fd4138 As Integer, cd5dbb9360b2e3ca1c5f5f341275b4dc9 As DateRecord, c798e41946f772ad2058c1652b8872585 As Integer, c2dd65e3922a64e30243368f67174a132 As String, c2551cd685322109d5d01d3352fa954da() As OrderKindFlags, c49a637bef79c9a6c00e3f5a2a158395f() As BasketLine, c1a0dbaa33aae9282e55fdebdce66ff48 As Integer, c9b72afeab81f97a2838ff636870404d3 As String, c38e4fb80749ccf44f0e25018c6c3fc1d As Integer, c791cdca6f92f18bad1ef567d1fe4d4a6 As Integer, c931e8119cc62ef859035cf5099a6bf62 As Boolean, c6eafc7d7fe8384eea25bc7d70ae763f9 As String, c3a0f61099ab732d4babc4309d272f492 As Integer, cd924cc23ad6056a9fd04c7c2cf24d590 As Boolean, cf47509ac0ec5eae9db40563d8d5951b4 As Boolean, cdae587313ba8c5fad277be13506dedde As Integer, cb7bf461336307084cf8d2969068153b7 As String, c50ae8302be3faa0f2e41135768fd4be6 As Integer, cb46a7cdba26ecfc249091da6e0f51ab1 As ULong, c71ecc4581e43e2ea15e5d840dc48978c As Integer, c112adca721f82cd0496e3c9d93d631d5 As Integer, c6257e82219c042201b27a58efd3a3033 As Integer) As Object
        Try
            WriteLogLine(c2365ce7a35342e3934ec4f170c5176bb & "" & c261c1b32e895c552e7751329f5bb88ad & "" & c1cb1153f23714fc3731f3bcf10cb0b6a)
            Dim o As String = 0
            Dim PackingDis = False
            Dim hasdiscount As Boolean = False
            Dim KK As Integer = 0
            Dim MaxWaiting = 0
            Dim issh = False

            ' Without a printer name there is nowhere to send the job, so the method stops here,
            ' before any table is built.
            If PrinterName = "" Then
                Return False
            End If


            Dim SumOFFactorPrice As ULong = 0
            Dim SumOfFee As ULong = 0
            Dim packingPRice As Decimal = 0


            ' These two flags decide whether the optional discount and packing columns exist. The
            ' per-row writes below use the same flags, because writing to a column the table lacks
            ' makes the DataRow indexer throw.
            For Each item In c49a637bef79c9a6c00e3f5a2a158395f
                If item.DiscountRate <> 0 Then
                    hasdiscount = True : Exit For
                End If
            Next
            For Each item In c49a637bef79c9a6c00e3f5a2a158395f
                If item.PackingAmount <> 0 Then
                    PackingDis = True : Exit For
                End If
            Next


            Dim dt_Order As New DataTable : dt_Order.Clear() : dt_Order.Columns.Clear()
            Dim Col_ProductTitle As DataColumn = dt_Order.Columns.Add("نام‌کالا")
            dt_Order.Columns.Add("فی")
            Dim Col_Count As DataColumn = dt_Order.Columns.Add("تعداد")
            If PackingDis Then
                Dim Col_PackingDis As DataColumn = dt_Order.Columns.Add("تخفیف بسته‌بندی")
            End If
            If hasdiscount Then
                Dim Col_Discount As DataColumn = dt_Order.Columns.Add("درصد تخفیف")
            End If
            Dim Col_Factor As DataColumn = dt_Order.Columns.Add("مبلغ کل")
            Dim i = 0
            For Each PrintedProduct In c49a637bef79c9a6c00e3f5a2a158395f
                Dim dr_OrderProduct As DataRow = dt_Order.NewRow
                dr_OrderProduct("نام‌کالا") = PrintedProduct.DisplayName
                ' Sub-items are appended to the name cell only when both settings are on and the
                ' list is non-empty. Each sub-item goes on its own line, with its amount after a
                ' tab when non-zero. No newline follows the last one.
                If SettingSwitches.c44f699fc82d4c3bf9e46bc152791b0a5 AndAlso ExtraSwitches.DifferenceList AndAlso PrintedProduct.OptionList IsNot Nothing AndAlso PrintedProduct.OptionList.Count > 0 Then
                    dr_OrderProduct("نام‌کالا") &= vbNewLine

                    For index = 0 To PrintedProduct.OptionList.Count - 1
                        dr_OrderProduct("نام‌کالا") &= PrintedProduct.OptionList(index).DisplayName & (If(PrintedProduct.OptionList(index).UnitPrice <> 0, vbTab & (PrintedProduct.OptionList(index).UnitPrice * 1 / PrintMoneyUnitDivider).ToString("") & PrintMoneyUnitName, ""))
                        If index <> PrintedProduct.OptionList.Count - 1 Then dr_OrderProduct("نام‌کالا") &= vbNewLine
                    Next
                End If

                ' ExtraCharg is always 0 here. It is still added to the quantity in every formula
                ' below, so those formulas stay in step if it ever changes.
                Dim ExtraCharg = 0
                dr_OrderProduct("تعداد") = ((PrintedProduct.UnitPrice + ExtraCharg) / PrintMoneyUnitDivider).ToString("")

                ' Spreads the packing amount over the quantity. Example: fee 1000, packing 200,
                ' quantity 4 gives a unit price of 1050. The quantity > 0 check stops a division
                ' by zero.
                If PrintedProduct.PackingAmount <> 0 And PrintedProduct.UnitPrice > 0 Then
                    dr_OrderProduct("فی") = PrintedProduct.ItemCount + (PrintedProduct.PackingAmount / (PrintedProduct.UnitPrice + ExtraCharg))
                Else
                    dr_OrderProduct("فی") = PrintedProduct.ItemCount
                End If
                ' Despite the column name, this holds the discount amount, not the percentage.
                ' Example: quantity 2, fee 500, 10% gives 100 before division by PrintMoneyUnitDivider.
                If hasdiscount Then dr_OrderProduct("درصد تخفیف") = (Convert.ToDouble((PrintedProduct.UnitPrice + ExtraCharg) * PrintedProduct.ItemCount) * (PrintedProduct.DiscountRate / 100) / PrintMoneyUnitDivider).ToString("")
                If PackingDis Then dr_OrderProduct("تخفیف بسته‌بندی") = (Convert.ToDouble(PrintedProduct.PackingAmount) * (1 - (PrintedProduct.DiscountRate / 100)) / PrintMoneyUnitDivider).ToString("")
                ' Line total after the percentage discount. Example: 2 × 500 × (1 − 0.10) = 900
                ' before division by PrintMoneyUnitDivider.
                dr_OrderProduct("مبلغ کل") = (Convert.ToDouble((PrintedProduct.UnitPrice + ExtraCharg) * PrintedProduct.ItemCount) * (1 - (PrintedProduct.DiscountRate / 100)) / PrintMoneyUnitDivider).ToString("")
                ' The parameter is ByVal, so this running discount total stays local. Each
                ' addition is converted back to Integer, and the total feeds the discount summary
                ' row and the final amount.
                c38e4fb80749ccf44f0e25018c6c3fc1d += Convert.ToDouble((PrintedProduct.UnitPrice + ExtraCharg) * PrintedProduct.ItemCount) * (PrintedProduct.DiscountRate / 100)
                ' Convert.ToUInt64 throws on a negative value. That throw ends in the Catch below,
                ' so the method returns False.
                SumOFFactorPrice = Convert.ToUInt64(SumOFFactorPrice + (PrintedProduct.UnitPrice + ExtraCharg) * PrintedProduct.ItemCount)
                SumOfFee = Convert.ToUInt64(SumOfFee + PrintedProduct.ItemCount)

                packingPRice += PrintedProduct.PackingAmount

                dt_Order.Rows.Add(dr_OrderProduct)
                i = i + 1
            Next
            ' Everything from here to the print call runs only when at least one item row was
            ' added.
            If dt_Order.Rows.Count > 0 Then
                Dim PlaceId As Integer
                Dim AutoPlaceId As Integer
                ' Works out one print place. A place is kept only while every matched printer
                ' agrees on it. A second, different place resets it to 0 and leaves the loop, so
                ' no place is shown. Auto-print and manual printers are tracked separately.
                For Each PrintItem In c49a637bef79c9a6c00e3f5a2a158395f
                    ' If no group has "En", groupIndex is -1, the next line throws, and the Catch
                    ' returns False.
                    Dim groupIndex = cc4f17f14c42039c100eca754f27a684e.ToList.FindIndex(Function(q) q.c133317b455a3326a633f9fbf9cc4ff6f = "En")
                    Dim productIndex = caca7d146fc9bcd41f6ed88574fe9099c(groupIndex).ToList.FindIndex(Function(q) q.c60025bbf1f8b47ddee8dc101872bcb69)
                    Dim printerIndex = -1
                    If productIndex > -1 Then
                        If caca7d146fc9bcd41f6ed88574fe9099c(groupIndex)(productIndex).c26182b2696c9d19c428a36b2868037fb IsNot Nothing AndAlso
                           caca7d146fc9bcd41f6ed88574fe9099c(groupIndex)(productIndex).c26182b2696c9d19c428a36b2868037fb.Length > 0 Then
                            printerIndex = PrinterSetting.ToList.FindIndex(Function(q) q.Location = caca7d146fc9bcd41f6ed88574fe9099c(groupIndex)(productIndex).c26182b2696c9d19c428a36b2868037fb)
                        End If
                    Else
                        productIndex = c033ad1fa7c4d5a55818efa142e862921.FindIndex(Function(q) q.c133317b455a3326a633f9fbf9cc4ff6f = "")
                        printerIndex = If(productIndex > -1 AndAlso
                                          c033ad1fa7c4d5a55818efa142e862921(productIndex).c26182b2696c9d19c428a36b2868037fb IsNot Nothing AndAlso
                                          c033ad1fa7c4d5a55818efa142e862921(productIndex).c26182b2696c9d19c428a36b2868037fb.Length > 0,
                                          PrinterSetting.ToList.FindIndex(Function(q) q.Location = c033ad1fa7c4d5a55818efa142e862921(productIndex).c26182b2696c9d19c428a36b2868037fb), -1)
                    End If
                    If printerIndex > -1 AndAlso PrinterSetting(printerIndex).PrintAvility Then
                        If PrinterSetting(printerIndex).AutoPrint Then
                            If AutoPlaceId = 0 Or AutoPlaceId = PrinterSetting(printerIndex).RecordId Then
                                AutoPlaceId = PrinterSetting(printerIndex).RecordId
                            Else
                                AutoPlaceId = 0
                                Exit For
                            End If
                        Else
                            If PlaceId = 0 Or PlaceId = PrinterSetting(printerIndex).RecordId Then
                                PlaceId = PrinterSetting(printerIndex).RecordId
                            Else
                                PlaceId = 0
                                Exit For
                            End If
                        End If
                    End If
                    KK += 1
                Next
                PrintDGV_En.Place = ""
                ' A manual-print place takes precedence over an auto-print place. Both ids came
                ' from PrinterSetting, so the lookup finds a match.
                If SettingSwitches.c3ac0a430a221bc3b7a6a190fa953a3db And PlaceId <> 0 Then
                    Dim placeIndex = PrinterSetting.ToList.FindIndex(Function(q) q.RecordId = PlaceId)
                    PrintDGV_En.Place = PrinterSetting(placeIndex).Title
                ElseIf SettingSwitches.c3ac0a430a221bc3b7a6a190fa953a3db And AutoPlaceId <> 0 Then
                    Dim autoPlaceIndex = PrinterSetting.ToList.FindIndex(Function(q) q.RecordId = AutoPlaceId)
                    PrintDGV_En.Place = PrinterSetting(autoPlaceIndex).Title
                End If
                Dim heading = ""
                If cf47509ac0ec5eae9db40563d8d5951b4 Then
                    heading &= "فاکتور پذیرایی: "
                Else
                    If c931e8119cc62ef859035cf5099a6bf62 Then heading &= "فاکتور چند پرسی: "
                End If
                ' The container label is added only when the first setting is off, the second is
                ' on, and at least one item has the flag set.
                If Not ExtraSwitches.DifferenceList AndAlso SettingSwitches.c44f699fc82d4c3bf9e46bc152791b0a5 AndAlso c49a637bef79c9a6c00e3f5a2a158395f.ToList.FindIndex(Function(q) q.InOwnDish = True) > -1 Then
                    If heading <> "" Then heading &= " , "
                    heading &= "ظرف "
                End If

                'سفارش شتابی
                If SettingSwitches.c81791a64212cbb8d85188d87dd772a53 Then
                    issh = True
                    ' The first matching branch wins. When no branch matches, issh goes back to
                    ' False, and the package section then joins with " , " instead of a new line.
                    If c2551cd685322109d5d01d3352fa954da IsNot Nothing AndAlso c2551cd685322109d5d01d3352fa954da.ToList.FindIndex(Function(q) q.c58d05eb2084be3d2e4f99d95161c4d51) > -1 And cd1306f6556da0dc516b21541f6fd4138 = 3 Then
                        If heading <> "" Then heading &= " , "
                        heading &= ""
                    ElseIf c2551cd685322109d5d01d3352fa954da IsNot Nothing AndAlso c2551cd685322109d5d01d3352fa954da.ToList.FindIndex(Function(q) q.ccfafd9cf75955a9f06518ded3d60fcf3) > -1 And cd1306f6556da0dc516b21541f6fd4138 = 2 Then
                        If heading <> "" Then heading &= " , "
                        heading &= ""
                    ElseIf c2551cd685322109d5d01d3352fa954da IsNot Nothing AndAlso c2551cd685322109d5d01d3352fa954da.ToList.FindIndex(Function(q) q.ccfafd9cf75955a9f06518ded3d60fcf3) > -1 And cd1306f6556da0dc516b21541f6fd4138 = 2 Then
                        If heading <> "" Then heading &= " , "
                        heading &= ""
                    ElseIf c2551cd685322109d5d01d3352fa954da IsNot Nothing AndAlso c2551cd685322109d5d01d3352fa954da.ToList.FindIndex(Function(q) q.cd2e0a45b647de6c1d397a9eaa0e47f36) > -1 Then
                        If heading <> "" Then heading &= " , "
                        heading &= ""
                    ElseIf c2551cd685322109d5d01d3352fa954da IsNot Nothing AndAlso c2551cd685322109d5d01d3352fa954da.ToList.FindIndex(Function(q) q.cf6ad262b0b203ecb195916acd00b7eb0) > -1 Then
                        If heading <> "" Then heading &= " , "
                        heading &= ""
                    ElseIf c2551cd685322109d5d01d3352fa954da IsNot Nothing AndAlso c2551cd685322109d5d01d3352fa954da.ToList.FindIndex(Function(q) q.cb4f4d3c32de86da34478a810ebd07e74) > -1 Then
                        If heading <> "" Then heading &= " , "
                        heading &= ""
                    ElseIf c2551cd685322109d5d01d3352fa954da IsNot Nothing AndAlso c2551cd685322109d5d01d3352fa954da.ToList.FindIndex(Function(q) q.ce08ac4f16ba0fa8e5b522667a34bed4d) > -1 Then
                        If heading <> "" Then heading &= " , "
                        heading &= ""
                    ElseIf cd1306f6556da0dc516b21541f6fd4138 = 3 Then
                        If heading <> "" Then heading &= " , "
                        heading &= "سرویس دهی "
                    ElseIf cd1306f6556da0dc516b21541f6fd4138 = 4 Then
                        If heading <> "" Then heading &= " , "
                        heading &= "خودم می برم"
                    Else
                        issh = False
                    End If
                End If
                'Specialpacks
                If cd6c8744fde83235edc64df40b640bc91 IsNot Nothing AndAlso cd6c8744fde83235edc64df40b640bc91.ToList.FindAll(Function(q) q.cd6bb8c855b0f8c4745900858d20a6f3a).Count > 0 Or ExtraSwitches.cc27b354aeaeb5745c0bd13fdf073b656 Then
                    Dim isPack As Boolean = True

                    If issh Then
                        heading &= vbNewLine
                    Else
                        If heading <> "" Then heading &= " , "
                    End If

                    ' A package label is written only when more than one package shares this
                    ' order's key. The matching package's own text is preferred, with a fixed
                    ' fallback for types 1 to 4.
                    Dim cntofpackages = ca768c510963d010b25fbad8baf0ce6e0.ToList.FindAll(Function(q) q.c7b6eed5c3cf2b4db0b95c5b84a7ba21a = OrderSavvalForList.c7b6eed5c3cf2b4db0b95c5b84a7ba21a).Count
                    Dim specialPackIndex = ca768c510963d010b25fbad8baf0ce6e0.ToList.FindIndex(Function(q) q.c7b6eed5c3cf2b4db0b95c5b84a7ba21a = OrderSavvalForList.c7b6eed5c3cf2b4db0b95c5b84a7ba21a AndAlso c1a0dbaa33aae9282e55fdebdce66ff48 = q.c15827d54727e475b0b444a1a564e8822)
                    If cntofpackages > 1 Then
                        If c1a0dbaa33aae9282e55fdebdce66ff48 = 4 Then
                            If specialPackIndex > -1 AndAlso ca768c510963d010b25fbad8baf0ce6e0(specialPackIndex).ce7c1a56ae2032979dcec36300ca2cd8c IsNot Nothing Then
                                heading &= ca768c510963d010b25fbad8baf0ce6e0(specialPackIndex).ce7c1a56ae2032979dcec36300ca2cd8c
                            Else
                                heading &= "پست "
                            End If
                        ElseIf c1a0dbaa33aae9282e55fdebdce66ff48 = 3 Then
                            If specialPackIndex > -1 AndAlso ca768c510963d010b25fbad8baf0ce6e0(specialPackIndex).ce7c1a56ae2032979dcec36300ca2cd8c IsNot Nothing Then
                                heading &= ca768c510963d010b25fbad8baf0ce6e0(specialPackIndex).ce7c1a56ae2032979dcec36300ca2cd8c
                            Else
                                heading &= "خودحافظ "
                            End If
                        ElseIf c1a0dbaa33aae9282e55fdebdce66ff48 = 2 Then
                            If specialPackIndex > -1 AndAlso ca768c510963d010b25fbad8baf0ce6e0(specialPackIndex).ce7c1a56ae2032979dcec36300ca2cd8c IsNot Nothing Then
                                heading &= ca768c510963d010b25fbad8baf0ce6e0(specialPackIndex).ce7c1a56ae2032979dcec36300ca2cd8c
                            Else
                                heading &= "(سفارش آنلاین) "
                            End If
                        ElseIf c1a0dbaa33aae9282e55fdebdce66ff48 = 1 Then
                            If specialPackIndex > -1 AndAlso ca768c510963d010b25fbad8baf0ce6e0(specialPackIndex).ce7c1a56ae2032979dcec36300ca2cd8c IsNot Nothing Then
                                heading &= ca768c510963d010b25fbad8baf0ce6e0(specialPackIndex).ce7c1a56ae2032979dcec36300ca2cd8c
                            Else
                                heading &= "پک "
                            End If
                        Else
                            ' Any other type adds no label, and the separator added above is
                            ' trimmed below.
                            isPack = False
                        End If
                    End If

                    ' Adds the matching special pack's name on a new line, but only when the
                    ' parameter is non-zero and more than one pack has the flag set.
                    If c791cdca6f92f18bad1ef567d1fe4d4a6 <> 0 AndAlso cd6c8744fde83235edc64df40b640bc91.ToList.FindAll(Function(q) q.cbee744766510d79e45cb4c1468e5bfbd = True).Count > 1 Then
                        Dim specialPackIndex2 = cd6c8744fde83235edc64df40b640bc91.ToList.FindIndex(Function(q) q.cbee744766510d79e45cb4c1468e5bfbd = OrderSavvalForList.cbee744766510d79e45cb4c1468e5bfbd)
                        If specialPackIndex2 > -1 Then
                            heading = heading & vbNewLine & cd6c8744fde83235edc64df40b640bc91(specialPackIndex2).DisplayName
                        End If
                    End If

                    If Not isPack Then
                        ' No package label followed the separator, so the last two characters of
                        ' the heading are cut.
                        If heading.Length >= 2 Then heading = heading.Substring(0, heading.Length - 2)
                    End If
                End If

                PrintDGV_En.FillRect_BorderRect = SettingSwitches.cac118f5ea5839406998d208db1109d92

                PrintDGV_En.NewFontHeader = New System.Drawing.Font(ShopSettings.FontName, 12, System.Drawing.FontStyle.Bold)
                PrintDGV_En.NewFontRows = New System.Drawing.Font(ShopSettings.FontName, 10, System.Drawing.FontStyle.Regular)
                Dim _datagridview As New System.Windows.Forms.DataGridView()
                Dim temproatformhide As New System.Windows.Forms.Form
                ' Adding the grid to a form gives it a BindingContext. Binding dt_Order then
                ' creates its columns. Without a parent, Columns stays empty and the header setup
                ' below does nothing.
                temproatformhide.Controls.Add(_datagridview)
                _datagridview.DataSource = dt_Order
                ' Each column is checked first because the packing and discount columns exist only
                ' when their flags were set.
                If _datagridview.Columns.Contains("نام‌کالا") Then _datagridview.Columns("نام‌کالا").HeaderText = "نام‌کالا" : _datagridview.Columns("نام‌کالا").Width = 100
                If _datagridview.Columns.Contains("فی") Then _datagridview.Columns("فی").HeaderText = "فی" & "(" & PrintMoneyUnitName & ")" : _datagridview.Columns("فی").Width = 50
                If _datagridview.Columns.Contains("تعداد") Then _datagridview.Columns("تعداد").HeaderText = "تعداد" : _datagridview.Columns("تعداد").Width = 60
                If _datagridview.Columns.Contains("درصد تخفیف") Then _datagridview.Columns("درصد تخفیف").HeaderText = "درصد تخفیف" : _datagridview.Columns("درصد تخفیف").Width = 60
                If _datagridview.Columns.Contains("تخفیف بسته‌بندی") Then _datagridview.Columns("تخفیف بسته‌بندی").HeaderText = "تخفیف بسته‌بندی" : _datagridview.Columns("تخفیف بسته‌بندی").Width = 60
                If _datagridview.Columns.Contains("مبلغ کل") Then _datagridview.Columns("مبلغ کل").HeaderText = "مبلغ‌کل" : _datagridview.Columns("مبلغ کل").Width = 70

                If ShopSettings.ShopName IsNot Nothing Then
                    PrintDGV_En.MyName = ShopSettings.ShopName
                Else
                    PrintDGV_En.MyName = ""
                End If

                PrintDGV_En.DeliveryTime = ""
                ' KK is reused here, which replaces the count from the place loop. MaxWaiting ends
                ' as the longest wait among all items.
                For KK = 0 To (c49a637bef79c9a6c00e3f5a2a158395f.Count - 1)
                    If MaxWaiting < c49a637bef79c9a6c00e3f5a2a158395f(KK).WaitMinutes Then
                        MaxWaiting = c49a637bef79c9a6c00e3f5a2a158395f(KK).WaitMinutes
                    End If
                Next
                ' And binds tighter than OrElse, so this is: (neither setting is on) OrElse type
                ' 3. In either case no delivery time is printed.
                If Not SettingSwitches.c0f40bc8651bea183ec3dfadd6f998990 And Not SettingSwitches.c000946922e9f70c7497bc053991938e3 OrElse c1a0dbaa33aae9282e55fdebdce66ff48 = 3 Then
                    PrintDGV_En.DeliveryTime = ""
                Else
                    If SettingSwitches.c000946922e9f70c7497bc053991938e3 Then
                        ' In this mode only a zero wait prints a value. The second setting below
                        ' can overwrite it.
                        If MaxWaiting = 0 Then PrintDGV_En.DeliveryTime = "حاضر"
                    End If
                    If SettingSwitches.c0f40bc8651bea183ec3dfadd6f998990 Then
                        If MaxWaiting = 0 Then
                            PrintDGV_En.DeliveryTime = "حاضر"
                        Else
                            ' The start time is an HHMM integer. Example: 1345 with a 30-minute
                            ' wait gives minute (45 + 30) Mod 60 = 15 and hour (13 + 1) Mod 24 =
                            ' 14, so "14:15". The hour wraps past midnight.
                            Dim minute = (c798e41946f772ad2058c1652b8872585 Mod 100 + MaxWaiting) Mod 60
                            Dim Hour As Integer = (Math.Floor(c798e41946f772ad2058c1652b8872585 / 100) + Math.Floor(((c798e41946f772ad2058c1652b8872585 Mod 100) + MaxWaiting) / 60)) Mod 24
                            PrintDGV_En.DeliveryTime = Hour & ":" & minute
                        End If
                    End If
                End If

                PrintDGV_En.ColumnCount = dt_Order.Columns.Count - 1
                PrintDGV_En.PrinterName = PrinterName

                PrintDGV_En.margins = MarginPrinter
                PrintDGV_En.PagerNumber = o

                ' In this mode an item with no wait prints an empty number. Otherwise the other
                ' number parameter is used.
                If SettingSwitches.ca6feb612d860b5b5adb636a7292fcb06 Then
                    If MaxWaiting = 0 Then
                        PrintDGV_En.PrintNumber = ""
                    Else
                        PrintDGV_En.PrintNumber = c6257e82219c042201b27a58efd3a3033
                    End If
                Else
                    PrintDGV_En.PrintNumber = c1cb1153f23714fc3731f3bcf10cb0b6a
                End If

                PrintDGV_En.PrintDateLock = cd5dbb9360b2e3ca1c5f5f341275b4dc9.ce8f11eb15926cbe9a9908f60b8d57ddd

                PrintDGV_En.PrintDate = cd5dbb9360b2e3ca1c5f5f341275b4dc9.cab99259936a7bd0b45a5887736ff42b2
                ' Adding 100 and dropping the first digit pads the minutes to two digits. Example:
                ' 905 gives "9:05".
                PrintDGV_En.PrintTime = Math.Floor(c798e41946f772ad2058c1652b8872585 / 100) & ":" & (c798e41946f772ad2058c1652b8872585 Mod 100 + 100).ToString.Substring(1)

                PrintDGV_En.TotalPrice = BasketTotal(c49a637bef79c9a6c00e3f5a2a158395f, ShopSettings.DiscountRate, 0, 0, 0, 0, 0, 0, 0) / PrintMoneyUnitDivider

                PrintDGV_En.FastPrint = SettingItems.AutoPrinter
                PrintDGV_En.HeaderText = heading
                PrintDGV_En.OfficialPrint = cd924cc23ad6056a9fd04c7c2cf24d590
                PrintDGV_En.Logo = ShopSettings.LogoImage

                ' Waiting count and guest number print only when their settings are on. Otherwise
                ' they print as 0.
                PrintDGV_En.WaitingOnes = If(SettingSwitches.c794ecfde357524049edca5dbd0784386, c71ecc4581e43e2ea15e5d840dc48978c, 0)
                PrintDGV_En.GuestNo = If(SettingSwitches.c3d6b6939fcab9fd5af792da791980c6e, c112adca721f82cd0496e3c9d93d631d5, 0)

                PrintDGV_En.UserOnlineName = ""

                If SettingSwitches.c143f4021ecb0ae2ea1e0bc44af5bc7fb Then
                    PrintDGV_En.UserOnlineName = c43940364f457c1c52da3c74e76c3b718.c2273dd812537c446c0f58d8c11d0df3a
                End If

                PrintDGV_En.PrintFooter = ""

                ' The shop's own footer is used only when there is no order-specific text.
                If ShopSettings.ShopFooter <> "" And c9b72afeab81f97a2838ff636870404d3 = "" Then
                    PrintDGV_En.PrintFooter = PrintDGV_En.PrintFooter & ShopSettings.ShopFooter & " , "
                End If

                ' The order text is appended, in a larger 14-point font, only for type 3, when the
                ' flag is set, or when an item carries the flag checked here.
                If c9b72afeab81f97a2838ff636870404d3 <> "" And (cd1306f6556da0dc516b21541f6fd4138 = 3 Or ExtraSwitches.cc27b354aeaeb5745c0bd13fdf073b656 Or (c2551cd685322109d5d01d3352fa954da IsNot Nothing AndAlso c2551cd685322109d5d01d3352fa954da.ToList.FindIndex(Function(q) q.cb5dac7a082ba5e1a082af46259ce79cc) > -1)) Then
                    PrintDGV_En.NewFontFooter1 = New System.Drawing.Font(ShopSettings.FontName, 14, System.Drawing.FontStyle.Regular)
                    PrintDGV_En.PrintFooter = PrintDGV_En.PrintFooter & c9b72afeab81f97a2838ff636870404d3 & " , "
                End If

                ' Only the first placeholder found from $1 to $4 is replaced, and any later ones
                ' stay in the text. r.Next(n) returns 0 to n−1, so the index is always valid. An
                ' empty or missing list simply removes the placeholder.
                If PrintDGV_En.PrintFooter.Contains("$1") Then
                    If InvoicePhrases IsNot Nothing AndAlso InvoicePhrases.Length > 0 Then
                        Dim indexOfPhrase = r.Next(InvoicePhrases.Count)
                        PrintDGV_En.PrintFooter = PrintDGV_En.PrintFooter.Replace("$1", InvoicePhrases(indexOfPhrase).cb97d842d98c72030e0bf6aeb15ff9738 & " ( " & InvoicePhrases(indexOfPhrase).cf28dbbd64cbd0ee64bf214cd515e47bf & " ) ")
                    Else
                        PrintDGV_En.PrintFooter = PrintDGV_En.PrintFooter.Replace("$1", "")
                    End If
                ElseIf PrintDGV_En.PrintFooter.Contains("$2") Then
                    If c3ad61c6a987543117f21119826da7987 IsNot Nothing AndAlso c3ad61c6a987543117f21119826da7987.Count > 0 Then
                        Dim indexOfPhrase = r.Next(c3ad61c6a987543117f21119826da7987.Count)
                        PrintDGV_En.PrintFooter = PrintDGV_En.PrintFooter.Replace("$2", c3ad61c6a987543117f21119826da7987(indexOfPhrase).cb97d842d98c72030e0bf6aeb15ff9738 & " ( " & c3ad61c6a987543117f21119826da7987(indexOfPhrase).cf28dbbd64cbd0ee64bf214cd515e47bf & " ) ")
                    Else
                        PrintDGV_En.PrintFooter = PrintDGV_En.PrintFooter.Replace("$2", "")
                    End If
                ElseIf PrintDGV_En.PrintFooter.Contains("$3") Then
                    If ceded355e6fc32a357532ae627610c77a IsNot Nothing AndAlso ceded355e6fc32a357532ae627610c77a.Count > 0 Then
                        Dim indexOfPhrase = r.Next(ceded355e6fc32a357532ae627610c77a.Count)
                        PrintDGV_En.PrintFooter = PrintDGV_En.PrintFooter.Replace("$3", ceded355e6fc32a357532ae627610c77a(indexOfPhrase).cb97d842d98c72030e0bf6aeb15ff9738 & " ( " & ceded355e6fc32a357532ae627610c77a(indexOfPhrase).cf28dbbd64cbd0ee64bf214cd515e47bf & " ) ")
                    Else
                        PrintDGV_En.PrintFooter = PrintDGV_En.PrintFooter.Replace("$3", "")
                    End If
                ElseIf PrintDGV_En.PrintFooter.Contains("$4") Then
                    If c5817ee6385146134cb87ae8a44e0d119 IsNot Nothing AndAlso c5817ee6385146134cb87ae8a44e0d119.Count > 0 Then
                        Dim indexOfPhrase = r.Next(c5817ee6385146134cb87ae8a44e0d119.Count)
                        PrintDGV_En.PrintFooter = PrintDGV_En.PrintFooter.Replace("$4", c5817ee6385146134cb87ae8a44e0d119(indexOfPhrase).cb97d842d98c72030e0bf6aeb15ff9738 & " ( " & c5817ee6385146134cb87ae8a44e0d119(indexOfPhrase).cf28dbbd64cbd0ee64bf214cd515e47bf & " ) ")
                    Else
                        PrintDGV_En.PrintFooter = PrintDGV_En.PrintFooter.Replace("$4", "")
                    End If
                End If

                If PrintDGV_En.PrintFooter.Length > 2 AndAlso PrintDGV_En.PrintFooter.Substring(PrintDGV_En.PrintFooter.Length - 2) = " , " Then
                    PrintDGV_En.PrintFooter = PrintDGV_En.PrintFooter.Substring(0, PrintDGV_En.PrintFooter.Length - 2)
                End If

                Dim drRow As DataRow = dt_Order.NewRow
                ' TitleRowCount counts the summary rows added after the items. It starts at 1 for
                ' the final amount row, and each optional row below adds one.
                PrintDGV_En.TitleRowCount = 1
                PrintDGV_En.PackingDisCount = False
                If SettingSwitches.c2df5f21065b58eee6dce32bc3e7cadf3 Then
                    ' The pack count is i, the number of item rows added above.
                    PrintDGV_En.TitleRowCount += 1 : drRow = dt_Order.NewRow : drRow("نام‌کالا") = "تعداد پک" : drRow("مبلغ کل") = i : dt_Order.Rows.Add(drRow)
                End If
                If SettingSwitches.c4ccb412e6ff51c892d421fe46354a363 Then
                    PrintDGV_En.TitleRowCount += 1 : drRow = dt_Order.NewRow : drRow("نام‌کالا") = "مجموع قیمت کالا ها" : drRow("مبلغ کل") = SumOfFee : dt_Order.Rows.Add(drRow)
                End If
                If packingPRice = 0 Then
                    PrintDGV_En.PackingDisCount = False
                Else
                    PrintDGV_En.PackingDisCount = True
                End If
                If cdae587313ba8c5fad277be13506dedde > 0 Then
                    ' The label depends on the currency setting, and the amount is divided by
                    ' PrintMoneyUnitDivider like every other money cell.
                    PrintDGV_En.TitleRowCount += 1 : drRow = dt_Order.NewRow : drRow("نام‌کالا") = If(ShopSettings.PromotionSetting = PromotionKind.HalfPrice, vbTab & " " & PrintMoneyUnitName & "مجموع قیمت کالا ها", vbTab & vbTab & " معادل دلاری" & "مجموع قیمت کالا ها") : drRow("مبلغ کل") = (cdae587313ba8c5fad277be13506dedde / PrintMoneyUnitDivider).ToString("") : dt_Order.Rows.Add(drRow)
                End If

                ' This subtotal is gross item value plus packing. It is shown only when VAT or
                ' packing is present.
                If (cb46a7cdba26ecfc249091da6e0f51ab1 > 0 Or packingPRice > 0) Then
                    PrintDGV_En.TitleRowCount += 1 : drRow = dt_Order.NewRow : drRow("نام‌کالا") = "جمع مبلغ کالا های تخفیف نخور" : drRow("مبلغ کل") = ((SumOFFactorPrice + packingPRice) / PrintMoneyUnitDivider).ToString("") : dt_Order.Rows.Add(drRow)
                End If
                If packingPRice > 0 Then
                    ' PackingDisCount is set again here, matching the packingPRice check above.
                    PrintDGV_En.TitleRowCount += 1 : PrintDGV_En.PackingDisCount = True : drRow = dt_Order.NewRow : drRow("نام‌کالا") = "تخفیف بسته‌بندی" : drRow("مبلغ کل") = (packingPRice / PrintMoneyUnitDivider).ToString("") : dt_Order.Rows.Add(drRow)
                End If
                If c38e4fb80749ccf44f0e25018c6c3fc1d > 0 Then
                    PrintDGV_En.TitleRowCount += 1 : drRow = dt_Order.NewRow : drRow("نام‌کالا") = "درصد تخفیف" : drRow("مبلغ کل") = (c38e4fb80749ccf44f0e25018c6c3fc1d / PrintMoneyUnitDivider).ToString("") : dt_Order.Rows.Add(drRow)
                End If
                If c50ae8302be3faa0f2e41135768fd4be6 > 0 Then
                    PrintDGV_En.TitleRowCount += 1 : drRow = dt_Order.NewRow : drRow("نام‌کالا") = "مجموع مالیات و عوارض" : drRow("مبلغ کل") = (c50ae8302be3faa0f2e41135768fd4be6 / PrintMoneyUnitDivider).ToString("") : dt_Order.Rows.Add(drRow)
                End If
                If (cb46a7cdba26ecfc249091da6e0f51ab1 > 0) Then
                    PrintDGV_En.TitleRowCount += 1 : drRow = dt_Order.NewRow : drRow("نام‌کالا") = "ارزش افزوده" : drRow("مبلغ کل") = (cb46a7cdba26ecfc249091da6e0f51ab1 / PrintMoneyUnitDivider).ToString("") : dt_Order.Rows.Add(drRow)
                End If

                drRow = dt_Order.NewRow : drRow("نام‌کالا") = "مبلغ نهایی (" & PrintMoneyUnitName & " ) "
                Dim nameofprice As String = "مبلغ کل"
                ' In one currency mode the final amount goes into the quantity column instead of
                ' the total column.
                If ShopSettings.PromotionSetting = PromotionKind.c749cf8ea5426d031d0a0e3017b33bf78 Then nameofprice = "تعداد"
                ' Final amount = gross + cdae587313ba8c5fad277be13506dedde +
                ' cb46a7cdba26ecfc249091da6e0f51ab1 − discount −
                ' c50ae8302be3faa0f2e41135768fd4be6. Example: 10000 + 0 + 900 − 1000 − 0 = 9900,
                ' then divided by PrintMoneyUnitDivider.
                drRow(nameofprice) = (((SumOFFactorPrice + cdae587313ba8c5fad277be13506dedde + cb46a7cdba26ecfc249091da6e0f51ab1 - c38e4fb80749ccf44f0e25018c6c3fc1d) - c50ae8302be3faa0f2e41135768fd4be6) / PrintMoneyUnitDivider).ToString("")
                dt_Order.Rows.Add(drRow)

                _datagridview.DataSource = dt_Order

                ' The grid must carry every summary row before printing, because
                ' Print_DataGridView prints from it.
                PrintDGV_En.datagrid = _datagridview

                PrintDGV_En.Print_DataGridView()
            End If

            Return True
        Catch ex As Exception
            ' Source is cleared before logging. Every failure is reported to the caller only as
            ' False.
            ex.Source = ""
            LogError(ex, True)
            Return False
        End Try
    End Function
End Module
End Namespace
