Namespace RenreNo
    ''' <summary>
    ''' The screens' settings of this station: whether it is the cash station, the user's rights by
    ''' name, and the column layouts the column chooser saves for the payroll grids (names, shown,
    ''' display order; none kept on a new install).
    ''' </summary>
    Public Module FormSetting
        Public ReadOnly Property RunOnCash As Boolean
            Get
                Return Functions.IsPOSTIME
            End Get
        End Property
        Public Function IsPermitted(ByVal right As String) As Boolean
            Return HasAccess(right)
        End Function
        Public WagesIndex, ContractIndex As List(Of String)
        Public WagesTitle, ContractTitle As List(Of Boolean)
        Public WagesFreeze, ContractFreeze As List(Of Byte)
    End Module
End Namespace
