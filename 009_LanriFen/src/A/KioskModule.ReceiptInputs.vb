Namespace A
Partial Module KioskModule

    ''' <summary>
    ''' What the receipt (PrintEnglishReceipt) reads beside the order: the goods'
    ''' groups (by name) and each group's goods with the printer place (Location) each prints at,
    ''' the goods of no group, the printer places, the order's packages and pack kinds, the shop
    ''' user online, and the phrases its footer's $1 to $4 draw one of at random.
    ''' </summary>
    Public Structure ReceiptGood
        Public c133317b455a3326a633f9fbf9cc4ff6f As String
        Public c60025bbf1f8b47ddee8dc101872bcb69 As Boolean
        Public c26182b2696c9d19c428a36b2868037fb As String
    End Structure

    Public cc4f17f14c42039c100eca754f27a684e As ReceiptGood() = New ReceiptGood() {}
    Public caca7d146fc9bcd41f6ed88574fe9099c As ReceiptGood()() = New ReceiptGood()() {}
    Public c033ad1fa7c4d5a55818efa142e862921 As New List(Of ReceiptGood)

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
        Public c7b6eed5c3cf2b4db0b95c5b84a7ba21a As Integer
        Public c15827d54727e475b0b444a1a564e8822 As Integer
        Public cbee744766510d79e45cb4c1468e5bfbd As Boolean
        Public cd6bb8c855b0f8c4745900858d20a6f3a As Boolean
        Public ce7c1a56ae2032979dcec36300ca2cd8c As String
    End Structure

    Public cd6c8744fde83235edc64df40b640bc91 As New List(Of ReceiptPack)
    Public ca768c510963d010b25fbad8baf0ce6e0 As New List(Of ReceiptPack)
    Public OrderSavvalForList As ReceiptPack

    Public c43940364f457c1c52da3c74e76c3b718 As UserRecord

    Public InvoicePhrases As FooterPhrase() = New FooterPhrase() {}
    Public c3ad61c6a987543117f21119826da7987 As New List(Of FooterPhrase)
    Public ceded355e6fc32a357532ae627610c77a As New List(Of FooterPhrase)
    Public c5817ee6385146134cb87ae8a44e0d119 As New List(Of FooterPhrase)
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
