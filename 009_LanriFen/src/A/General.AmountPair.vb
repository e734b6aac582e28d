' Declares a two-field Decimal value type that pairs an amount with a total.
Imports OnBarcode.Barcode

Namespace A
Partial Module General

    Public Structure AmountPair
        Public Amount As Decimal
        Public Total As Decimal
    End Structure

End Module
End Namespace
