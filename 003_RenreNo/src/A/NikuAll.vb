' Declares plain data containers for the module: a wide sale record, a set of twenty-four boolean
' options, a receipt bundle that pairs a Receipts header with line and payment arrays, a callback
' shape for handling one DataRow, and a selectable code and name pair. None of these types has
' behaviour of its own, so any rule about which fields belong together is kept by the code that
' fills them.
Imports System
Imports System.Collections.Generic
Imports System.Windows.Forms
Namespace A
Partial Module NikuAll

    ''' <summary>
    ''' Because this is a Structure, assignment or ByVal passing copies every field, but Payments
    ''' and Lines are reference types, so such copies still share the same array and list. A default
    ''' instance holds Nothing in every String, Payments and Lines field, and Guid.Empty in each
    ''' Guid field.
    ''' </summary>
    Public Structure SaleInfo
        Public LongValue1 As Long
        Public TextValue1 As String
        Public ULongValue1 As ULong
        Public IntValue1 As Integer
        Public IntValue2 As Integer
        Public IntValue3 As Integer
        Public Flag1 As Boolean
        ''' <summary>
        ''' Payments is an array here and in ReceiptData, so values can be handed between the two
        ''' types without conversion.
        ''' </summary>
        Public Payments As RenreNo.Payment()
        Public IntValue4 As Integer
        Public IntValue5 As Integer
        Public IntValue6 As Integer
        Public TextValue2 As String
        Public TextValue3 As String
        Public LongValue2 As Long
        Public LongValue3 As Long
        Public IntValue7 As Integer
        Public IntValue8 As Integer
        Public IntValue9 As Integer
        Public Code As Guid
        Public GuidValue2 As Guid
        Public LongValue4 As Long
        Public Flag2 As Boolean
        Public IntValue10 As Integer
        Public TextValue4 As String
        Public TextValue5 As String
        Public IntValue11 As Integer
        Public LongValue5 As Long
        Public IntValue12 As Integer
        Public TextValue6 As String
        Public LongValue6 As Long
        Public LongValue7 As Long
        Public LongValue8 As Long
        Public IntValue13 As Integer
        Public IntValue14 As Integer
        Public IntValue15 As Integer
        Public IntValue16 As Integer
        Public TextValue7 As String
        Public IntValue17 As Integer
        Public Flag3 As Boolean
        Public TextValue8 As String
        Public TextValue9 As String
        Public TextValue10 As String
        Public TextValue11 As String
        Public TextValue12 As String
        Public IntValue18 As Integer
        ''' <summary>
        ''' A default SaleInfo leaves State at the StateKind member whose underlying value is zero,
        ''' if such a member exists.
        ''' </summary>
        Public State As NikuAll.StateKind
        Public Flag4 As Boolean
        Public IntValue19 As Integer
        ''' <summary>
        ''' Lines is a List here but an array in ReceiptData, so moving lines between the two types
        ''' needs a conversion such as ToArray or a new List built from the array; it stays Nothing
        ''' until assigned.
        ''' </summary>
        Public Lines As List(Of Receipts.ReceiptLine)
        Public Flag5 As Boolean
        Public Flag6 As Boolean
        Public Flag7 As Boolean
        Public Flag8 As Boolean
        Public Flag9 As Boolean
        Public Flag10 As Boolean
        Public Flag11 As Boolean
        Public Flag12 As Boolean
        Public TextValue13 As String
        Public TextValue14 As String
        Public TextValue15 As String
        Public UShortValue1 As UShort
        Public ShortValue1 As Short
        Public Flag13 As Boolean
        Public Flag14 As Boolean
        Public GuidValue3 As Guid
        Public IntValue20 As Integer
        Public TextValue16 As String
        Public GuidValue4 As Guid
        Public LongValue9 As Long
        Public IntValue21 As Integer
        Public Flag15 As Boolean
        Public Flag16 As Boolean
        Public Flag17 As Boolean
        Public UShortValue2 As UShort
        Public IntValue22 As Integer
        Public TextValue17 As String
        Public TextValue18 As String
        Public TextValue19 As String
        Public IntValue23 As Integer
        Public IntValue24 As Integer
        Public LongValue10 As Long
        Public LongValue11 As Long
        Public Flag18 As Boolean
        Public Flag19 As Boolean
    End Structure

    ''' <summary>
    ''' All twenty-four flags start False. Since this is a Structure, a method that gets it ByVal
    ''' changes only its own copy; the caller sees no change unless the value is passed ByRef or
    ''' returned.
    ''' </summary>
    Public Structure OptionFlags
        Public Flag1 As Boolean
        Public Flag2 As Boolean
        Public Flag3 As Boolean
        Public Flag4 As Boolean
        Public Flag5 As Boolean
        Public Flag6 As Boolean
        Public Flag7 As Boolean
        Public Flag8 As Boolean
        Public Flag9 As Boolean
        Public Flag10 As Boolean
        Public Flag11 As Boolean
        Public Flag12 As Boolean
        Public Flag13 As Boolean
        Public Flag14 As Boolean
        Public Flag15 As Boolean
        Public Flag16 As Boolean
        Public Flag17 As Boolean
        Public Flag18 As Boolean
        Public Flag19 As Boolean
        Public Flag20 As Boolean
        Public Flag21 As Boolean
        Public Flag22 As Boolean
        Public Flag23 As Boolean
        Public Flag24 As Boolean
    End Structure

    ''' <summary>
    ''' Header, Lines and Payments are filled independently, so either array may be Nothing or empty
    ''' while the header is set; copies of this Structure share both arrays.
    ''' </summary>
    Public Structure ReceiptData
        Public IntValue1 As Integer
        Public IntValue2 As Integer
        Public IntValue3 As Integer
        Public Header As Receipts.ReceiptHeader
        Public Lines As Receipts.ReceiptLine()
        Public IntValue4 As Integer
        Public Payments As RenreNo.Payment()
        Public IntValue5 As Integer
        Public IntValue6 As Integer
        Public TextValue1 As String
        Public Flag1 As Boolean
        Public IntValue7 As Integer
        Public Flag2 As Boolean
    End Structure

    ''' <summary>
    ''' Any Sub taking a single DataRow can be bound with AddressOf or a lambda, letting a caller
    ''' pass per-row work into code that walks rows.
    ''' </summary>
    Public Delegate Sub RowHandler(ro As System.Data.DataRow)

    ''' <summary>
    ''' Selected starts False, so new items are unselected until set; copying an item and changing
    ''' Selected leaves the original unchanged.
    ''' </summary>
    Public Structure CodeItem
        Public Code As Integer
        Public Name As String
        Public Selected As Boolean
    End Structure

End Module
End Namespace
