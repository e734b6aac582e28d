' Converts Boolean and Byte values to text for the form's nested helper class, with each method
' returning the value's own ToString result.
Namespace RenreNo
    Partial Public Class Main
        Inherits System.Windows.Forms.Form

        Partial Friend NotInheritable Class s

            ''' <summary>
            ''' Returns "True" or "False"; BooleanText2, BooleanText3 and BooleanText4 give
            ''' identical output for the same input.
            ''' </summary>
            Friend Function BooleanText(ByVal value As Boolean) As String
                Return value.ToString()
            End Function

            Friend Function BooleanText2(ByVal value As Boolean) As String
                Return value.ToString()
            End Function

            ''' <summary>
            ''' Gives decimal digits with no padding, so 7 becomes "7" and 255 becomes "255".
            ''' </summary>
            Friend Function ByteText(ByVal value As Byte) As String
                Return value.ToString()
            End Function

            Friend Function BooleanText3(ByVal value As Boolean) As String
                Return value.ToString()
            End Function

            Friend Function BooleanText4(ByVal value As Boolean) As String
                Return value.ToString()
            End Function

        End Class
    End Class
End Namespace
