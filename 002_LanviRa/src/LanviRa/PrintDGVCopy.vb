' Turns a DataGridView into a right-to-left printable copy and sends it to a PrintDocument, either
' through a preview dialog or straight to the printer. PrintTheDataGridView builds a detached grid
' with the columns in reverse display order. In that copy, check marks become symbols, images
' become resized bitmaps, zeros become blanks and an optional row-number column is added. It then
' hands the copy to Print_DataGridView, which stores it in the shared Dgv, records the visible
' headers, picks paper and margins and may ask the user for printer and page setup. Starting a
' preview or print raises BeginPrint, which rebuilds the string formats, resets paging counters
' and totals the printable column widths from Dgv and RevColList. Most working state is Shared, so
' every instance of the class reads and overwrites the same grid, column lists and formats.
Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Collections
Imports System.Drawing.Text
Imports System.Runtime.InteropServices
Imports BarcodeImaging


Namespace LanviRa
Partial Public Class PrintDGVCopy
    ''' <summary>
    ''' Shared string formats, rebuilt at the start of every print job by PrintDoc_BeginPrint;
    ''' because they are Shared, all instances use the last set built.
    ''' </summary>
    Private Shared StrFormat, LeftStrFormat, RightStrFormat, CenterStrFormat, Strformat_Fixed As StringFormat
    Private Shared SelectedCell As DataGridViewCell
    Private Shared txtPrintText As TextBox
    Private Shared btnPrint As Button
    Private Shared chkWholeSale As CheckBox
    Private Shared cmbPrinterType As ComboBox
    ''' <summary>
    ''' Number and summed pixel width of the printable columns, totalled in PrintDoc_BeginPrint;
    ''' both are Short, so a width sum above 32767 raises an overflow that the handler's Catch logs.
    ''' </summary>
    Private Shared GrCount As Short
    Private Shared GrWidth As Short
    Private Shared PageNo As Short
    Private Shared SetPrintFormat As Boolean
    ''' <summary>
    ''' Page number written by DrawFooter; each entry point and BeginPrint reset it to 1 so a
    ''' repeated print starts again from the first page.
    ''' </summary>
    Private Shared pOnePrintPre As Short
    Private Shared ImageHeight As Short
    Private Shared ImageWidth As Short
    ''' <summary>
    ''' Declared WithEvents so that both PrintPreviewDialog and PrintDoc.Print raise the BeginPrint
    ''' handler below.
    ''' </summary>
    Public WithEvents PrintDoc As New Drawing.Printing.PrintDocument

#Region "Drawing Text"
    Public PrintTitle As String
    Public PrintTextCenter As String
    Public PrintTextRight As String
    Public PrintTextLeft As String
    Public PrintTextLeft_Copy As String
    Public PrintTextCenter_ As String
    Public PrintTextRight_ As String
    Public PrintTextLeft_ As String
    Public PrintFooter As String
    Public PrintFooterRight As String
    Public PrintFooterLeft As String
    Public PrintFooterCenter As String
    ''' <summary>
    ''' Grid being printed, set by Print_DataGridView and read by PrintDoc_BeginPrint and
    ''' DrawFooter, so it must be assigned before a print job starts.
    ''' </summary>
    Private Shared Dgv As DataGridView
    Public LogoShow As Boolean = True
    Public LogoLocation As PrintLocation
    Public NewFontTitle As Font
    Public NewFontText As Font
    Public NewFontHeader As Font
    Public NewFontRows As Font
    Public NewFontFooter As Font
    Public NewFontNumber As Font
    Public NewFontNumber_Copy As Font
    Private LogoImage As Image
    ''' <summary>
    ''' Substring matched against the printer's paper names; the first paper whose name contains it
    ''' is selected.
    ''' </summary>
    Public _PrinterPageSize As String
    ''' <summary>
    ''' Supplies the Landscape setting for the page setup; it is created on first use and replaced
    ''' with the accepted settings after a confirmed page setup.
    ''' </summary>
    Public _PrintPageSetting As PageSettings
    Dim HasLogo As Boolean
    Dim LogoSearch As Boolean

    Public MainColumn As String = ""
    Dim Flag As String = ""
    Dim MainColumnRowIndex As Integer = 0
    Public Advance_Deactive As Boolean
    Public _DrawFooter As Boolean = True
    Public Images As New List(Of Image)
    Public Official As Boolean
    Public NonOfficial As Boolean

    ''' <summary>
    ''' New Padding(-1) sets All to -1, which Print_DataGridView treats as "use the default 50, 50,
    ''' 20, 50 margins" when a named paper size is matched.
    ''' </summary>
    Public _Margin As Padding = New Padding(-1)
    Public Sign_ima As Image
    Public AllPage As Boolean = False

    Public Facture_Ima_Off As Image  'FactureLogoforpdf
    Public Facture_Ima As Image  'FactureLogoforpdf
    Public Logo As Image

