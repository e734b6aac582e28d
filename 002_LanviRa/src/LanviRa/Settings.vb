Namespace LanviRa
    ''' <summary>
    ''' The print library's setting: PrintFont is the font family the receipts start with. Callers
    ''' set their own fonts (NewFontRows, NewFontFooter, ...) before printing.
    ''' </summary>
    Friend NotInheritable Class Settings
        Friend Shared PrintFont As String = "Tahoma"
    End Class
End Namespace
