' Loads a byte table from an embedded resource of the running assembly once, in the shared
' constructor, and returns interned strings from it by byte offset; each offset passed to
' GetString must point at a length prefix.
Namespace A
    Friend Class StringTable
        Friend Shared ReadOnly Data As Byte()
        Friend ReadOnly Reserved As Integer

        Shared Sub New()
            If Data Is Nothing Then
                Dim resourceName As String = "TmlrdU1hbmFnZXIk"
                Dim nameBytes As Byte() = Convert.FromBase64String(resourceName)
                resourceName = System.Text.Encoding.UTF8.GetString(nameBytes, 0, nameBytes.Length)
                Dim stream As System.IO.Stream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(resourceName)
                Data = ResourceDecryptor.DecryptStreamSafe(97L, stream)
            End If
        End Sub

        Public Sub New()
        End Sub

        Friend Shared Function GetString(ByVal index As Integer) As String
            Dim length As Integer = 0
            ' The top bits choose the prefix width: high bit clear is one byte (0 to 127); bits 10
            ' is two bytes with bit 7 cleared, so 0x81 0x02 gives 258; bits 11 is four bytes with
            ' both top bits cleared. The length counts bytes, so 10 decodes to five UTF-16
            ' characters.
            If (Data(index) And 128) = 0 Then
                length = Data(index)
                index += 1
            ElseIf (Data(index) And 64) = 0 Then
                length = (Data(index) And -129) << 8
                length = length Or Data(index + 1)
                index += 2
            Else
                length = (Data(index) And -193) << 24
                length = length Or (CInt(Data(index + 1)) << 16)
                length = length Or (CInt(Data(index + 2)) << 8)
                length = length Or Data(index + 3)
                index += 4
            End If
            If length < 1 Then Return String.Empty
            Dim result As String = System.Text.Encoding.Unicode.GetString(Data, index, length)
            Return String.Intern(result)
        End Function
    End Class
End Namespace
