Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Private string shared by all parts of partial TouchView; Nothing until assigned.
    ''' </summary>
    Private scannedCode As String

End Class
End Namespace
