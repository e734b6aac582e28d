' The records and state that the page, permission and invoice-slot loaders (PageData, InvoiceTables)
' fill and no file of the project holds, written from their callers with only the members they use.
Namespace App.Data
    Partial Module PageData
        ' The station's settings that SavePhoto writes: logos, fiscal values and the invoice printer.
        Public Class PermissionSet
            Public Flag01, Flag02, Flag03, Flag04, Flag05, Flag06, Flag07, Flag08, Flag09, Flag10, Flag11, Flag12, Flag13, Flag14, Flag15 As Boolean
            Public PrimaryFlagSet, configfiscalconfigurado As Boolean
            Public Clogo1, Clogo2 As Image
            Public Value1, Value2, Value3, Value4, Value5, Value6, Value7, Value8, Value9, Value10 As Decimal
            Public Value11, Value12 As Integer
            Public contfalinhaimpressao, contfacolunaimpressao, contfatimeSleepimpressao, contfatimeSleeppagina As Integer
            Public Settings As New PrinterConfig
        End Class

        Public Class PrinterConfig
            Public Cpublicacod, Cpublickey, Cprivatecod, Cprivatekey, Cmarcacod, contfaimpressora, contfatipo, contfaexcel As String
            Public contfaconfigmin, contfaconfigmax As Integer
        End Class

        Public Structure PageRecord
            Public Id, Quantity, PositionX, PositionY, ItemWidth, ItemHeight, FontSize, SecondFontSize, FontStyle, TextAlign, ImageMode, ImageSize As Integer
            Public Name, Caption, DisplayName, Code, FontName, SecondFontName, Note, Description, Tooltip, Tag As String
            Public ParentIds As Long(), LinkedId As Long
            Public IsEnabled, IsVisible, IsVisibleOnStart, IsLocked, IsDefault, RequiresLogin, AskQuantity, AskPrice, IsHidden As Boolean
            Public ForeColor, BackColor, BorderColor As ULong
            Public Price As Decimal
            Public SortOrder, ColumnIndex, RowIndex As Short
            Public Kind As Byte
            Public TextBytes, ImageData, Settings, ExtraData, LayoutData, IconData As Byte()
            Public Flags As UInteger()
        End Structure

        Public Structure PageSummary
            Public Id As Integer
            Public DisplayName As String
            Public BackColor As ULong
            Public SortOrder As Short
        End Structure

        Public Structure PageItem
            Public Id, GroupId, ExtraValue1, ExtraValue2, ExtraValue3 As Integer
            Public Name, Caption As String
            Public IsFlagged, Enabled As Boolean
        End Structure

        Public Structure BasicItem
            Public Id As Integer
            Public Code, Note As String
            Public Active As Boolean
        End Structure

        Public Structure NamedItem
            Public Id As Integer
            Public Name As String
            Public Active As Boolean
        End Structure

        Public Structure FlaggedItem
            Public Id As Integer
            Public Name As String
            Public Active As Boolean
        End Structure

        Public Structure OptionalItem
            Public Id As Integer
            Public Name, Category As String
            Public Active As Boolean
        End Structure

        Public Structure DetailedItem
            Public Id, Precision, SortOrder, ParentId, Reference As Integer
            Public Name, Details, Unit As String
            Public Amount As Decimal
            Public Active, IsDefault As Boolean
            Public Picture As Byte()
        End Structure

        ' An invoice line (InvoiceTables.BuildInvoiceTable) and its extra charges.
        Public Class LineItem
            Public ProductCode, GroupId As Integer
            Public Price, Quantity, DiscountPercent, TaxPercent, Cost, ListPrice, Surcharge As Decimal
            Public Name, Unit, Remark As String
            Public Charges As List(Of Charge)
        End Class

        Public Class Charge
            Public Code As String
            Public Amount, Price As Integer
        End Class

        Public CurrentUser, CurrentShift As Integer

        ' The program's one query (A.ExecuteQuery) under the names these loaders call it by.
        Public Function ExecuteQuery(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        ''' <summary>The settings' key text as SavePhoto stores it (its bytes).</summary>
        Private Function CriarChaveConfig(ByVal key As String) As Byte()
            Return System.Text.Encoding.UTF8.GetBytes(key)
        End Function
    End Module

    Partial Module InvoiceTables
        ' What a caller-ID slot holds: a customer's phone, a cash sale or a printed ticket.
        Public Enum SlotKinds
            Customer = 1
            Cash
            Printed
        End Enum

        Public Structure SlotInfo
            Public Id As Guid
            Public Kind As SlotKinds
            Public Key, Title, Description As String
            Public Version, SlotIndex As Integer
            Public IsResolved, IsAmbiguous, IsMissing As Boolean
        End Structure

        Public Structure NameEntry
            Public Id As Integer
            Public Name, Title, Description As String
        End Structure

        Public Structure PermissionEntry
            Public Id As Integer
            Public Name As String
            Public IsListed As Boolean
        End Structure

        Public Class UserInfo
            Public PermissionIds As String
        End Class

        Public Class FlagSet
            Public Flag01, Flag02, Flag03, Flag04, Flag05, Flag06, Flag07, Flag08, Flag09, Flag10, Flag11, Flag12, Flag13, Flag14, Flag15 As Boolean
            Public Flag16, Flag17, Flag18, Flag19, Flag20, Flag21, Flag22, Flag23, Flag24, Flag25, Flag26, Flag27, Flag28, Flag29, Flag30 As Boolean
            Public Flag31, Flag32, Flag33, Flag34, Flag35, Flag36, Flag37, Flag38, Flag39, Flag40, Flag41, Flag42, Flag43, Flag44, Flag45 As Boolean
        End Class

        Public FiscalFlags As New FlagSet, CancelFlags As New FlagSet
        Public CurrentUser As New UserInfo
        Public PermissionEntries As PermissionEntry()
        Public itemNamas_First, itemNamas_Second As NameEntry()
        Public listNoUse, listUses, listRest, listNoUse2, listUses2, listRest2 As List(Of NameEntry)
        Public itemNamaDets As PageData.BasicItem()
    End Module
End Namespace