#Region "Ex Print"
    Public Print_List As New List(Of Print_Text)
    Public Top_Print_List As New List(Of Print_Full_Text)
    Public Bottom_Print_List As New List(Of Print_Full_Text)
    Private Shared PrintList As List(Of PrintTex)

    Public Structure Print_Text
        Dim Text As String
        Dim Direction As RTLDirection
        Dim Alignment As Alignment
        Dim Rect As Boolean
        Dim Fill_Rect As Boolean
        Dim Font As Font
        Dim Col As Brush
        Dim RectAngle As Rectangle
        Dim Line_Top As Boolean
        Dim Line_H As Boolean
        Dim Line_V As Boolean
        Dim Rect_Top As Boolean
        Dim Rect_Width As Boolean
        Dim AllPage As Boolean
        Dim Font_Size_Min As Integer
    End Structure
    Public Structure Print_Full_Text
        Dim Line_Top As Boolean
        Dim Line_H As Boolean
        Dim Line_V As Boolean
        Dim Rect As Boolean
        Dim Rect_Top As Boolean
        Dim Rect_Width As Boolean
        Dim Fill_Rect As Boolean
        Dim Text_Left As Print_Text
        Dim Text_Right As Print_Text
        Dim Text_Center As Print_Text
    End Structure
    Public Structure Print_Rect
        Dim Line_Top As Boolean
        Dim Line_H As Boolean
        Dim Line_V As Boolean
        Dim Rect As Boolean
        Dim Rect_Top As Boolean
        Dim Rect_Width As Boolean
        Dim Fill_Rect As Boolean
        Dim Text_Left As Print_Text
        Dim Text_Right As Print_Text
        Dim Text_Center As Print_Text
    End Structure
    Public Structure PrintTex
        Dim Text As String
        Dim Font As Font
        Dim Brushes As Brush
        Dim rect As RectangleF
        Dim TextFormat As StringFormat
    End Structure
    Public Enum RTLDirection
        RTL = 0
        LTR = 1

    End Enum
    Public Enum Alignment
        Left = 0
        Right = 1
        Center = 2
    End Enum
    ''' <summary>
    ''' Two-digit codes: the tens digit is 1, 2 or 3 for the Center, Right or Left first part of the
    ''' name, and the units digit is 1, 2 or 3 for the Center, Right or Left second part; for
    ''' example Right_Left = 23.
    ''' </summary>
    Public Enum PrintLocation
        Center_Center = 11
        Center_Right = 12
        Center_Left = 13
        Right_Center = 21
        Right_Right = 22
        Right_Left = 23
        Left_Center = 31
        Left_Right = 32
        Left_Left = 33
    End Enum
#End Region
#End Region

    Public FastPrint As Boolean
    Public ShowHand As Boolean
    Private HandImage As Image = My.Resources.Hand
    Public TitleRowCount As Integer = 0
    Public ColumnCount As Integer
    Public AutoHeight As Boolean
    Private RowPos As Integer = 0
    Private RowIndex As Integer = 0
    Private HasMorePages As Boolean = False
    ''' <summary>
    ''' Image lists cleared both by Print_DataGridView and again by BeginPrint, so each job starts
    ''' with them empty.
    ''' </summary>
    Private Shared MargineImage As New ArrayList
    Private Shared SignMargineImage As New ArrayList
    Private Shared FooterLeftMargineImage As New ArrayList
    ''' <summary>
    ''' Visible header texts in reverse order; BeginPrint totals width only for columns whose header
    ''' text appears here.
    ''' </summary>
    Private Shared RevColList As New List(Of String)
    Private Shared ColList As New List(Of String)
    Private Shared PrintAllRows As Boolean = True
    Private Shared PrintHeader As Boolean = True
    Private Shared PrintedPages As Short = 0


    ''' <summary>
    ''' Resolves the font family once and builds every font from it. GDI+ substitutes a default
    ''' family when a requested font is not installed, so comparing the requested name with
    ''' Font.Name shows whether the font exists. The fallbacks are tried in order: the given name,
    ''' then DejaVu Sans, then FreeSans.
    ''' </summary>
    Public Sub New(ByVal FontName As String, ByVal FontNumber As String, ByVal FontNumber_Copy As String)
        PrintTitle = ""
        PrintTextCenter = ""
        PrintTextRight = ""
        PrintTextLeft = ""
        PrintTextRight_ = ""
        PrintTextLeft_ = ""
        PrintFooterRight = ""
        PrintFooterLeft = ""
        PrintFooterCenter = ""
        PrintFooter = ""
        NewFontTitle = New Font(FontName, 12, FontStyle.Bold)
        Dim FontFound As Boolean = String.Compare(FontName, NewFontTitle.Name, StringComparison.InvariantCultureIgnoreCase) = 0
        If Not FontFound Then
            FontName = "DejaVu Sans"
            NewFontTitle = New Font(FontName, 12, FontStyle.Bold)
            FontFound = String.Compare(FontName, NewFontTitle.Name, StringComparison.InvariantCultureIgnoreCase) = 0
            If Not FontFound Then
                FontName = "FreeSans"
                NewFontTitle = New Font(FontName, 12, FontStyle.Bold)
                FontFound = String.Compare(FontName, NewFontTitle.Name, StringComparison.InvariantCultureIgnoreCase) = 0
            End If
        End If

        ' Sizes are fixed: text 12, header 11 bold, rows 11, footer 10; the two number fonts use
        ' their own families at size 8 and skip the fallback check.
        NewFontText = New Font(FontName, 12, FontStyle.Regular)
        NewFontHeader = New Font(FontName, 11, FontStyle.Bold)
        NewFontRows = New Font(FontName, 11, FontStyle.Regular)
        NewFontFooter = New Font(FontName, 10, FontStyle.Regular)
        NewFontNumber = New Font(FontNumber, 8, FontStyle.Regular)
        NewFontNumber_Copy = New Font(FontNumber_Copy, 8, FontStyle.Regular)

        Images = New List(Of Image)
        Print_List = New List(Of Print_Text)
        Top_Print_List = New List(Of Print_Full_Text)
        Bottom_Print_List = New List(Of Print_Full_Text)
    End Sub


    ''' <summary>
    ''' Configures paper, margins and printer for the given grid, then starts a preview or a direct
    ''' print. The grid becomes the shared Dgv that the print event handlers read, so calling this
    ''' again replaces the grid for every instance.
    ''' </summary>
    Public Sub Print_DataGridView(ByVal dgv1 As DataGridView)
        Try
            If _PrintPageSetting Is Nothing Then _PrintPageSetting = New PageSettings()
            Dgv = dgv1
            ' The grid is forced into right-to-left layout whatever its previous setting.
            Dgv.RightToLeft = RightToLeft.Yes
            ColList.Clear()
            For Each Col As DataGridViewColumn In Dgv.Columns
                If Col.Visible = False Then Continue For
                ColList.Add(Col.HeaderText)
            Next
            Dgv.ColumnHeadersDefaultCellStyle = dgv1.ColumnHeadersDefaultCellStyle
            PrintAllRows = True : PrintHeader = True
            ' Appends ColList backwards; for visible headers A, B, C it adds C, B, A.
            For i As Integer = 0 To ColList.Count - 1
                RevColList.Add(ColList(ColList.Count - 1 - i))
            Next
            ' Paging state is reset here and again in BeginPrint, so the counters are fresh even
            ' when a preview re-renders the document.
            pOnePrintPre = 1
            SetPrintFormat = True
            PageNo = 0
            RowPos = 0
            HasMorePages = False
            Dim pageSetup As PageSetupDialog
            Dim dlgPrint As PrintDialog
            If LogoImage IsNot Nothing Then
                HasLogo = True
                LogoSearch = False
            Else
                HasLogo = False
                LogoSearch = False
            End If
            MargineImage.Clear()
            SignMargineImage.Clear()
            FooterLeftMargineImage.Clear()
            ImageHeight = 0 : ImageWidth = 0

            pageSetup = New PageSetupDialog()
            pageSetup.PageSettings = PrintDoc.DefaultPageSettings
            pageSetup.PrinterSettings = PrintDoc.PrinterSettings
            dlgPrint = New PrintDialog()
            dlgPrint.PrinterSettings = PrintDoc.PrinterSettings
            ' PaperSize.Width is in hundredths of an inch, so below 500 means the printer's first
            ' listed paper is narrower than 5 inches, and that case gets zero margins.
            If PrintDoc.PrinterSettings.PaperSizes(0).Width < 500 Then
                pageSetup.PageSettings.Margins = New Margins(0, 0, 0, 0)
            Else
                pageSetup.PageSettings.Margins = New Margins(50, 50, 50, 50)
            End If
            ' Only the first paper whose name contains _PrinterPageSize is used, and only then do
            ' _Margin or the 50, 50, 20, 50 defaults override the margins chosen above.
            If Not _PrinterPageSize Is Nothing Then
                For pn As Integer = 0 To PrintDoc.PrinterSettings.PaperSizes.Count - 1
                    If PrintDoc.PrinterSettings.PaperSizes(pn).PaperName.Contains(_PrinterPageSize) Then
                        pageSetup.PageSettings.PaperSize = PrintDoc.PrinterSettings.PaperSizes(pn)
                        If _Margin.All = -1 Then
                            pageSetup.PageSettings.Margins = New Margins(50, 50, 20, 50)
                        Else
                            pageSetup.PageSettings.Margins = New Margins(_Margin.Left, _Margin.Right, _Margin.Top, _Margin.Bottom)
                        End If


                        Exit For
                    End If
                Next
            End If

            pageSetup.PageSettings.Landscape = _PrintPageSetting.Landscape
            Dim r1 As DialogResult
            ' When Advance_Deactive is True no question is asked; r1 keeps its default value,
            ' which is not Yes, so the Else branch prints with the computed settings and shows no
            ' dialogs.
            If Advance_Deactive = False Then
                r1 = MsgBox("می توانید تنظیمات چاپگر خود را بدین وسیله تغییر دهید" & vbCrLf & "آیا مایل به تغییر تنظیمات هستید؟", MsgBoxStyle.Question + vbMsgBoxRight + vbMsgBoxRtlReading + MsgBoxStyle.YesNo, "چاپ")
            End If
            If r1 = DialogResult.Yes Then
                ' Cancelling the printer dialog leaves the method without printing.
                Dim r2 As DialogResult = dlgPrint.ShowDialog

                If r2 = DialogResult.OK Then
                    PrintDoc.PrinterSettings.PrinterName = dlgPrint.PrinterSettings.PrinterName
                Else : Exit Sub
                End If
                ' Cancelling the page setup dialog also prints nothing; only OK copies the
                ' margins, paper, orientation and printer into PrintDoc.
                r2 = pageSetup.ShowDialog()

                If r2 = DialogResult.OK Then
                    PrintDoc.DefaultPageSettings.Margins = pageSetup.PageSettings.Margins
                    PrintDoc.DefaultPageSettings.PaperSize = pageSetup.PageSettings.PaperSize
                    PrintDoc.DefaultPageSettings.Landscape = pageSetup.PageSettings.Landscape
                    PrintDoc.PrinterSettings.PrinterName = pageSetup.PrinterSettings.PrinterName
                    ' FastPrint picks between a direct print and a modal preview; either way
                    ' BeginPrint runs before any page is drawn.
                    If FastPrint = False Then
                        Dim previewDialog As New PrintPreviewDialog With {.Document = PrintDoc}
                        previewDialog.ShowDialog()
                    Else : PrintDoc.Print()
                    End If
                    ' Kept so the next call starts with the orientation the user just accepted.
                    _PrintPageSetting = pageSetup.PageSettings
                Else
                    'Do nothing
                End If
            Else
                ' Without dialogs the margins, paper and orientation computed above are applied as
                ' they are.
                PrintDoc.DefaultPageSettings.Margins = pageSetup.PageSettings.Margins
                PrintDoc.DefaultPageSettings.PaperSize = pageSetup.PageSettings.PaperSize
                PrintDoc.DefaultPageSettings.Landscape = pageSetup.PageSettings.Landscape
                PrintDoc.PrinterSettings.PrinterName = pageSetup.PrinterSettings.PrinterName
                If FastPrint = False Then
                    Dim previewDialog As New PrintPreviewDialog With {.Document = PrintDoc}
                    previewDialog.ShowDialog()
                Else : PrintDoc.Print()
                End If
            End If



        Catch ex As Exception
            ' Failures are logged through BarcodeGenerator.LogException and not rethrown, so
            ' callers cannot tell that printing failed.
            BarcodeGenerator.LogException(ex, True)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Runs at the start of each print job, including every preview render. It rebuilds the shared
    ''' formats, clears the image lists and resets paging, then styles and totals the printable
    ''' columns of Dgv.
    ''' </summary>
    Private Sub PrintDoc_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDoc.BeginPrint
        Try
            Dim TitleStyle As New DataGridViewCellStyle
            TitleStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            TitleStyle.ForeColor = Color.IndianRed
            TitleStyle.BackColor = Color.Ivory
            ' Each assignment to FormatFlags replaces the whole flag set rather than adding to it,
            ' so the last assignment in each block decides the flags.
            StrFormat = New StringFormat(StringFormatFlags.MeasureTrailingSpaces)
            StrFormat = New StringFormat()
            StrFormat.FormatFlags = StringFormatFlags.NoWrap
            StrFormat.Alignment = StringAlignment.Center
            StrFormat.LineAlignment = StringAlignment.Center
            StrFormat.Trimming = StringTrimming.EllipsisCharacter
            StrFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft

            LeftStrFormat = New StringFormat(StringFormatFlags.LineLimit)
            LeftStrFormat.Alignment = StringAlignment.Near
            LeftStrFormat.LineAlignment = StringAlignment.Near
            LeftStrFormat.Trimming = StringTrimming.EllipsisCharacter
            LeftStrFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft

            RightStrFormat = New StringFormat(StringFormatFlags.LineLimit)
            RightStrFormat.Alignment = StringAlignment.Far
            RightStrFormat.LineAlignment = StringAlignment.Near
            RightStrFormat.Trimming = StringTrimming.EllipsisCharacter
            RightStrFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft

            CenterStrFormat = New StringFormat(StringFormatFlags.LineLimit)
            CenterStrFormat.Alignment = StringAlignment.Far
            CenterStrFormat.LineAlignment = StringAlignment.Near
            CenterStrFormat.Trimming = StringTrimming.EllipsisCharacter
            CenterStrFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft

            Strformat_Fixed = New StringFormat(StringFormatFlags.LineLimit)
            Strformat_Fixed.Alignment = StringAlignment.Near
            Strformat_Fixed.LineAlignment = StringAlignment.Near
            Strformat_Fixed.Trimming = StringTrimming.EllipsisCharacter
            Strformat_Fixed.FormatFlags = StringFormatFlags.DirectionRightToLeft

            MargineImage.Clear()
            SignMargineImage.Clear()
            FooterLeftMargineImage.Clear()
            Images.Clear()
            ImageHeight = 0 : ImageWidth = 0
            txtPrintText = New TextBox
            btnPrint = New Button
            chkWholeSale = New CheckBox()
            cmbPrinterType = New ComboBox()

            GrWidth = 0
            GrCount = 0

            ' Only visible columns whose header is in RevColList count; for widths 100, 80 and 50
            ' this gives GrWidth 230 and GrCount 3, and each such header gets the centered title
            ' style.
            For Each Col As DataGridViewColumn In Dgv.Columns
                If Col.Visible = False Then
                    Continue For
                End If
                If Not RevColList.Contains(Col.HeaderText) Then Continue For
                Col.HeaderCell.Style = TitleStyle
                GrWidth = GrWidth + Col.Width
                GrCount = GrCount + 1
            Next
            pOnePrintPre = 1
            SetPrintFormat = True
            PageNo = 0
            RowPos = 0
            HasMorePages = False

            If Not LogoImage Is Nothing Then
                HasLogo = True
                LogoSearch = False
            Else
                HasLogo = False
                LogoSearch = False
            End If
        Catch ex As Exception
            BarcodeGenerator.LogException(ex, True)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Maps a direction and an alignment to a StringFormat. In right-to-left text Near is the right
    ''' edge, so the mapping flips: Right with RTL gives Near, Right with LTR gives Far, Left with
    ''' RTL gives Far, Left with LTR gives Near. Center is centered on both axes either way.
    ''' </summary>
    Private Function GetDataGridFormater(ByVal RTL_Direction As RTLDirection, ByVal Alignment As Alignment) As StringFormat
        Dim Formater As New StringFormat(StringFormatFlags.MeasureTrailingSpaces)
        Formater = New StringFormat(StringFormatFlags.LineLimit)
        Formater.Trimming = StringTrimming.EllipsisCharacter
        If Alignment = Alignment.Center Then
            Formater.FormatFlags = StringFormatFlags.NoWrap
            Formater.Alignment = StringAlignment.Center
            Formater.LineAlignment = StringAlignment.Center
            If RTL_Direction = RTLDirection.RTL Then
                Formater.Alignment = StringAlignment.Center
                Formater.FormatFlags = StringFormatFlags.DirectionRightToLeft
            End If
        ElseIf Alignment = Alignment.Right Then
            Formater.LineAlignment = StringAlignment.Near
            If RTL_Direction = RTLDirection.RTL Then
                Formater.Alignment = StringAlignment.Near
                Formater.FormatFlags = StringFormatFlags.DirectionRightToLeft
            Else
                Formater.Alignment = StringAlignment.Far
            End If
        ElseIf Alignment = Alignment.Left Then
            If RTL_Direction = RTLDirection.RTL Then
                Formater.Alignment = StringAlignment.Far
                Formater.FormatFlags = StringFormatFlags.DirectionRightToLeft
            Else
                Formater.Alignment = StringAlignment.Near
            End If
        End If
        Return Formater
    End Function
    ''' <summary>
    ''' Draws the page label centered and a fixed caption at the left margin, both 10 units below
    ''' the bottom of the margin bounds. It reads the shared Dgv, so Dgv must be set first.
    ''' </summary>
    Private Sub DrawFooter(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal pageNo As Integer)
        Dim iRowsToDraw As Integer
        If PrintAllRows = True AndAlso Dgv.Rows.Count > 0 Then
            If Dgv.Rows(Dgv.Rows.Count - 1).IsNewRow Then
                iRowsToDraw = Dgv.Rows.Count - 2
            Else : iRowsToDraw = Dgv.Rows.Count - 1
            End If
        Else : iRowsToDraw = Dgv.SelectedRows.Count
        End If
        Dim strPageNo As String
        If HasLogo = True Or LogoSearch = True Then
            strPageNo = "صفحه " & pOnePrintPre.ToString
        Else : strPageNo = "صفحه " & pOnePrintPre.ToString
        End If
        ' X centers the measured label inside the margins; with Left 50, Width 700 and a label 60
        ' wide, X = 50 + (700 - 60) / 2 = 370.
        Dim MidPage As New PointF(e.MarginBounds.Left + (e.MarginBounds.Width - e.Graphics.MeasureString(strPageNo, NewFontFooter, e.MarginBounds.Width).Width) / 2,
                                   e.MarginBounds.Top + e.MarginBounds.Height + 10)
        e.Graphics.DrawString(strPageNo, NewFontFooter, Brushes.Black, MidPage.X, MidPage.Y)

        Dim TotalPage As New PointF(e.MarginBounds.Left, e.MarginBounds.Top + e.MarginBounds.Height + 10)
        e.Graphics.DrawString("صفحات چاپ شده :", NewFontFooter, Brushes.Black, TotalPage.X, TotalPage.Y)
    End Sub
    ''' <summary>
    ''' Builds a detached print copy of Datagrid whose cells hold display text rather than bound
    ''' values, then passes it to Print_DataGridView. A non-null Ima becomes the logo; otherwise
    ''' HasLogo is cleared, but any earlier LogoImage stays in place.
    ''' </summary>
    Public Sub PrintTheDataGridView(ByVal Datagrid As DataGridView, Optional ByVal Ima As Image = Nothing)
        Try

            pOnePrintPre = 1
            SetPrintFormat = True
            PageNo = 0
            RowPos = 0
            HasMorePages = False


            If Ima IsNot Nothing Then
                LogoImage = Ima
                HasLogo = True
                LogoSearch = False
            Else
                HasLogo = False
                LogoSearch = False
            End If


            Dim dt_prt As New DataGridView
            ' Handling DataError on the copy replaces the grid's default error dialog with a plain
            ' message box.
            AddHandler dt_prt.DataError, AddressOf Dgv_DataError
            Dim T_C As List(Of DataGridViewColumn)

            Dim T As String()
            T = (From x As DataGridViewColumn In Datagrid.Columns Order By x.DisplayIndex
                 Select x.Name).ToArray

            ' Columns are sorted by DisplayIndex so the copy follows the on-screen order and not
            ' the collection order.
            T_C = (From Column As DataGridViewColumn In Datagrid.Columns Order By Column.DisplayIndex Select Column).ToList

            Dim T_Col As New DataGridViewColumn
            ' When row headers are shown, a 50-wide "#" column with a fixed sentinel name is put
            ' first; that name later triggers row numbering.
            If Datagrid.RowHeadersVisible = True Then
                T_Col.Name = "Col__-_123_-_321_-__123_-_321_123_-_321_"
                T_Col.HeaderText = "#"
                T_Col.DefaultCellStyle = T_C(T_C.Count - 1).DefaultCellStyle
                T_Col.Visible = True
                T_Col.Width = 50
                T_Col.DefaultCellStyle = T_C(0).DefaultCellStyle
                T_C.Insert(0, T_Col)
            End If

            ' The copy's column y comes from T_C(Count - 1 - y), so the order is reversed; T_C of
            ' #, A, B becomes B, A, # in the copy.
            For y As Integer = 0 To T_C.Count - 1
                If TypeOf T_C(T_C.Count - 1 - y) Is DataGridViewImageColumn Then
                    Dim Btn As New DataGridViewImageColumn
                    dt_prt.Columns.Add(Btn)
                    dt_prt.Columns(y).Name = T_C(T_C.Count - 1 - y).Name
                    dt_prt.Columns(y).HeaderText = T_C(T_C.Count - 1 - y).HeaderText
                    Btn.ImageLayout = DataGridViewImageCellLayout.Zoom
                    dt_prt.Columns(y).Visible = T_C(T_C.Count - 1 - y).Visible
                ElseIf TypeOf T_C(T_C.Count - 1 - y) Is DataGridViewButtonColumn Then
                    dt_prt.Columns.Add(T_C(T_C.Count - 1 - y).Name, T_C(T_C.Count - 1 - y).HeaderText)
                    dt_prt.Columns(dt_prt.Columns.Count - 1).DefaultCellStyle = T_C(T_C.Count - 1 - y).DefaultCellStyle
                    dt_prt.Columns(y).Visible = False
                ElseIf TypeOf T_C(T_C.Count - 1 - y) Is DataGridViewCheckBoxColumn Then

                    ' Check box columns become text columns so the check symbols written below can
                    ' be shown as text.
                    Dim Col = dt_prt.Columns.Add(T_C(T_C.Count - 1 - y).Name, T_C(T_C.Count - 1 - y).HeaderText)
                    dt_prt.Columns(y).HeaderText = T_C(T_C.Count - 1 - y).HeaderText
                    dt_prt.Columns(y).Visible = T_C(T_C.Count - 1 - y).Visible


                Else
                    Dim Col = dt_prt.Columns.Add(T_C(T_C.Count - 1 - y).Name, T_C(T_C.Count - 1 - y).HeaderText)
                    dt_prt.Columns(dt_prt.Columns.Count - 1).DefaultCellStyle = T_C(T_C.Count - 1 - y).DefaultCellStyle
                    dt_prt.Columns(y).Visible = T_C(T_C.Count - 1 - y).Visible
                End If
                ' Source columns narrower than 6 pixels are hidden in the copy whatever their
                ' Visible setting.
                If T_C(T_C.Count - 1 - y).Width < 6 Then
                    dt_prt.Columns(y).Visible = False
                End If
                dt_prt.Columns(y).DefaultCellStyle = T_C(T_C.Count - 1 - y).DefaultCellStyle
                dt_prt.Columns(y).Width = T_C(T_C.Count - 1 - y).Width
            Next
            dt_prt.ColumnHeadersDefaultCellStyle = Datagrid.ColumnHeadersDefaultCellStyle
            dt_prt.RowTemplate.Height = Datagrid.RowTemplate.Height
            dt_prt.DefaultCellStyle = Datagrid.DefaultCellStyle
            ' When the source's last row is the new-row placeholder and other rows exist, one
            ' fewer row is added; nothing is added for an empty source.
            If Datagrid.RowCount > 0 Then
                If Datagrid.Rows(Datagrid.RowCount - 1).IsNewRow = True AndAlso Datagrid.RowCount > 1 Then
                    dt_prt.Rows.Add(Datagrid.RowCount - 1)
                Else
                    dt_prt.Rows.Add(Datagrid.RowCount)
                End If
            End If
            ' Values are copied by column name and row index, and hidden source columns are
            ' skipped, so their cells stay empty in the copy.
            For X As Integer = 0 To T_C.Count - 1
                If Not T_C(X).Visible Then Continue For
                For x1 As Integer = 0 To Datagrid.RowCount - 1
                    If TypeOf T_C(X) Is DataGridViewCheckBoxColumn Then
                        ' DBNull becomes an empty string; formatted "True" (or a second fixed
                        ' string) becomes ✓, "False" (or another fixed string) becomes ☐, and any
                        ' other text leaves the cell untouched.
                        If Not Datagrid.Rows(x1).Cells(T_C(X).Name).Value Is System.DBNull.Value Then
                            If Datagrid.Rows(x1).Cells(T_C(X).Name).FormattedValue.ToString = "True" Or Datagrid.Rows(x1).Cells(T_C(X).Name).FormattedValue.ToString = "درست" Then
                                dt_prt.Rows(x1).Cells(T_C(X).Name).Value = "✓"
                            ElseIf Datagrid.Rows(x1).Cells(T_C(X).Name).FormattedValue.ToString = "False" Or Datagrid.Rows(x1).Cells(T_C(X).Name).FormattedValue.ToString = "خطا" Then
                                dt_prt.Rows(x1).Cells(T_C(X).Name).Value = "☐"
                            End If
                        Else
                            dt_prt.Rows(x1).Cells(T_C(X).Name).Value = ""
                        End If

                    Else
                        If TypeOf T_C(X) Is DataGridViewImageColumn Then
                            Dim cellBitmap As Bitmap
                            ' Images are redrawn at the column width minus 10 by the template row
                            ' height; a 60-wide column with 22-pixel rows gives a 50 × 22 bitmap.
                            cellBitmap = New Bitmap(Datagrid(X, x1).FormattedValue, New Size(T_C(X).Width - 10, Datagrid.RowTemplate.Height))
                            dt_prt.Rows(x1).Cells(T_C(X).Name).Value = cellBitmap
                        ElseIf TypeOf T_C(X) Is DataGridViewButtonColumn Then
                            dt_prt.Rows(x1).Cells(T_C(X).Name).Value = Datagrid.Rows(x1).Cells(T_C(X).Name).FormattedValue
                        ElseIf TypeOf T_C(X) Is DataGridViewComboBoxColumn Then
                            dt_prt.Rows(x1).Cells(T_C(X).Name).Value = Datagrid.Rows(x1).Cells(T_C(X).Name).FormattedValue
                        Else
                            ' Row numbers are 1-based and skip the last TitleRowCount rows; with
                            ' 10 rows and TitleRowCount 2, rows 1 to 8 are numbered and the last
                            ' two stay blank.
                            If T_C(X).Name = "Col__-_123_-_321_-__123_-_321_123_-_321_" Then
                                If x1 < Datagrid.RowCount - TitleRowCount Then
                                    dt_prt.Rows(x1).Cells(T_C(X).Name).Value = x1 + 1
                                Else
                                End If
                            Else
                                ' A formatted "0" is stored as the number 0 rather than the text;
                                ' the check below then leaves that cell of the copy blank.
                                If Datagrid.Rows(x1).Cells(T_C(X).Name).FormattedValue = "0" Then
                                    dt_prt.Rows(x1).Cells(T_C(X).Name).Value = 0
                                Else
                                    dt_prt.Rows(x1).Cells(T_C(X).Name).Value = Datagrid.Rows(x1).Cells(T_C(X).Name).FormattedValue
                                End If

                            End If
                            ' Cells still Nothing, such as the unnumbered trailing rows, are
                            ' skipped by this test.
                            If Not dt_prt.Rows(x1).Cells(T_C(X).Name).Value Is Nothing Then
                                If dt_prt.Rows(x1).Cells(T_C(X).Name).Value.ToString = "0" Then
                                    dt_prt.Rows(x1).Cells(T_C(X).Name).Value = ""
                                End If
                            End If

                        End If
                    End If
                Next
            Next

            ' The copy, not the caller's grid, becomes the shared Dgv that the print handlers
            ' read.
            Print_DataGridView(dt_prt)

        Catch ex As Exception
            BarcodeGenerator.LogException(ex, True)
        End Try
    End Sub
    Private Sub Dgv_DataError(ByVal sender As DataGridView, ByVal e As DataGridViewDataErrorEventArgs)
        MsgBox(e.Exception.Message)
    End Sub
End Class
End Namespace
