''' <summary>
''' Iran Kish's card terminal over TCP or a serial line, through POSTlv. The terminal's serial
''' number, acceptor ID and terminal number, where set, go with the sale as SR, AC and OP fields.
''' </summary>
Public Class POSIranKish
    Inherits POSTlv

    Private SerialNo, AcceptorID, TerminalNo As String

    Public Sub New(ByVal _IP As String, ByVal _Port As Integer, ByVal _NewVerification As Boolean, ByVal _SerialNo As String, ByVal _AcceptorID As String, ByVal _TerminalNo As String)
        MyBase.New(_IP, _Port, _NewVerification)
        SerialNo = _SerialNo
        AcceptorID = _AcceptorID
        TerminalNo = _TerminalNo
    End Sub

    Public Sub New(ByVal _COMName As String, ByVal _NewVerification As Boolean, ByVal _SerialNo As String, ByVal _AcceptorID As String, ByVal _TerminalNo As String)
        MyBase.New(_COMName, _NewVerification)
        SerialNo = _SerialNo
        AcceptorID = _AcceptorID
        TerminalNo = _TerminalNo
    End Sub

    Public Sub PayAmount_SSP1126(ByVal __Amount() As Long, ByVal _PrintTitle() As String, ByVal _PrintText() As String)
        Dim Fields As TlvNode = SaleFields(__Amount, _PrintTitle, _PrintText)
        Fields.AddEntry("SR", SerialNo)
        Fields.AddEntry("AC", AcceptorID)
        Fields.AddEntry("OP", TerminalNo)
        Sell(Fields, __Amount.Sum)
    End Sub

End Class
