' Declares BatchOptions, a value type of public fields with no constructor or logic, nested in the
' Friend module DatabaseSettingsLoader. Because the module is Friend, the structure can be reached
' only inside this assembly, even though it is marked Public. Each field starts at its type
' default (Nothing, 0 or False) until code sets it. Assigning the structure copies all of its
' fields, but reference-typed members still point to the same shared objects.
Namespace App.DatabaseConfig

    Partial Friend Module DatabaseSettingsLoader

        ''' <summary>
        ''' As a Structure, BatchOptions is copied whenever it is passed by value or assigned, so
        ''' changing a copy leaves the original unchanged.
        ''' </summary>
        Public Structure BatchOptions
            Public Label As String
            Public Description As String
            ''' <summary>
            ''' Logo is a reference, so every copy of the structure points to the same Image object.
            ''' </summary>
            Public Logo As System.Drawing.Image
            Public Width As Integer
            Public Height As Integer
            Public Resolution As Integer
            Public Caption As String
            Public Footer As String
            Public Header As String
            Public Subtitle As String
            Public Layout As MediaRecord
            Public Notes As String
            Public IsVisible As Boolean
            Public Owner As String
            Public IsEnabled As Boolean
            Public IsLocked As Boolean
            Public IsDefault As Boolean
            Public IsHidden As Boolean
            Public IsReadOnly As Boolean
            Public Path As String
            Public Priority As Integer
            Public Reference As String
            Public Code As String
            Public Key As String
            Public Token As String
            Public Tag As String
            Public Sequence As Integer
            Public IsEncrypted As Boolean
            Public IsCompressed As Boolean
            Public Border As BorderStyle
            Public Margin As Compression2
            Public Padding As AccessMode
            Public [Alias] As String
            Public LeftRule As RetryPolicy
            Public TopRule As RetryPolicy
            Public RightRule As RetryPolicy
            Public IsSigned As Boolean
            Public Signature As String
            Public Rotation As Integer
            Public Scale As Integer
            Public IsBold As Boolean
            Public IsItalic As Boolean
            Public IsUnderlined As Boolean
            Public IsWrapped As Boolean
            Public IsRequired As Boolean
            Public IsVerified As Boolean
            Public Copies As Integer
            ''' <summary>
            ''' Decimal keeps the price exact and avoids binary floating-point rounding.
            ''' </summary>
            Public Price As Decimal
            Public IsTaxed As Boolean
            Public IsRefundable As Boolean
            Public IsActive As Boolean
            Public IsDeleted As Boolean
            Public Channel As Short
            Public Terminal As Short
            Public IsOffline As Boolean
            Public Retries As Integer
            Public IsPrinted As Boolean
            ''' <summary>
            ''' Data is an array reference, so copies share the same bytes and a change through one
            ''' copy shows in all of them.
            ''' </summary>
            Public Data As Byte()
            Public IsCached As Boolean
            Public Version As Integer
            Public Level As Integer
            Public Index As Integer
            Public Offset As Integer
            Public IsSealed As Boolean
            Public Checksum As ULong
            Public Nonce As ULong
            Public Flags As Integer
            Public Comment As String
            ''' <summary>
            ''' All three names on this line are Integers and default to 0.
            ''' </summary>
            Public Id, PostPaidTypeId, SleepTime As Integer
            ''' <summary>
            ''' All four names here are Strings and stay Nothing until assigned.
            ''' </summary>
            Public LastSentId, BaseUrl, ApiUser, ApiPassword As String
            Public StopSending As Boolean
        End Structure

    End Module

End Namespace
