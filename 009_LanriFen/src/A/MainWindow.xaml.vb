' Prints one subtotal slip per scope for an order and turns text into a barcode image. The public
' module fields hold shared state: store, scopes, halls, station, shift, config, features, user
' and the subtotal printer settings. ShowPrintSubTotal reads this state but does not change it. It
' first finds the highest item numerator and builds a header label from the order's flags. It then
' walks Scopes in order, gathers the items whose ScopeCode matches, and prints a slip only for
' scopes that have items. A failure on one scope is logged and the next scope still prints.
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.ServiceModel
Imports System.Threading
Imports System.Windows.Forms
Imports System.Windows.Forms.Integration
Imports System.Windows.Threading
Imports IxmeVan
Imports Newtonsoft.Json
Imports OmidPayPcPos
Imports Sadad.PcPos.Core
Imports LanriFen

Namespace A
    Partial Module MainModule
        ''' <summary>
        ''' Set as PrinterName on every slip that has items.
        ''' </summary>
        Public SubTotalPrinterName As String
        Public SubTotalFastPrint As Boolean
        Public Store As StoreStruct
        ''' <summary>
        ''' Each element's Code picks the items that go on its slip, and its Name can be put in
        ''' front of the header.
        ''' </summary>
        Public Scopes As ScopeStruct()
        ''' <summary>
        ''' May be Nothing, so every use checks it first.
        ''' </summary>
        Public Halls As HallStruct()
        Public StationNumber As Integer
        Public ShiftNumber As Integer
        Public AppConfig As AppConfigStruct
        Public Features As FeaturesStruct
        Public CurrentUser As UserStruct

        Public Sub ShowPrintSubTotal(ByVal Order As OrderStruct)
            ' Holds the largest item Numerator. For numerators 0, 3 and 1 it ends as 3. It stays 0
            ' when there are no items or none is positive, and then the daily number is left
            ' blank.
            Dim HeaderNumerator As Integer = 0
            Try
                ' Logs the station, shift and user number joined with nothing between them.
                KioskModule.WriteLogLine(CStr(StationNumber) & "" & CStr(ShiftNumber) & "" & CStr(CurrentUser.Number))
                For i = 0 To (Order.Items.Count() - 1)
                    If (HeaderNumerator < Order.Items(i).Numerator) Then
                        HeaderNumerator = Order.Items(i).Numerator
                    End If
                Next
                '------------------
                Dim PrintHeaderText As String = ""
                ' An edited order takes precedence over a reprint, so at most one of these two
                ' codes goes into the header.
                If (Order.IsEdited) Then
                    PrintHeaderText += "400" & " " & "-"
                ElseIf (Order.IsReprint) Then
                    PrintHeaderText += "200"
                End If
                ' The cash label is added only outside cash mode and only when at least one item
                ' is flagged IsCash.
                If (Not Features.IsCashMode AndAlso Order.Items.ToList.FindIndex(Function(c) c.IsCash) > -1) Then
                    ' A dash goes in only when text already exists, so the header never starts
                    ' with a separator. The same pattern is used for each later label.
                    If (PrintHeaderText <> "") Then
                        PrintHeaderText &= "-"
                    End If
                    PrintHeaderText &= "نقد"
                End If
                If (AppConfig.PackageEnabled AndAlso Order.OrderType = 2) Then
                    If (PrintHeaderText <> "") Then
                        PrintHeaderText &= "-"
                    End If
                    PrintHeaderText &= "پکیج"
                End If
                ' Hall labels apply when any hall is a cash hall or hall mode is on. A HallType
                ' other than 1, 2 or 3 adds nothing.
                If (Halls IsNot Nothing AndAlso Halls.ToList.FindAll(Function(c) c.IsCash).Count > 0) Or Features.HallMode Then
                    If (Order.HallType = 3) Then
                        If (PrintHeaderText <> "") Then
                            PrintHeaderText &= "-"
                        End If
                        PrintHeaderText &= "سالنوبتی"
                    ElseIf (Order.HallType = 2) Then
                        If (PrintHeaderText <> "") Then
                            PrintHeaderText &= "-"
                        End If
                        PrintHeaderText &= "تماشایی"
                    ElseIf (Order.HallType = 1) Then
                        If (PrintHeaderText <> "") Then
                            PrintHeaderText &= "-"
                        End If
                        PrintHeaderText &= "کلوپ"
                        ' The club's name is appended only when ClubId is nonzero, matches a
                        ' hall's Id, and more than one hall exists.
                        If (Order.ClubId <> 0 AndAlso Halls IsNot Nothing) Then
                            Dim ClubIndex As Integer = Halls.ToList.FindIndex(Function(c) c.Id = Order.ClubId)
                            If (ClubIndex > -1 AndAlso Halls.Length > 1) Then
                                PrintHeaderText &= " " & Halls(ClubIndex).Name
                            End If
                        End If
                    End If
                End If

                '--------------------
                For i2 As Integer = 0 To Scopes.Length - 1
                    ' This per-scope Try lets the remaining scopes print if building or printing
                    ' this slip fails.
                    Try
                        Dim PrintSubTotal As New Print_SubTotal
                        PrintSubTotal.PrintDate = Order.OrderDate.DayName & " " & Order.OrderDate.DateText
                        ' OrderTime is stored as HHMM. For example, 1405 becomes "14" & ":" & "05",
                        ' which gives "14:05" because the minutes are padded to two digits.
                        PrintSubTotal.PrintTime = CStr(Math.Floor(Order.OrderTime / 100)) & ":" & (Order.OrderTime Mod 100).ToString("00")
                        PrintSubTotal.FastPrint = SubTotalFastPrint
                        ' With daily numbering, DailyNumber is shown only when some item has a
                        ' positive numerator. Otherwise OrderNumber is printed.
                        If (AppConfig.UseDailyNumber) Then
                            If (HeaderNumerator = 0) Then
                                PrintSubTotal.PrintNumber = ""
                            Else
                                PrintSubTotal.PrintNumber = Order.DailyNumber
                            End If
                        Else
                            PrintSubTotal.PrintNumber = CStr(Order.OrderNumber)
                        End If
                        PrintSubTotal.PagerNumber = CStr(Order.PagerNumber)
                        PrintSubTotal.MyName = Store.StoreName
                        Dim GroupScopeList As New List(Of Print_SubTotal.GroupScopeStruct)
                        Dim FoodScopeList As New List(Of ScopeStruct)
                        Dim WithoutJamKhoshkFoodNames As String = ""
                        Dim WithoutJamKhoshkFoodNumbers As String = ""
                        ' Each item whose ScopeCode equals this scope's Code becomes one line,
                        ' carrying its name and quantity.
                        For Each item In Order.Items
                            If (Scopes(i2).Code = item.ScopeCode) Then
                                Dim GroupScope = New Print_SubTotal.GroupScopeStruct
                                GroupScope.Name = item.Name
                                GroupScope.Number = item.Number
                                ' Custom options are copied only in cash mode. ReDim sizes the
                                ' array to the option count, so a count of 0 gives an empty array.
                                If (Features.IsCashMode AndAlso item.Bespokens IsNot Nothing) Then
                                    ReDim GroupScope.Bespoken(item.Bespokens.Count - 1)
                                    For index = 0 To item.Bespokens.Count - 1
                                        GroupScope.Bespoken(index) = item.Bespokens(index).Name
                                    Next
                                End If
                                GroupScopeList.Add(GroupScope)
                            End If
                        Next
                        ' A scope with no matching items produces no print at all.
                        If (GroupScopeList.Count > 0) Then
                            PrintSubTotal.PrinterName = SubTotalPrinterName
                            PrintSubTotal.GroupScopeStructList = GroupScopeList.ToArray
                            PrintSubTotal.HeaderText = PrintHeaderText
                            ' With ScopeNameInHeader on, a header "X" for scope "S" becomes "S-X",
                            ' and an empty header becomes just "S".
                            If (AppConfig.ScopeNameInHeader) Then
                                If (PrintSubTotal.HeaderText <> "") Then
                                    PrintSubTotal.HeaderText = Scopes(i2).Name & "-" & PrintSubTotal.HeaderText
                                Else
                                    PrintSubTotal.HeaderText = Scopes(i2).Name
                                End If
                            End If

                            PrintSubTotal.Print_Goods
                            ' Adds a short pause between consecutive slips.
                            Thread.Sleep(10)
                        End If
                    Catch ex As Exception
                        ex.Source = "Print_SubTotal"
                        KioskModule.LogError(ex, False)
                    End Try
                Next
            Catch ex As Exception
                ex.Source = "Show_Print_SubTotal"
                KioskModule.LogError(ex, False)
                ' The user message shows the order number and the raw HHMM OrderTime, for example
                ' 1405, not the formatted time.
                MainWindow.MsgShow("چاپ تولید " & CStr(Order.OrderNumber) & " در " & CStr(Order.OrderTime) & "-", MsgBoxStyle.Exclamation, "")
            End Try
        End Sub

        ''' <summary>
        ''' Passes the text through PrepareBarcodeText first, then hands the result with the
        ''' requested width and height to CreateBarcode.
        ''' </summary>
        Public Function GetBarcodeImage(ByVal Text As String, ByVal Width As UShort, ByVal Height As UShort) As Image
            Return CreateBarcode(PrepareBarcodeText(Text), Width, Height)
        End Function
    End Module
End Namespace
