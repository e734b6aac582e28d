' Declares shared data shapes for the program: two enumerations, a parameterless callback delegate
' and several structures made only of public fields, with no methods or logic. Because the types
' sit in a module, code in namespace A can name them without qualifying the module. As structures
' they are value types, so assigning one or passing it ByVal copies every field. A fresh instance
' has numbers at zero, booleans False and strings Nothing.
Namespace A
Partial Module TypeModule
    ''' <summary>
    ''' Members take implicit values from 0 in declaration order, FatherName = 0 through NoPrint =
    ''' 13, so inserting or reordering a member shifts the numeric value of every member after it.
    ''' </summary>
    Public Enum Page_Name
        FatherName
        Immitation
        MelliCode
        FirstName
        LastName
        FullName
        Number
        Amount
        Mobile
        Vote
        Age
        PrintSeparately
        Province
        NoPrint
    End Enum

    ''' <summary>
    ''' Matches any Sub with no parameters and no return value, so a caller can supply a method
    ''' through AddressOf or a lambda.
    ''' </summary>
    Public Delegate Sub ActionCallback()

    Public Structure FieldLayout
        Public ID As Int32
        ''' <summary>
        ''' UInt16 limits each coordinate to 0 through 65535; with VB's default overflow checking,
        ''' converting a negative or larger value throws OverflowException.
        ''' </summary>
        Public PositionX As UInt16
        Public PositionY As UInt16
        Public Caption As String
        Public Name As String
        Public IsBold As Boolean
        Public IsVisible As Boolean
    End Structure

    Public Structure ContactInfo
        Public ID As Int32
        Public Name As String
        Public Code As String
        Public Description As String

    End Structure

    Public Structure ProductInfo
        Public ID As Int32
        Public Name As String
        Public CategoryID As Int32
        Public ParentID As Int32
        Public UnitID As Int32
        Public IsActive As Boolean
        Public SortOrder As Int32
        ''' <summary>
        ''' Byte holds only 0 through 255, so the same overflow rule applies to any larger or
        ''' negative value.
        ''' </summary>
        Public Kind As Byte
    End Structure

    Public Structure CustomerInfo
        Public ID As Int32
        Public FirstName As String
        Public LastName As String
        Public Mobile As String
        Public TypeID As Int32
        Public IsActive As Boolean
    End Structure

    Public Structure CodeEntry
        ''' <summary>
        ''' Int64 lets a code exceed Int32's range of about 2.1 billion, while the paired Count
        ''' stays Int32.
        ''' </summary>
        Public Code As Int64
        Public Count As Int32

    End Structure


    ''' <summary>
    ''' Mostly UInt64 fields, but Value09, Value12, Value13, Value15 and Value16 are Int64, so only
    ''' those five can hold negatives; assigning a negative result to an unsigned field throws
    ''' OverflowException under default checks.
    ''' </summary>
    Public Structure ReportTotals
        Public Value01 As UInt64
        Public Value02 As UInt64
        Public Value03 As UInt64
        Public Value04 As UInt64
        Public Value05 As UInt64
        Public Value06 As UInt64
        Public Value07 As UInt64
        Public Value08 As UInt64
        Public Value09 As Int64
        Public Value10 As UInt64
        Public Value11 As UInt64
        Public Value12 As Int64
        Public Value13 As Int64
        Public Value14 As UInt64
        Public Value15 As Int64
        Public Value16 As Int64
        Public Value17 As UInt64
        Public Caption As String
        Public Value18 As UInt64
        Public Value19 As UInt64
        Public Value20 As UInt64
        Public Value21 As UInt64
        Public Value22 As UInt64
        ''' <summary>
        ''' Decimal keeps base-10 fractions exact, unlike the integer totals above it.
        ''' </summary>
        Public DecimalValue As Decimal
    End Structure

    Public Structure ListItem
        Public ID As Int32
        Public Name As String
    End Structure

    ''' <summary>
    ''' Explicit values 0, 1 and 2 stay fixed even if members are reordered, and None is also what
    ''' an uninitialized ItemState holds.
    ''' </summary>
    Public Enum ItemState
        None = 0
        PartialState = 1
        Complete = 2
    End Enum

    Public Structure GroupInfo
        Public ID As Int32
        Public Name As String
        Public Code As String
        Public Level As Int32
        Public IsDefault As Boolean
        Public ParentID As Int32
        Public SortOrder As Int32
        Public IsActive As Boolean
        Public IsHidden As Boolean
    End Structure

    ''' <summary>
    ''' Sixty-five independent Boolean flags plus a description; a new instance has every flag False
    ''' until code sets it.
    ''' </summary>
    Public Structure AccessRights
        Public Permission01 As Boolean
        Public Permission02 As Boolean
        Public Permission03 As Boolean
        Public Permission04 As Boolean
        Public Permission05 As Boolean
        Public Permission06 As Boolean
        Public Permission07 As Boolean
        Public Permission08 As Boolean
        Public Permission09 As Boolean
        Public Permission10 As Boolean
        Public Permission11 As Boolean
        Public Permission12 As Boolean
        Public Permission13 As Boolean
        Public Permission14 As Boolean
        Public Permission15 As Boolean
        Public Permission16 As Boolean
        Public Permission17 As Boolean
        Public Permission18 As Boolean
        Public Permission19 As Boolean
        Public Permission20 As Boolean
        Public Permission21 As Boolean
        Public Permission22 As Boolean
        Public Permission23 As Boolean
        Public Permission24 As Boolean
        Public Permission25 As Boolean
        Public Permission26 As Boolean
        Public Permission27 As Boolean
        Public Permission28 As Boolean
        Public Permission29 As Boolean
        Public Permission30 As Boolean
        Public Permission31 As Boolean
        Public Permission32 As Boolean
        Public Permission33 As Boolean
        Public Permission34 As Boolean
        Public Permission35 As Boolean
        Public Permission36 As Boolean
        Public Permission37 As Boolean
        Public Permission38 As Boolean
        Public Permission39 As Boolean
        Public Permission40 As Boolean
        Public Permission41 As Boolean
        Public Permission42 As Boolean
        Public Permission43 As Boolean
        Public Permission44 As Boolean
        Public Permission45 As Boolean
        Public Permission46 As Boolean
        Public Permission47 As Boolean
        Public Permission48 As Boolean
        Public Permission49 As Boolean
        Public Permission50 As Boolean
        Public Permission51 As Boolean
        Public Permission52 As Boolean
        Public Permission53 As Boolean
        Public Permission54 As Boolean
        Public Permission55 As Boolean
        Public Permission56 As Boolean
        Public Permission57 As Boolean
        Public Permission58 As Boolean
        Public Permission59 As Boolean
        Public Permission60 As Boolean
        Public Permission61 As Boolean
        Public Permission62 As Boolean
        Public Permission63 As Boolean
        Public Permission64 As Boolean
        Public Permission65 As Boolean
        Public Description As String
    End Structure

    Public Structure UnitInfo
        Public ID As Int32
        Public Name As String
        ''' <summary>
        ''' Factor is Int32, so it holds whole numbers only.
        ''' </summary>
        Public Factor As Int32
    End Structure

End Module
End Namespace
