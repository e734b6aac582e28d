' Prices a basket, queries a network receipt printer for status, and turns HTML into plain text,
' all sharing the module-wide ShopSettings and ExtraSwitches. The pricing routine reads tax
' switches and promotion settings. The printer routines write reachability and status codes back
' into ShopSettings. Each printer query replaces PrinterConnection with a new connection, and
' OnPrinterReply disposes whichever one is current. Most routines catch their own errors and pass
' them to LogError with a numeric source tag instead of rethrowing.
Namespace A
#Region "Global Members"
Partial Module KioskModule
    Public ShopSettings As SettingsRecord
    Public ExtraSwitches As ExtraSwitchSet
    ''' <summary>
    ''' Replaced by each status query, and set to Nothing when the connection fails to start.
    ''' </summary>
    Public Property PrinterConnection As LanriFen.EthernetInterface

    ''' <summary>
    ''' Returns the total plus tax as a Long boxed in Object, or Nothing after a logged error. Only
    ''' discountAmount is reset here; taxAmount, eligibleAmount and eligibleCount add onto whatever
    ''' the caller passes in. The promotion discount is reported through its ByRef argument and is
    ''' not subtracted from the return value.
    ''' </summary>
    Public Function BasketTotal(ByVal items As BasketLine(), ByVal discountPercent As Short, Optional ByRef taxAmount As ULong = 0, Optional ByRef discountAmount As ULong = 0, Optional ByRef eligibleAmount As ULong = 0, Optional ByRef promotionDiscount As Integer = 0, Optional ByRef eligibleCount As Integer = 0, Optional ByVal promotionCount As Integer = 0, Optional ByRef bonusAmount As Long = 0) As Object
        Try
            Dim total As Long = 0
            discountPercent = 0
            Dim roundingUnit As Integer = 1
            discountAmount = 0
            For Each item In items
                Dim addonPrice As Integer
                If item.OptionList IsNot Nothing Then
                    If item.OptionList.Count <> 0 Then
                        addonPrice = SumOptionPrices(item.OptionList.ToArray())
                    Else
                        addonPrice = 0
                    End If
                Else
                    addonPrice = 0
                End If
                Dim extraPrice As Integer = addonPrice
                ' Unit price plus add-ons, times quantity, reduced by the item rate and the basket
                ' percentage. For example, 200 with 50 in add-ons, quantity 2 and rate 10 gives
                ' 250*2*0.9 = 450.
                total += (item.UnitPrice + extraPrice) * item.ItemCount * (1 - item.DiscountRate / 100) * (1 - discountPercent / 100)
                discountAmount += (item.UnitPrice + extraPrice) * item.ItemCount * (item.DiscountRate / 100) * (discountPercent / 100)
                ' Tax is summed per line here only when per-item tax is on; otherwise one rate is
                ' applied to the whole basket after the loop.
                If ExtraSwitches.TaxEnabled And ExtraSwitches.TaxPerItem Then
                    taxAmount += (item.UnitPrice + extraPrice) * item.ItemCount * (1 - discountPercent / 100) * item.ItemTaxRate / 100
                End If
                ' Only lines not marked NotEligible count toward the promotion, weighted by
                ' quantity.
                If item.NotEligible = False Then
                    eligibleCount += 1 * item.ItemCount
                    eligibleAmount += (item.UnitPrice + extraPrice) * item.ItemCount * (1 - item.DiscountRate / 100) * (1 - discountPercent / 100)
                End If
            Next
            If ShopSettings.PromotionSetting = PromotionKind.HalfPrice AndAlso eligibleCount > 0 Then
                ' Half of the average eligible unit value, for up to promotionCount units. For
                ' example, eligibleAmount 1000, eligibleCount 4 and promotionCount 2 give
                ' 1000/4*2*0.5 = 250.
                promotionDiscount = CInt(eligibleAmount / eligibleCount * Math.Min(promotionCount, eligibleCount) * 0.5)
                ' Ten or more eligible units report a bonus of one tenth of the promoted total,
                ' e.g. (3000-250)/10 = 275.
                If eligibleCount >= 10 Then bonusAmount = CLng(((total - promotionDiscount) / 10))
            End If
            If ExtraSwitches.TaxEnabled And ExtraSwitches.TaxPerItem = False Then
                ' Basket-wide tax is taken after the promotion, e.g. (1000-250) at rate 8 gives
                ' 60.
                taxAmount = CULng((total - promotionDiscount) * ShopSettings.TaxRate / 100)
            End If
            ' With roundingUnit 1 these lines only round to whole units, and CLng rounds halves to
            ' the nearest even number.
            taxAmount = roundingUnit * CLng(taxAmount / roundingUnit)
            total = roundingUnit * CLng(total / roundingUnit)
            total += taxAmount
            Return total
        Catch ex As Exception
            Dim details As String = ""
            For index As Integer = 0 To items.Length - 1
                details += items(index).GoodId & "-" & items(index).UnitPrice & "-" & items(index).ItemCount & "-" & items(index).DiscountRate & "-"
            Next
            ' The tag carries each line's id, price, count and rate, so the failing basket can be
            ' traced in the log.
            ex.Source = "419" & details
            LogError(ex, False)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Maps the first reply byte to a status code; a byte not listed keeps the previous code. An
    ''' empty reply raises an index error that is logged, and then neither reachability nor disposal
    ''' happens.
    ''' </summary>
    Private Sub OnPrinterReply(ByVal source As String, ByVal count As Integer, ByVal data As Byte())
        Try
            If data(0) = &H0 Then
                ShopSettings.PrinterStatusCode = 3
            ElseIf data(0) = &HC Then
                ShopSettings.PrinterStatusCode = 2
            ElseIf data(0) = &H16 Then
                ShopSettings.PrinterStatusCode = 4
            ElseIf data(0) = &H72 Then
                ShopSettings.PrinterStatusCode = 1
            ElseIf data(0) = &H76 Then
                ShopSettings.PrinterStatusCode = 1
            ElseIf data(0) = &H32 Then
                ShopSettings.PrinterStatusCode = 1
            ElseIf data(0) = &H36 Then
                ShopSettings.PrinterStatusCode = 5
            ElseIf data(0) = &H1E Then
                ShopSettings.PrinterStatusCode = 2
            ElseIf data(0) = &H60 Then
                ShopSettings.PrinterStatusCode = 1
            End If
            ShopSettings.PrinterReachable = True
            PrinterConnection.Dispose()
        Catch ex As Exception
            ex.Source = "420"
            LogError(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Sends a fixed request on a fresh connection. True only means the request was sent, since the
    ''' Send result is never examined.
    ''' </summary>
    Public Function QueryPaperStatus() As Object
        Try
            PrinterConnection = New LanriFen.EthernetInterface(ShopSettings.PrinterAddress, ShopSettings.PrinterPort)
            If PrinterConnection.Run() Then
                ShopSettings.PrinterReachable = True
                Dim response As Object = PrinterConnection.Send(New Byte() {16, 4, 4}, 0)
                Return True
            Else
                PrinterConnection = Nothing
                ShopSettings.PrinterReachable = False
                Return False
            End If
        Catch ex As Exception
            ex.Source = "17120"
            LogError(ex, False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same flow and error tag as QueryPaperStatus, with a different final request byte.
    ''' </summary>
    Public Function QueryOfflineStatus() As Object
        Try
            PrinterConnection = New LanriFen.EthernetInterface(ShopSettings.PrinterAddress, ShopSettings.PrinterPort)
            If PrinterConnection.Run() Then
                ShopSettings.PrinterReachable = True
                Dim response As Object = PrinterConnection.Send(New Byte() {16, 4, 2}, 0)
                Return True
            Else
                PrinterConnection = Nothing
                ShopSettings.PrinterReachable = False
                Return False
            End If
        Catch ex As Exception
            ex.Source = "17120"
            LogError(ex, False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' If iteration fails, the error is logged and the sum reached so far is returned.
    ''' </summary>
    Public Function SumOptionPrices(ByVal addons As GoodOption()) As Integer
        Dim total As Integer
        Try
            For Each addon In addons
                total += addon.UnitPrice
            Next
        Catch ex As Exception
            ex.Source = ("574")
            LogError(ex, False)
        End Try
        Return total
    End Function
    Public Function StripHtml(ByVal html As String) As String
        ' Table rows become the character 0 before any tags are removed.
        html = html.Replace("<TR>", "0")
        html = html.Replace("<tr>", "0")
        html = html.Replace("<Tr>", "0")
        ' Unlike the next two patterns this one has no options, so it matches only exact-case tags
        ' within a single line.
        html = System.Text.RegularExpressions.Regex.Replace(html, "<script .*?</script>", "")
        html = System.Text.RegularExpressions.Regex.Replace(html, "<style .*?</style>", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Singleline)
        html = System.Text.RegularExpressions.Regex.Replace(html, "<!--.*?-->", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Singleline)
        Dim builder As New System.Text.StringBuilder(html)
        Dim entities(), characters() As String
        ' The two arrays are paired by index, so each entity must stay aligned with its character.
        ' Names are matched without a trailing semicolon.
        entities = {"&nbsp", "&bull", "&lsaquo", "&rsaquo", "&trade", "&frasl", "&lt", "&gt", "&copy"}
        characters = {"0", "•", "‹", "›", "™", "⁄", "<", ">", "©"}
        For index As Integer = 0 To entities.Length - 1
            builder.Replace(entities(index), characters(index))
        Next
        builder.Replace("&rarr", "→")
        builder.Replace("&larr", "←")
        builder.Replace("&amp", "&")
        ' Any remaining tags are stripped last, after entity replacement.
        Return System.Text.RegularExpressions.Regex.Replace(builder.ToString(), "<[^>]*>", "")
    End Function
End Module
#End Region
End Namespace
