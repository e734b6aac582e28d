' Reads a stream that starts with a short header and returns its payload as a byte array,
' DES-decrypting and then Deflate-inflating it when the header asks for that. The fourth header
' byte is inverted and tested against the masks 2 (decrypt) and 8 (inflate). When both are set,
' the decrypted bytes feed the inflater. The DES IV and key come from the stream itself, and a key
' of only zero bytes is replaced by the executing assembly's public key token. Two shared
' MemoryStreams are reused across calls, which is why DecryptStream runs the whole read under one
' shared lock.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Security.Cryptography
Imports System.IO
Imports System.IO.Compression
Imports System.Reflection

Namespace A
Friend Class ResourceDecryptor

        Private Shared ReadOnly decryptCapacity As Integer = Integer.MaxValue
        Private Shared ReadOnly inflateCapacity As Integer = Integer.MinValue
        ''' <summary>
        ''' Holds the DES output between the decrypt and inflate steps. It is shared by every call,
        ''' so each call rewrites it from position zero.
        ''' </summary>
        Private Shared ReadOnly decryptBuffer As MemoryStream = Nothing
        Private Shared ReadOnly inflateBuffer As MemoryStream = Nothing
        ''' <summary>
        ''' The only lock object; callers that touch the shared buffers from several threads need to
        ''' go through DecryptStream to stay serialised.
        ''' </summary>
        Private Shared ReadOnly syncRoot As Object
        Private Shared ReadOnly reservedByte As Byte
        ''' <summary>
        ''' Runs once before first use, so both buffers and the lock exist before any decrypt call.
        ''' </summary>
        Shared Sub New()
            decryptBuffer = New MemoryStream(0)
            inflateBuffer = New MemoryStream(0)
            syncRoot = New Object
        End Sub

        ''' <summary>
        ''' Takes the text before the first comma of the full name, so "Foo, Version=…,
        ''' Culture=neutral" gives "Foo". A name with no comma is returned whole.
        ''' </summary>
        Private Shared Function GetAssemblyShortName(ByVal targetAssembly As Assembly) As String
            Dim name As String = targetAssembly.FullName
            Dim commaIndex As Integer = name.IndexOf(","c)
            If (commaIndex >= 0) Then
                name = name.Substring(0, commaIndex)
            End If
            Return name
        End Function
        ''' <summary>
        ''' Reads the 16 hex digits that follow the token marker in the full name and turns them
        ''' into 8 bytes in written order. A "null" token (starting with n or N), a missing marker,
        ''' or any parse or length failure gives Nothing.
        ''' </summary>
        Private Shared Function GetPublicKeyToken(ByVal targetAssembly As Assembly) As Byte()
            Try
                Dim fullName As String = targetAssembly.FullName
                Dim tokenIndex As Integer = fullName.IndexOf("PublicKeyToken=")
                If (tokenIndex < 0) Then
                    tokenIndex = fullName.IndexOf("publickeytoken=")
                End If
                If (tokenIndex < 0) Then
                    Return Nothing
                End If
                ' 15 is the length of "PublicKeyToken=", so the index now points at the first hex
                ' digit.
                tokenIndex = (tokenIndex + 15)
                If (fullName(tokenIndex) = "n"c) OrElse (fullName(tokenIndex) = "N"c) Then
                    Return Nothing
                End If
                Dim tokenText As String = fullName.Substring(tokenIndex, 16)
                ' Worked example: "0123456789abcdef" parses to the Long 0x0123456789ABCDEF. On a
                ' little-endian platform GetBytes yields EF CD AB 89 67 45 23 01, and the reverse
                ' restores 01 23 45 67 89 AB CD EF, matching the text order.
                Dim tokenValue As Long = Long.Parse(tokenText, Globalization.NumberStyles.HexNumber)
                Dim tokenBytes As Byte() = BitConverter.GetBytes(tokenValue)
                Array.Reverse(tokenBytes)
                Return tokenBytes
            Catch
            End Try
            Return Nothing
        End Function
        ''' <summary>
        ''' Holds the lock for the entire read, because ReadEncodedStream writes into the shared
        ''' buffers.
        ''' </summary>
        Friend Shared Function DecryptStream(ByVal source As IO.Stream) As Byte()
            SyncLock syncRoot
                Return ReadEncodedStream(97L, source)
            End SyncLock
        End Function
        ''' <summary>
        ''' If the locked attempt throws, the retry runs without the lock on the same stream. It
        ''' resumes from wherever the failed attempt left the stream position, not from the start.
        ''' </summary>
        Friend Shared Function DecryptStreamSafe(ByVal tag As Long, ByVal source As IO.Stream) As Byte()
            Try
                Return DecryptStream(source)
            Catch
                Return ReadEncodedStream(97L, source)
            End Try
        End Function
        ''' <summary>
        ''' Layout read here: three ignored bytes, one flag byte, then, when decrypting, an 8-byte
        ''' IV, an 8-byte key and ciphertext running to the end of the stream. A non-Stream input
        ''' makes TryCast give Nothing, so the first ReadByte fails.
        ''' </summary>
        Friend Shared Function ReadEncodedStream(ByVal tag As Long, ByVal input As Object) As Byte()
            Dim source As IO.Stream = TryCast(input, IO.Stream)
            Dim current As IO.Stream = source
            Dim result As MemoryStream = Nothing
            For headerIndex As Integer = 1 To 3
                source.ReadByte()
            Next
            ' An end-of-stream ReadByte returns -1, and CUShort(-1) raises an OverflowException.
            ' Example: byte 0xF5 inverts to 0xFF0A, whose low bits 0x0A contain both 2 and 8, so
            ' the payload is decrypted and then inflated.
            Dim flags As UInt16 = CUShort(source.ReadByte())
            flags = CUShort(Not (flags))
            If (Not (flags And 2) = 0) Then
                Dim des As DESCryptoServiceProvider = New DESCryptoServiceProvider()
                Dim iv(7) As Byte
                source.Read(iv, 0, 8)
                des.IV = iv
                Dim key(7) As Byte
                source.Read(key, 0, 8)
                ' A key of only zero bytes selects the assembly token instead. If the assembly has
                ' no token, Key is set to Nothing and the assignment throws.
                Dim keyIsEmpty As Boolean = True
                For Each keyByte As Byte In key
                    If (keyByte <> CByte(0)) Then
                        keyIsEmpty = False
                        Exit For
                    End If
                Next
                If (keyIsEmpty) Then
                    key = GetPublicKeyToken(System.Reflection.Assembly.GetExecutingAssembly())
                End If
                des.Key = key
                If (decryptBuffer Is Nothing) Then
                    If (decryptCapacity = Integer.MaxValue) Then
                        decryptBuffer.Capacity = CInt(source.Length)
                    Else
                        decryptBuffer.Capacity = decryptCapacity
                    End If
                End If
                ' Writing restarts at zero, but the length from an earlier, longer call is not cut
                ' back.
                decryptBuffer.Position = 0L
                Dim transform As ICryptoTransform = des.CreateDecryptor()
                Dim inputBlockSize As Integer = transform.InputBlockSize
                Dim outputBlockSize As Integer = transform.OutputBlockSize
                Dim outputBuffer(transform.OutputBlockSize - 1) As Byte
                Dim inputBuffer(transform.InputBlockSize - 1) As Byte
                Dim position As Integer = CInt(source.Position)
                ' Full blocks are transformed only while more than one block remains, which leaves
                ' the last 1 to 8 bytes for TransformFinalBlock to strip padding. Example:
                ' position 20, length 44 handles 20–28 and 28–36, then stops because 36+8 is not
                ' below 44, leaving 8 bytes for the final step.
                Do While (position + inputBlockSize < source.Length)
                    Dim bytesRead As Integer = source.Read(inputBuffer, 0, inputBlockSize)
                    Dim transformedCount As Integer = transform.TransformBlock(inputBuffer, 0, inputBlockSize, outputBuffer, 0)
                    decryptBuffer.Write(outputBuffer, 0, transformedCount)
                    position += inputBlockSize
                Loop
                ' At most one block remains here, so the read fits inputBuffer.
                Dim lastRead As Integer = source.Read(inputBuffer, 0, CInt(source.Length - position))
                Dim finalBlock As Byte() = transform.TransformFinalBlock(inputBuffer, 0, CInt(source.Length - position))
                decryptBuffer.Write(finalBlock, 0, finalBlock.Length)
                ' Switches the inflate step to read the plaintext from its start instead of the
                ' original stream.
                current = decryptBuffer
                current.Position = 0L
                result = decryptBuffer
            End If
            If (Not (flags And 8) = 0) Then
                ' The shared constructor already created inflateBuffer, so this sizing branch does
                ' not run after it and the buffer grows as it is written.
                If (inflateBuffer Is Nothing) Then
                    If (inflateCapacity = Integer.MinValue) Then
                        inflateBuffer.Capacity = CInt(current.Length) * 2
                    Else
                        inflateBuffer.Capacity = inflateCapacity
                    End If
                End If
                inflateBuffer.Position = 0L
                ' Without decryption, current is still the source stream, so inflation starts
                ' right after the flag byte.
                Dim inflater As DeflateStream = New DeflateStream(current, CompressionMode.Decompress)
                Dim bufferSize As Integer = 1000
                Dim buffer(bufferSize - 1) As Byte
                Dim readCount As Integer
                ' Copies in 1000-byte chunks and stops once a read returns fewer than 1000 bytes.
                Do
                    readCount = inflater.Read(buffer, 0, bufferSize)
                    If (readCount > 0) Then
                        inflateBuffer.Write(buffer, 0, readCount)
                    End If
                Loop While (readCount >= bufferSize)
                result = inflateBuffer
            End If
            If (result IsNot Nothing) Then
                ' ToArray copies the whole buffer length, which may be longer than what this call
                ' wrote.
                Return result.ToArray()
            End If
            ' With neither flag set, VB's upper-bound array syntax gives Length−Position elements.
            ' Example: length 100 at position 4 gives bound 95, which is 96 bytes, the entire
            ' rest.
            Dim remaining As Byte() = New Byte(CInt(source.Length - source.Position - 1)) {}
            Dim remainingRead As Integer = source.Read(remaining, 0, remaining.Length)
            Return remaining
        End Function
    End Class
End Namespace
