' Holds program-wide shared state as public module fields, so any code in the namespace can read
' or change them without passing them along. The fields hold strings, counters, flags, print
' margins, label and card arrays, data tables and fixed-length text lists. Reference-typed fields
' start as Nothing and value-typed fields start at zero or False until some caller assigns them.
Option Explicit On
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.IO
Imports System.Drawing.Printing

Namespace A
Partial Module Globals

    Public comR As String
    Public co As String
    Public rp As String
    Public setting1 As String
    Public setting2 As String
    Public setting3 As String
    Public setting4 As String
    Public setting5 As String
    Public setting6 As String
    Public bn As Integer
    Public bs As Integer
    Public bsd As Integer
    Public PT As Boolean
    Public msg1 As Microsoft.VisualBasic.MsgBoxStyle
    Public co16 As String
    Public cLastSKU As String
    Public subtotalFixed As Boolean
    Public noDiscount As Boolean
    ''' <summary>
    ''' Margins is a class, so this stays Nothing until a caller assigns it, and reading its members
    ''' before then throws.
    ''' </summary>
    Public print_margins As Margins

    ''' <summary>
    ''' These arrays are declared without a size and stay Nothing until assigned or ReDim'd, so
    ''' indexing them earlier throws NullReferenceException.
    ''' </summary>
    Public printSP() As LabelSP
    Public printSPR() As LabelSPR
    Public printSR() As LabelSR
    Public printSL() As LabelSL
    Public printSu() As LabelSu
    Public printSb() As LabelSb
    Public printOP() As LabelOP
    Public printPP() As LabelPP
    Public printOdhad() As LabelOdhad
    Public printOdhadBOZSW() As LabelOdhadBOZSW
    Public printSL150() As LabelSL150
    Public printObchodniPripad() As LabelObchodniPripad
    Public printAB110x70Alleza() As LabelAB110x70

    ''' <summary>
    ''' Each table is Nothing until created, so code that reads rows must run after the code that
    ''' fills it.
    ''' </summary>
    Public dtZasobnikJZ As DataTable
    Public dtTT01 As DataTable
    Public dtTT01m As DataTable
    Public dtTT01mr As DataTable
    Public dtTT02 As DataTable
    Public dtTT02m As DataTable
    Public dtTT05 As DataTable
    Public dtTT05m As DataTable
    Public dtTT05mr As DataTable
    Public dtTT06 As DataTable
    Public dtTT07 As DataTable
    ''' <summary>
    ''' ULong is unsigned, so this counter ranges from 0 to 2^64-1 and can never go negative.
    ''' </summary>
    Public sequenceNumber As ULong
    Public dt_PaymentReceive_history As DataTable

    Public rowDT_index As Integer
    Public selectedKey As String
    Public cDISCOUNT_HASH As String

    Public disCardPrintSP As DisCardSP()
    Public disCardPrintSR As DisCardSR()
    Public disCardPrintSL As DisCardSL()
    Public disCardPrintSP85 As DisCardSP85()
    Public disCardPrintObjednavkaOut As DisCardObjednavkaOut()
    Public printerPrices2 As PrinterPrices
    Public IndividualPrices As Boolean
    Public disCardZapasCode As Integer

    ''' <summary>
    ''' Each list has a fixed length of 7, 12 or 31 elements, all starting as empty strings. For
    ''' example, textList3 accepts indices 0 to 30, and index 31 throws IndexOutOfRangeException.
    ''' </summary>
    Public textList1() As String = {"", "", "", "", "", "", ""}
    Public textList2() As String = {"", "", "", "", "", "", "", "", "", "", "", ""}
    Public textList3() As String = {"", "", "", "", "", "", "", "", "", "",
                                    "", "", "", "", "", "", "", "", "", "",
                                    "", "", "", "", "", "", "", "", "", "",
                                    ""}
    Public textList4() As String = {"", "", "", "", "", "", ""}
    Public textList5() As String = {"", "", "", "", "", "", "", "", "", "", "", ""}
    Public textList6() As String = {"", "", "", "", "", "", "", "", "", "",
                                    "", "", "", "", "", "", "", "", "", "",
                                    "", "", "", "", "", "", "", "", "", "",
                                    ""}
    Public textList7() As String = {"", "", "", "", "", "", ""}
    Public textList8() As String = {"", "", "", "", "", "", ""}
    Public textList9() As String = {"", "", "", "", "", "", "", "", "", "", "", ""}
    Public textList10() As String = {"", "", "", "", "", "", "", "", "", "", "", ""}
    Public tempText1 As String = ""
    Public currentState As StateData = Nothing
    Public tempText2 As String = ""
    ''' <summary>
    ''' One SHA1 instance is created when the module initializes. Because it is typed Object, calls
    ''' on it are late-bound and resolved at run time.
    ''' </summary>
    Private sha1Provider As Object = System.Security.Cryptography.SHA1.Create()

End Module
End Namespace
