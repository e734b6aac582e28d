' Types and module state that the modules of A name and no file of the project holds, written from
' their callers with only the members they use.
Namespace A
    ' GlobalModule keeps lists of these records; no code reads a field of them.
    Public Class RecordA
    End Class
    Public Class RecordB
    End Class
    Public Class RecordC
    End Class
    Public Class RecordD
    End Class
    Public Class RecordE
    End Class
    Public Class RecordF
    End Class
    Public Class RecordG
    End Class
    Public Class RecordH
    End Class
    Public Class RecordI
    End Class
    Public Class RecordJ
    End Class
    Public Class RecordK
    End Class
    Public Class RecordL
    End Class
    Public Class RecordM
    End Class

    Public Module AppConfig
        ''' <summary>The station's configuration that GlobalModule.CurrentConfig holds.</summary>
        Public Class ConfigData
        End Class
    End Module
    ''' <summary>
    ''' The program's start-up options that MainModule.LoadSettings reads from tblsystem (codes m6, p18,
    ''' p72 ... p321), and the mail account that extp.SendMail sends from (the program's settings).
    ''' </summary>
    Public Module SystemSettings
        Public DbExistence As Integer
        Public IsDbMode52, IsUnknownDbMode As Boolean
        Public OptionP90, OptionP102, OptionP110, OptionP124, OptionP131, OptionP143, OptionP1032, OptionM97 As Boolean
        Public OptionP192, OptionP204, OptionP205, OptionP212, OptionP214, OptionP222 As Boolean
        Public OptionM102, OptionM30, OptionM30Saved As Boolean
        Public TextP1, TextP144 As String
        Public CasingP122 As TextCasingMode
        Public ListP123 As String()
        Public ValueM17, ValueP153, ValueM151, ValueP183 As Integer
        Public PrintMode As PrinterMode
        Public PrintPageSize As PrinterPageSize
        Public Landscape, PageVariant, OrientationLandscape As Boolean
        Public P311Item0, P311Item0Alt, P311Item1, P311Item2, P311Item3 As String
        Public CurrentLanguage As Integer
        Public IsRightToLeft As Boolean
        Public ExtrasEnabled As Boolean
        Public ShowMSG As Boolean
        Public ValtetecMail1 As String = My.Settings.ValtetecMail1, ValtetecMailUser1 As String = My.Settings.ValtetecMailUser1, ValtetecMailPass1 As String = My.Settings.ValtetecMailPass1, ValtetecMailHost1 As String = My.Settings.ValtetecMailHost1
    End Module

    ' The values of tblsystem's p122, p224 and p291 codes.
    Public Enum TextCasingMode
        None
        Upper
        Lower
    End Enum

    Public Enum PrinterMode
        DefaultStyle
        NewStyle
        OldStyle
        OtherStyle
    End Enum

    Public Enum PrinterPageSize
        First
        Second
        Third
    End Enum

    Partial Module MainModule
        ' The Access database's place and login (tblsystem m6, p18, p72, p74, m10), the receipt printer
        ' and its margins (p287), and the mode level that m30 raises.
        Public DataPath As String = ""
        Public UserPassword As String = ""
        Public SystemDatabasePath As String = ""
        Public DatabaseUserId As String = ""
        Public DatabasePassword As String = ""
        Public OptionP79 As Boolean
        Public PrinterName As String
        Public PrinterMargins As Drawing.Printing.Margins
        Public ModeLevel As Integer
    End Module
    ' tblsystem's p292 holds the page orientation.
    Public Enum Orientation
        Portrait
        Landscape
    End Enum

    ''' <summary>A day as StaticFunctions.GetServerDate gives it: Persian, Hijri and Gregorian parts and names.</summary>
    Public Structure ServerDateInfo
        Public PersianYear, PersianMonth, PersianDay, PersianDate As String
        Public PersianDayName, PersianMonthName, PersianDayWord, PersianDayOrdinal As String
        Public PersianDaysInMonth, PersianDaysInYear, PersianDayOfYear As Integer
        Public HijriYear, HijriMonth, HijriDay, HijriMonthName As String
        Public HijriDaysInMonth, HijriDaysInYear As Integer
        Public GregorianDate As Date
        Public GregorianDayName, GregorianMonthName As String
        Public GregorianDay As Integer
        Public DayOfWeekIndex, Time, DateTimeKey As String
    End Structure

    Public Module Utilities
        ''' <summary>Whether the settings database file is there.</summary>
        Public Function CheckDatabaseFile(ByVal path As String) As Boolean
            Return IO.File.Exists(path)
        End Function

        ''' <summary>The Persian day before a Persian date given as yyyyMMdd (14020101 gives 14011229): the order module's own rule.</summary>
        Public Function GetPreviousDay(ByVal persianDate As Integer) As Integer
            Return CInt(SaleInvoices.PreviousPersianDay(persianDate))
        End Function
    End Module
    ' The price lists, meat points, groups and terminals that MainModule.LookupLoads.vb loads, and the panel options
    ' they switch.
    Public Structure cPriceCategory
        Public CvCvSerial, CvPlaceSerial, CvCvFired, CvPlaceFromSerial As Integer
        Public CvCvName As String
        Public CvCvIsDeleted As Boolean
    End Structure

    Public Structure cMeatPowerPoints
        Public CvCvSerial As Integer
        Public CvCvCode As String
        Public CvPwMeatPwVal As Decimal
        Public CvCvIsDeleted As Boolean
    End Structure

    Public Structure cGroup
        Public CvCvSerial, CvGrPriceCategorySerial As Integer
        Public CvCvName As String
        Public CvCvIsDeleted As Boolean
    End Structure

    Public Structure cTerminal
        Public CvCvSerial, CvTrmlAcSerial, CvTrmlPlaceSerial, CvTrmlSalesmanSerial As Integer
        Public CvCvName As String
    End Structure

    Public Structure cOptions
        Public EnableMeatPowerPoints, EnableCustomerPicture, EnableCustomerBarcode, EnableTableItems As Boolean
        Public EnableOptionsPanel, EnablePriceButtons As Boolean
    End Structure

    ''' <summary>Whether the database answered last time, and the shared folders ExceptionHandler names.</summary>
    Public Module ActivationClass
        Public IsConnected As Boolean

        Public Class SharedPaths
            Public DBLoc As String = ""
            Public NikuSharedPath As String = ""
            Public ReportsSharedPath As String = ""
        End Class

        Public ReadOnly Paths As New SharedPaths
    End Module

    ' MainModule.UserAndCodes.vb's line items, the rights items and their code match, and the cached codes table.
    Public Module Db
        Public Structure LineItem
            Public Quantity As Integer
            Public Level As Integer
        End Structure

        Public Class CachedTables
            Public CodesTable As DataTable
        End Class

        Public ReadOnly Cache As New CachedTables
    End Module

    Public Structure ItemRecord
        Public Id As Integer
        Public Code As String
    End Structure

    Public Class CodeMatcher
        Public Code As String

        Public Function IsMatch(ByVal item As ItemRecord) As Boolean
            Return item.Code = Code
        End Function
    End Class
    ' Module1's chosen group for the profit report, and whether the last connection opened.
    Public Structure GruppenWert
        Public ID_Gruppe As Integer
    End Structure

    Partial Friend Module Module1
        Public b_AlleGruppen As Boolean
        Public b_Connected As Boolean
    End Module
    ' The invoice ModuleMain.AnularFactura cancels: its header, seller and lines.
    Public Module ModuloVentas
        Public Class Vendedor
            Public VendedorID As Integer
            Public Resol As String
        End Class

        Public Class DetalleFactura
            Public ProductoID As Long
            Public Cantidad, ValorUnitario, PorcentajeIva, PorcentajeDescuento As Decimal
            Public CodigoBarras, Observacion As String
        End Class

        Public Class FacturaAnulacion
            Public FacturaGUID As Guid
            Public NumeroFactura, EmpresaID, UsuarioID As Long
            Public CodigoCliente As Decimal
            Public TipoFactura, VendedoresIDInvolucrados, CodeBarritra As String
            Public NumeroResolucion, TipoPrecio, PorcentajeDescuentoLocal, MotivoID As Integer
            Public AnulaInventario, SolicitudAnularInventario, AnulaCotizacion As Boolean
            Public Vendedor As New Vendedor
            Public Detalles As New List(Of DetalleFactura)
        End Class
    End Module
    ' cDatabase's message texts by name (read from the program's resources, whose name is hidden),
    ' the answer for a register with no closing, and its query option.
    Public Module clsGen
        Public Function i18n(ByVal key As String) As String
            Return My.Resources.ResourceManager.GetString(key, My.Resources.Culture)
        End Function
    End Module

    Partial Module cDatabase
        Public NoData As String
    End Module

    Public Module AppOptions
        Public UseAlternateQuery As Boolean
    End Module

    ' The goods categories whose pictures Utility.GetCategoryImage finds.
    Partial Public Module Common
        Public Class GoodsCategory
            Public CategoryId As Integer
            Public Image As Image
        End Class

        Public Categories As New List(Of GoodsCategory)
    End Module
    ' Which fields of a department page DepartmentTools.LoadPrintSettings marks to print, and which
    ' of them print on their own.
    Public Structure ThisPageEntities
        Public IsAge, IsFullName, IsFatherName, IsMobile, IsMelliCode, IsImmitation, IsAmount, IsNumber, IsPrintSeparately, IsProvince As Boolean
        Public IsAgePrintSeparately, IsFullNamePrintSeparately, IsFatherNamePrintSeparately, IsMobilePrintSeparately, IsMelliCodePrintSeparately As Boolean
        Public IsImmitationPrintSeparately, IsAmountPrintSeparately, IsNumberPrintSeparately, IsPrintSeparatelyPrintSeparately, IsProvincePrintSeparately As Boolean
    End Structure
    ' What the SMS senders (modAPI, SharedFunctions) read besides their SMS settings: the program's
    ' direction (Sys.RTL), the barcode an SMS names as {ID}, the product inventory text, and the
    ' company and branch numbers of a message id.
    Partial Module Globals
        Public ReadOnly Property IsRightToLeft As Boolean
            Get
                Return Global.RenreNo.Sys.RTL
            End Get
        End Property

        Public TemporaryBarcode As String
    End Module

    Partial Public Module PublicVariables
        Partial Public Class PublicSettings
            Public ReadOnly Property IsRightToLeft As Boolean
                Get
                    Return Global.RenreNo.Sys.RTL
                End Get
            End Property

            Public ProductInventory As String
        End Class

        Public ReadOnly Current As New PublicSettings
        Public CompanyCode As Long
        Public BranchCode As Long
    End Module
    ' The receipt a NikuAll.ReceiptData or SaleInfo carries, and the state of a sale; no code reads
    ' their fields.
    Public Module Receipts
        Public Class ReceiptHeader
        End Class

        Public Class ReceiptLine
        End Class
    End Module

    Partial Module NikuAll
        Public Class StateKind
        End Class
    End Module
    ' Globals' label and discount-card print records, its printer prices and its state; no code reads
    ' their fields.
    Public Class DisCardObjednavkaOut
    End Class
    Public Class DisCardSL
    End Class
    Public Class DisCardSP
    End Class
    Public Class DisCardSP85
    End Class
    Public Class DisCardSR
    End Class
    Public Class LabelAB110x70
    End Class
    Public Class LabelOP
    End Class
    Public Class LabelObchodniPripad
    End Class
    Public Class LabelOdhad
    End Class
    Public Class LabelOdhadBOZSW
    End Class
    Public Class LabelPP
    End Class
    Public Class LabelSL
    End Class
    Public Class LabelSL150
    End Class
    Public Class LabelSP
    End Class
    Public Class LabelSPR
    End Class
    Public Class LabelSR
    End Class
    Public Class LabelSb
    End Class
    Public Class LabelSu
    End Class
    Public Class PrinterPrices
    End Class
    Public Class StateData
    End Class
    ' The program's main window, which the screens open inside (MainForm.OpenForm) and whose tray
    ' icon the modules use.
    Public Module ProgramForms
        Public ReadOnly Property MainForm As Global.RenreNo.Main
            Get
                Return My.Forms.Main
            End Get
        End Property
    End Module
End Namespace

Namespace RenreNo
    ''' <summary>
    ''' One payment of a bill, as the selling and invoice screens and the modules fill it: the pay
    ''' type (1 cash...), the amount, the card terminal's reference (RRN), the account, and for a
    ''' cheque or credit its due date (Persian yyyyMMdd), description and kind.
    ''' </summary>
    Public Class Payment
        Public PayBillTypeID As Integer
        Public Amount As Long
        Public RRN As String
        Public AccountID As Integer
        Public DueDate As Integer
        Public Description As String
        Public PayTypeID As Short
        ' An occupant's payment (mdlUtama): when it was made and received.
        Public TransDate As Integer
        Public ReceivedDate As String
    End Class
End Namespace
