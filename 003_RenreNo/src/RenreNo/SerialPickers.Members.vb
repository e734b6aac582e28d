Imports System.Data.SqlClient

Namespace RenreNo
    ' What the warehouse's pickers (SelectSN, SelectChildSN, SelectItem) call and don't hold: the
    ' forms they open under other names, the serial picker's queries and label settings, and the
    ' item picker's lists of stores.
    Partial Public Class SelectSN
        ' The dialogs this one opens, under the names it calls them by: the bespoke items' picker
        ' (SelectItem), an item's parts with their quantities and prices (IngredientList), and the
        ' label printer's choice (SelectPrinter).
        Private ReadOnly Property BespokeIngredients As SelectItem
            Get
                Return My.Forms.SelectItem
            End Get
        End Property
        Private ReadOnly Property TaxCollect As IngredientList
            Get
                Return My.Forms.IngredientList
            End Get
        End Property
        Private ReadOnly Property PrintBarcode As SelectPrinter
            Get
                Return My.Forms.SelectPrinter
            End Get
        End Property

        ''' <summary>The dialog's queries, and its label printer, kept for the session once chosen.</summary>
        Private NotInheritable Class SQL
            Public Shared PrinterName As String
            Public Shared NotShowBarcodePageAgain As Boolean
            ''' <summary>A label is shown before it prints.</summary>
            Public Shared ReadOnly FastPrint As Boolean = False
            Public Shared Function SQLDo(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
        End Class

        ''' <summary>The program's texts in its language, and the signed-in user's rights.</summary>
        Private NotInheritable Class cls_barcode
            Public Shared Sub Localize()
                A.Load_Language(Sys.Lang)
            End Sub
            Public Shared Function CorrectedIf(ByVal right As String) As Boolean
                Return GB.AL(right)
            End Function
        End Class

        ''' <summary>Writes the serials' grid back to the table it was read from; False when nothing changed or the save failed.</summary>
        Private Function CorrectedIf(ByVal table As DataTable, ByVal nothingToSave As String, ByVal useBulkCopy As Boolean, ByVal destination As String) As Boolean
            Return table IsNot Nothing AndAlso table.GetChanges() IsNot Nothing AndAlso GoodsData.Save(table, destination)
        End Function

        Private ReadOnly Property my_comp_id As Long
            Get
                Return A.CompanyCode
            End Get
        End Property
    End Class

    Partial Public Class SelectChildSN
        ' The label printer's choice (SelectPrinter), a stuff's serials in stock (SelectSN_Child) and
        ' a serial's movements (IngredientList), under the names this dialog calls them by.
        Private ReadOnly Property SelectPrinterFr As SelectPrinter
            Get
                Return My.Forms.SelectPrinter
            End Get
        End Property
        Private ReadOnly Property StoreBalanceFr As SelectSN_Child
            Get
                Return My.Forms.SelectSN_Child
            End Get
        End Property
        Private ReadOnly Property SelectStoreFr As IngredientList
            Get
                Return My.Forms.IngredientList
            End Get
        End Property
        ''' <summary>Once ticked, the printer's choice is not shown again this session.</summary>
        Private Shared NotShowPrint As Boolean
        Private Shared PrinterName As String
        ''' <summary>A label is shown before it prints.</summary>
        Private Const GsFastPrint As Boolean = False

        ''' <summary>Lists the stuff's serials as the parents to choose from.</summary>
        Private Sub LoadComboSN()
            CBParentSN.DisplayMember = "SN"
            CBParentSN.ValueMember = "SN"
            CBParentSN.DataSource = A.ExecuteQuery("SELECT SN FROM TblStuffs WHERE StuffID = @StuffID ORDER BY SN", True, True, True, 30UI, False, True, {New SqlParameter("@StuffID", StuffID \ 10)})
        End Sub
    End Class

    Partial Public Class SelectItem
        ''' <summary>The stores an ingredient (StoreType other than 2) or a good (StoreType 2) may be kept in, as the picker lists them.</summary>
        Private NotInheritable Class Ingredients
            Public Const SelectIngQuery As String = "SELECT ID, Name AS Topic FROM Stores WHERE StoreType <> 2"
        End Class
    End Class

    Partial Public Class Barcodes
        Public Const GetOtherGoodsQuery As String = "SELECT ID, Name AS Topic FROM Stores WHERE StoreType = 2"
    End Class
End Namespace
