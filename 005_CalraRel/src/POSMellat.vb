''' <summary>
''' Mellat's card terminal over TCP, through POSTlv. Each account ID of a split payment goes with the
''' sale as an AI field.
''' </summary>
Public Class POSMellat
    Inherits POSTlv

    Public Sub New(ByVal _IP As String, ByVal _Port As Integer, ByVal _NewVerification As Boolean)
        MyBase.New(_IP, _Port, _NewVerification)
    End Sub

    Public Sub PayAmount(ByVal __Amount() As Long, ByVal _AccountIDs() As String, ByVal _PrintTitle() As String, ByVal _PrintText() As String, ByVal _NewProtocol As Boolean)
        Dim Fields As TlvNode = SaleFields(__Amount, _PrintTitle, _PrintText)
        For Each AccountID As String In _AccountIDs
            Fields.AddEntry("AI", AccountID)
        Next
        Sell(Fields, __Amount.Sum)
    End Sub

End Class
