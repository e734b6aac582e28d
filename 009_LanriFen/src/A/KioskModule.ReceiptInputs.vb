Namespace A
Partial Module KioskModule

    ''' <summary>
    ''' What the receipt (PrintEnglishReceipt) reads beside the order: the goods'
    ''' groups (by name) and each group's goods with the printer place (Location) each prints at,
    ''' the goods of no group, the printer places, the order's packages and pack kinds, the shop
    ''' user online, and the phrases its footer's $1 to $4 draw one of at random.
    ''' </summary>
    Public Structure ReceiptGood
        Public GroupTitle As String
        Public c60025bbf1f8b47ddee8dc101872bcb69 As Boolean
        Public PrintLocation As String
    End Structure

    Public ReceiptGroups As ReceiptGood() = New ReceiptGood() {}
    Public ReceiptGroupGoods As ReceiptGood()() = New ReceiptGood()() {}
    Public UngroupedGoods As New List(Of ReceiptGood)

    Public Structure PrinterPlace
        Public RecordId As Integer
        Public Title As String
        Public Location As String
        Public PrintAvility As Boolean
        Public AutoPrint As Boolean
    End Structure

    Public PrinterSetting As PrinterPlace() = New PrinterPlace() {}

    Public Structure ReceiptPack
        Public DisplayName As String
        Public PackKey As Integer
        Public PackServiceType As Integer
        Public cbee744766510d79e45cb4c1468e5bfbd As Boolean
        Public IsSpecial As Boolean
        Public PackLabel As String
    End Structure

    Public OrderPackages As New List(Of ReceiptPack)
    Public PackKinds As New List(Of ReceiptPack)
    Public OrderSavvalForList As ReceiptPack

    Public OnlineUser As UserRecord

    Public InvoicePhrases As FooterPhrase() = New FooterPhrase() {}
    Public InvoicePhrases2 As New List(Of FooterPhrase)
    Public InvoicePhrases3 As New List(Of FooterPhrase)
    Public InvoicePhrases4 As New List(Of FooterPhrase)
    Private ReadOnly r As New Random()

    ''' <summary>
    ''' The order's kind flags (struct AO) the receipt's heading reads.
    ''' </summary>
    Partial Public Structure OrderKindFlags
        Public c58d05eb2084be3d2e4f99d95161c4d51 As Boolean
        Public ccfafd9cf75955a9f06518ded3d60fcf3 As Boolean
        Public cd2e0a45b647de6c1d397a9eaa0e47f36 As Boolean
        Public cf6ad262b0b203ecb195916acd00b7eb0 As Boolean
        Public cb4f4d3c32de86da34478a810ebd07e74 As Boolean
        Public ce08ac4f16ba0fa8e5b522667a34bed4d As Boolean
        Public cb5dac7a082ba5e1a082af46259ce79cc As Boolean
    End Structure

End Module
End Namespace
