Namespace A
#Region "Global Members"
Partial Module c37305d5e78dc1217ff6dc7284aa61855
    Public cf2c726005d70f0d41903b7308749b340 As cb1e3d316ee9167ad010509e3d691be81
    Public c0ac79750c9bb08e99216a3073b2b5976 As c7c0c539e316e60cc9439c20e89766954
    Public Property cb25cb60b0e27e85cca1c1a1119dbdb57 As LanriFen.EthernetInterface

    ''' <summary>
    ''' Totals an order's items and add-ons and returns the amount with tax included, or Nothing on
    ''' error. Tax, discount, eligible and promotion figures are returned through ByRef. taxAmount,
    ''' eligibleAmount, eligibleCount and promotionDiscount are never cleared here, so they add to
    ''' whatever the caller passes in.
    ''' </summary>
    Public Function c88e0e7a1fa87afaf48cb31547123e00b(ByVal items As cc3043767e7723d33b021cb7e628b39ee(), ByVal discountPercent As Short, Optional ByRef taxAmount As ULong = 0, Optional ByRef discountAmount As ULong = 0, Optional ByRef eligibleAmount As ULong = 0, Optional ByRef promotionDiscount As Integer = 0, Optional ByRef eligibleCount As Integer = 0, Optional ByVal promotionCount As Integer = 0, Optional ByRef bonusAmount As Long = 0) As Object
        Try
            Dim total As Long = 0
            discountPercent = 0
            Dim roundingUnit As Integer = 1
            discountAmount = 0
            For Each item In items
                Dim addonPrice As Integer
                If item.cc2d9e2ad302417bb3e44b196bb7406dc IsNot Nothing Then
                    If item.cc2d9e2ad302417bb3e44b196bb7406dc.Count <> 0 Then
                        addonPrice = ca99ddf8b1b67cf63b98d6d23f756f09b(item.cc2d9e2ad302417bb3e44b196bb7406dc.ToArray())
                    Else
                        addonPrice = 0
                    End If
                Else
                    addonPrice = 0
                End If
                Dim extraPrice As Integer = addonPrice
                ' The "/" operator divides as Double, so percentages are not truncated. Each
                ' addition is then rounded half-to-even into the Long. Example: price 250 plus
                ' add-ons 50, quantity 2, item discount 10 gives 300 * 2 * 0.9 = 540.
                total += (item.c3fc189dfdee798c01dc55d4925f9b58a + extraPrice) * item.c17b864043a3cd167d3bc1fa445a33460 * (1 - item.c9f74ae424541aa3534825799ea83723a / 100) * (1 - discountPercent / 100)
                discountAmount += (item.c3fc189dfdee798c01dc55d4925f9b58a + extraPrice) * item.c17b864043a3cd167d3bc1fa445a33460 * (item.c9f74ae424541aa3534825799ea83723a / 100) * (discountPercent / 100)
                If c0ac79750c9bb08e99216a3073b2b5976.cf5793b142ba9b6f53a44550e6cecd4c8 And c0ac79750c9bb08e99216a3073b2b5976.ceefaa5cc16655e6c29c0f8400b094b4c Then
                    taxAmount += (item.c3fc189dfdee798c01dc55d4925f9b58a + extraPrice) * item.c17b864043a3cd167d3bc1fa445a33460 * (1 - discountPercent / 100) * item.ce142246fe283a06cf1618ec38599fd46 / 100
                End If
                If item.c044cfe3dd01d15b795a16c489a1d377a = False Then
                    ' Counts units rather than lines, so a line with quantity 3 adds 3.
                    eligibleCount += 1 * item.c17b864043a3cd167d3bc1fa445a33460
                    eligibleAmount += (item.c3fc189dfdee798c01dc55d4925f9b58a + extraPrice) * item.c17b864043a3cd167d3bc1fa445a33460 * (1 - item.c9f74ae424541aa3534825799ea83723a / 100) * (1 - discountPercent / 100)
                End If
            Next
            If cf2c726005d70f0d41903b7308749b340.c61fac007d9e055d2a19762ac506023ce = c07a4d898900da44bd63df966f3500144.cefab7cb6942a5ce2b9d067d6e3796867 AndAlso eligibleCount > 0 Then
                ' Half the average eligible unit price for each promoted unit, capped at the
                ' eligible count. Example: an eligible amount of 1000 over 4 units with
                ' promotionCount 2 gives 250 * 2 * 0.5 = 250.
                promotionDiscount = CInt(eligibleAmount / eligibleCount * Math.Min(promotionCount, eligibleCount) * 0.5)
                ' One tenth of the total after the promotion. Example: (5000 - 250) / 10 = 475.
                If eligibleCount >= 10 Then bonusAmount = CLng(((total - promotionDiscount) / 10))
            End If
            ' Comparison binds tighter than And, so this reads as the first flag being True and
            ' the second being False. In that case the order-level rate replaces any tax summed
            ' per item.
            If c0ac79750c9bb08e99216a3073b2b5976.cf5793b142ba9b6f53a44550e6cecd4c8 And c0ac79750c9bb08e99216a3073b2b5976.ceefaa5cc16655e6c29c0f8400b094b4c = False Then
                taxAmount = CULng((total - promotionDiscount) * cf2c726005d70f0d41903b7308749b340.c7634d00f8eab43aa1c40d75eed6ac605 / 100)
            End If
            ' With a unit of 1 these two lines change nothing. A larger unit rounds to its nearest
            ' multiple, half-to-even: with a unit of 10, 1245 becomes 1240.
            taxAmount = roundingUnit * CLng(taxAmount / roundingUnit)
            total = roundingUnit * CLng(total / roundingUnit)
            ' Only tax is added to the returned total. The promotion and bonus reach the caller
            ' only through their ByRef values.
            total += taxAmount
            Return total
        Catch ex As Exception
            Dim details As String = ""
            For index As Integer = 0 To items.Length - 1
                details += items(index).c8670b084c6dfd1937fb27275c4a5c5e7 & "-" & items(index).c3fc189dfdee798c01dc55d4925f9b58a & "-" & items(index).c17b864043a3cd167d3bc1fa445a33460 & "-" & items(index).c9f74ae424541aa3534825799ea83723a & "-"
            Next
            ex.Source = "419" & details
            c61ba90f001b3b84b800ed40e2c389895(ex, False)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Handles the printer's status reply. A recognised first byte sets the status code. Any other
    ''' byte leaves the code as it was but still sets the flag and disposes the interface. Empty
    ''' data throws and is logged under 420.
    ''' </summary>
    Private Sub cc4d5c8d81f768efa63abfe499f085cc2(ByVal source As String, ByVal count As Integer, ByVal data As Byte())
        Try
            If data(0) = &H0 Then
                cf2c726005d70f0d41903b7308749b340.c5bb946fd4626f960bf5a89aec633eb60 = 3
            ElseIf data(0) = &HC Then
                cf2c726005d70f0d41903b7308749b340.c5bb946fd4626f960bf5a89aec633eb60 = 2
            ElseIf data(0) = &H16 Then
                cf2c726005d70f0d41903b7308749b340.c5bb946fd4626f960bf5a89aec633eb60 = 4
            ElseIf data(0) = &H72 Then
                cf2c726005d70f0d41903b7308749b340.c5bb946fd4626f960bf5a89aec633eb60 = 1
            ElseIf data(0) = &H76 Then
                cf2c726005d70f0d41903b7308749b340.c5bb946fd4626f960bf5a89aec633eb60 = 1
            ElseIf data(0) = &H32 Then
                cf2c726005d70f0d41903b7308749b340.c5bb946fd4626f960bf5a89aec633eb60 = 1
            ElseIf data(0) = &H36 Then
                cf2c726005d70f0d41903b7308749b340.c5bb946fd4626f960bf5a89aec633eb60 = 5
            ElseIf data(0) = &H1E Then
                cf2c726005d70f0d41903b7308749b340.c5bb946fd4626f960bf5a89aec633eb60 = 2
            ElseIf data(0) = &H60 Then
                cf2c726005d70f0d41903b7308749b340.c5bb946fd4626f960bf5a89aec633eb60 = 1
            End If
            cf2c726005d70f0d41903b7308749b340.cedba02aacf852aaefcdceb113e524528 = True
            cb25cb60b0e27e85cca1c1a1119dbdb57.Dispose()
        Catch ex As Exception
            ex.Source = "420"
            c61ba90f001b3b84b800ed40e2c389895(ex, False)
        End Try
    End Sub
    Public Function cb22006fd103ed15e8aedc279852f281f() As Object
        Try
            cb25cb60b0e27e85cca1c1a1119dbdb57 = New LanriFen.EthernetInterface(cf2c726005d70f0d41903b7308749b340.c2d11d72538fbbc9b7d16da67a5a35346, cf2c726005d70f0d41903b7308749b340.c6607a773bc5f579cb432a9c59941d0f5)
            If cb25cb60b0e27e85cca1c1a1119dbdb57.Run() Then
                cf2c726005d70f0d41903b7308749b340.cedba02aacf852aaefcdceb113e524528 = True
                ' The reply arrives asynchronously, so True only means the query was sent. This
                ' query differs from the one in the next function only in its last byte.
                Dim response As Object = cb25cb60b0e27e85cca1c1a1119dbdb57.Send(New Byte() {16, 4, 4}, 0)
                Return True
            Else
                ' Clearing the interface and the flag makes a failed connection read as offline.
                cb25cb60b0e27e85cca1c1a1119dbdb57 = Nothing
                cf2c726005d70f0d41903b7308749b340.cedba02aacf852aaefcdceb113e524528 = False
                Return False
            End If
        Catch ex As Exception
            ex.Source = "17120"
            c61ba90f001b3b84b800ed40e2c389895(ex, False)
            Return False
        End Try
    End Function
    Public Function c5877561f411088e8be23a5a024ccda92() As Object
        Try
            cb25cb60b0e27e85cca1c1a1119dbdb57 = New LanriFen.EthernetInterface(cf2c726005d70f0d41903b7308749b340.c2d11d72538fbbc9b7d16da67a5a35346, cf2c726005d70f0d41903b7308749b340.c6607a773bc5f579cb432a9c59941d0f5)
            If cb25cb60b0e27e85cca1c1a1119dbdb57.Run() Then
                cf2c726005d70f0d41903b7308749b340.cedba02aacf852aaefcdceb113e524528 = True
                Dim response As Object = cb25cb60b0e27e85cca1c1a1119dbdb57.Send(New Byte() {16, 4, 2}, 0)
                Return True
            Else
                cb25cb60b0e27e85cca1c1a1119dbdb57 = Nothing
                cf2c726005d70f0d41903b7308749b340.cedba02aacf852aaefcdceb113e524528 = False
                Return False
            End If
        Catch ex As Exception
            ex.Source = "17120"
            c61ba90f001b3b84b800ed40e2c389895(ex, False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' If summing fails, for example on Integer overflow, the partial sum reached so far is
    ''' returned.
    ''' </summary>
    Public Function ca99ddf8b1b67cf63b98d6d23f756f09b(ByVal addons As c6ed0e2505af5371bc22b21aae59f94d3()) As Integer
        Dim total As Integer
        Try
            For Each addon In addons
                total += addon.c3fc189dfdee798c01dc55d4925f9b58a
            Next
        Catch ex As Exception
            ex.Source = ("574")
            c61ba90f001b3b84b800ed40e2c389895(ex, False)
        End Try
        Return total
    End Function
    Public Function c170ffb1fdce127f9cbea60a08de1ba21(ByVal html As String) As String
        html = html.Replace("<TR>", "0")
        html = html.Replace("<tr>", "0")
        html = html.Replace("<Tr>", "0")
        html = System.Text.RegularExpressions.Regex.Replace(html, "<script .*?</script>", "")
        html = System.Text.RegularExpressions.Regex.Replace(html, "<style .*?</style>", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Singleline)
        html = System.Text.RegularExpressions.Regex.Replace(html, "<!--.*?-->", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Singleline)
        Dim builder As New System.Text.StringBuilder(html)
        Dim entities(), characters() As String
        entities = {"&nbsp", "&bull", "&lsaquo", "&rsaquo", "&trade", "&frasl", "&lt", "&gt", "&copy"}
        characters = {"0", "•", "‹", "›", "™", "⁄", "<", ">", "©"}
        For index As Integer = 0 To entities.Length - 1
            builder.Replace(entities(index), characters(index))
        Next
        builder.Replace("&rarr", "→")
        builder.Replace("&larr", "←")
        ' This runs after the other entities, so an ampersand it produces is not matched again in
        ' this pass.
        builder.Replace("&amp", "&")
        Return System.Text.RegularExpressions.Regex.Replace(builder.ToString(), "<[^>]*>", "")
    End Function
End Module
#End Region
End Namespace
