' Stand-in for the ThoughtWorks QR code library's encoder (ThoughtWorks.QRCode.Codec.QRCodeEncoder),
' which can't be had. Only the members the program calls (002_LanviRa BarcodeGenerator, 003_RenreNo
' DepartmentTools); QRCoder encodes the symbol, drawn here at QRCodeScale pixels a module.
Imports QRCoder

Namespace ThoughtWorks.QRCode.Codec
    Public Class QRCodeEncoder
        Public Enum ENCODE_MODE
            ALPHA_NUMERIC
            NUMERIC
            [BYTE]
        End Enum

        Public Enum ERROR_CORRECTION
            L
            M
            Q
            H
        End Enum

        Private _scale As Integer = 4
        Private _version As Integer = 7

        ''' <summary>
        ''' QRCoder picks the segment mode from the data itself; BYTE asks for UTF-8 bytes.
        ''' </summary>
        Public Property QRCodeEncodeMode As ENCODE_MODE = ENCODE_MODE.BYTE
        Public Property QRCodeErrorCorrect As ERROR_CORRECTION = ERROR_CORRECTION.M

        ''' <summary>
        ''' Pixels a module; below 1 is refused.
        ''' </summary>
        Public Property QRCodeScale As Integer
            Get
                Return _scale
            End Get
            Set(value As Integer)
                If value < 1 Then Throw New ArgumentOutOfRangeException(NameOf(QRCodeScale))
                _scale = value
            End Set
        End Property

        ''' <summary>
        ''' Symbol version 1 to 40; 0 lets the encoder choose the smallest that holds the data.
        ''' </summary>
        Public Property QRCodeVersion As Integer
            Get
                Return _version
            End Get
            Set(value As Integer)
                If value < 0 OrElse value > 40 Then Throw New ArgumentOutOfRangeException(NameOf(QRCodeVersion))
                _version = value
            End Set
        End Property

        Public Function Encode(content As String) As Bitmap
            Dim level As QRCodeGenerator.ECCLevel = CType([Enum].Parse(GetType(QRCodeGenerator.ECCLevel), QRCodeErrorCorrect.ToString()), QRCodeGenerator.ECCLevel)
            Dim data As QRCodeData = New QRCodeGenerator().CreateQrCode(content, level, QRCodeEncodeMode = ENCODE_MODE.BYTE, False, QRCodeGenerator.EciMode.Default, If(_version = 0, -1, _version))
            ' The matrix holds a 4-module quiet zone on each side, which is left out here.
            Dim size As Integer = data.ModuleMatrix.Count - 8
            Dim bmp As New Bitmap(size * _scale, size * _scale)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                For row As Integer = 0 To size - 1
                    For col As Integer = 0 To size - 1
                        If data.ModuleMatrix(row + 4)(col + 4) Then g.FillRectangle(Brushes.Black, col * _scale, row * _scale, _scale, _scale)
                    Next
                Next
            End Using
            Return bmp
        End Function
    End Class
End Namespace
