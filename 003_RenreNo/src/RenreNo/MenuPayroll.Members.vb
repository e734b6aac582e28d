Namespace RenreNo
    ''' <summary>Stand-in for the tax terminal's client library: MenuPayroll keeps a field of it and calls none of its members.</summary>
    Public Class TaxCollectService
    End Class
End Namespace
