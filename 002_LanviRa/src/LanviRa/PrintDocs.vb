' Prints one or more grids of data as right-to-left pages, either directly from DataGridViews or
' from DataTables that PrintDocs first turns into grids. PrintDocs builds the grids and hands them
' to Print_DataGridView, which records them and their header texts, shows the printer and
' page-setup dialogs, then opens a preview or prints straight away. Each print run then raises
' BeginPrint, which resets the counters, builds the text formats and sums the printed column
' widths, and EndPrint, which stores the page count. DrawFooter uses that count on later runs.
' Most working state is in Shared fields, so every instance reads and overwrites the same grids,
' headers and counters. Print_DataGridView must therefore run before any printing, because
' BeginPrint reads the grids it stored.
Imports System.Drawing.Printing
Imports BarcodeImaging

Namespace LanviRa
Partial Public Class PrintDocs
    Public Exeed_Number_FontSize As Short = 0
    Public Logo As Image

    ''' <summary>
    ''' Holds everything one DrawString call needs (text, font, brush, layout rectangle and format),
    ''' so a piece of text can be stored and drawn later.
    ''' </summary>
    Public Structure PrintTex
        Public Text As String
        Public Font As Font
        Public Brushes As Brush
        Public rect As RectangleF
        Public TextFormat As StringFormat
    End Structure

    ''' <summary>
    ''' Declared WithEvents so that dcc_BeginPrint and dcc_EndPrint are attached through their
    ''' Handles clauses; the page handler is attached in the constructor instead.
    ''' </summary>
    Public WithEvents PrintDoc As New PrintDocument()

    Public PrintTitle As String = ""
    Public PrintTextRight As String = "", PrintTextRight_() As String, PrintTextCenter_() As String, PrintTextCenter As String = "", PrintTextLeft_() As String, PrintTextLetf As String = ""
    Public PrintFooter As String = ""
    Public PrintFooterRight As String = "", PrintFooterRight_() As String, PrintFooterLeft As String = "", PrintFooterCenter As String = ""

    ''' <summary>
    ''' Set by Print_DataGridView and read in dcc_BeginPrint; being Shared, a second instance's call
    ''' replaces the grids of the first.
    ''' </summary>
    Private Shared dgvx As DataGridView(), IsMultiPrint As Boolean
    Private Shared dgvParentCell As DataGridViewCell
    Private Shared cn As New ArrayList
    Private Shared rowLi As New ArrayList
    Private Shared ColWidth As New ArrayList
    Public NewFontTitle As Font = New Font(Drawing.FontFamily.GenericSansSerif, 12, FontStyle.Bold)
    Public NewFontText As Font = New Font(Drawing.FontFamily.GenericSansSerif, 11, FontStyle.Bold)
    Public NewFontHeader As Font = New Font(Drawing.FontFamily.GenericSansSerif, 11, FontStyle.Bold)
    Public NewFontRows As Font = New Font(Drawing.FontFamily.GenericSansSerif, 11, FontStyle.Regular)
    Public NewFontFooter As Font = New Font(Drawing.FontFamily.GenericSansSerif, 11, FontStyle.Regular)
    Public NewFontPageNumber As Font = New Font(Drawing.FontFamily.GenericSansSerif, 10, FontStyle.Regular)
    Public NewFontCompName As Font = New Font(Drawing.FontFamily.GenericSansSerif, 10, FontStyle.Regular)
    Public NewFontSigning As Font = New Font(Drawing.FontFamily.GenericSansSerif, 12, FontStyle.Regular)
    Private Shared stringFormatAlignment As StringFormat,
                   stringFormatAlignmentRL As StringFormat,
                    stringFormatAlignmentLeft As StringFormat,
                   stringFormatAlignmentRLTitle As StringFormat,
                   stringFormatAlignmentCenterRL As StringFormat,
                    stringFormatAlignmentLeftRL As StringFormat
    Private Shared txtPrinter As TextBox, BtnPrinter As Button, CkAllPrinter As CheckBox, CboPrinter As ComboBox

    Public _PrinterName As String
    Public Regulator As String = "", Verifier As String = ""
    Private Shared index_RowHeadText As Short
    ''' <summary>
    ''' Filled by Print_DataGridView with the last grid's visible headers in reverse order; each
    ''' call adds to it without clearing. dcc_BeginPrint only counts columns whose header appears
    ''' here.
    ''' </summary>
    Private Shared HeaderText As New List(Of String)
    Private Shared DgvHeaderText As New List(Of String)
    Private Shared cc4 As Short
    Private Shared RowWidthStatus As Boolean = True
    Private Shared cc5 As Boolean = True
    Private Shared ColX As Short = 0
    Private Shared PrintTex_ As List(Of PrintTex)
    ''' <summary>
    ''' Stays 0 until a print run ends, so the first run prints page numbers without a total.
    ''' </summary>
    Private Shared TotalPage As Integer = 0
    Private Shared curPage As Short
    Private Shared FastPrintValue As Boolean
    Private Shared RowSum As Short
    ''' <summary>
    ''' Sum of the widths of the first grid's printed columns, recomputed at the start of each run.
    ''' </summary>
    Private Shared _sum As Short
    Public FastPrint As Boolean
    Public ShowHand As Boolean
    Public TitleRowCount As Integer = 0
    Public ColumnCount As Integer
    Public DocinOnePage As Boolean
    Private r1 As Integer
    Dim strPnum As String = ""
    ''' <summary>
    ''' Footer geometry in page units below the bottom margin: FooterH is the height of the signing
    ''' box and SignHeight is the offset of the page-number line.
    ''' </summary>
    Private TextY As Integer = 0, FooterH As Integer = 25, SignHeight As Integer = 35

    ''' <summary>
    ''' Starts at page 1 and attaches the page handler by hand, because PrintPage has no Handles
    ''' clause.
    ''' </summary>
    Public Sub New()
        curPage = 1
        FastPrintValue = True
        RowSum = 0
        AddHandler PrintDoc.PrintPage, AddressOf dcc_PrintPage
    End Sub

    ''' <summary>
    ''' Print Datagridview in mulltiple table
    ''' </summary>
    ''' <param name="dgv1"></param>
    ''' <remarks></remarks>
    Public Sub Print_DataGridView(ByVal dgv1() As DataGridView)
        ' Every failure, including a Nothing array, is logged through
        ' BarcodeGenerator.LogException instead of being thrown to the caller.
        Try
            dgvx = dgv1

            For i As Integer = 0 To dgv1.Length - 1
                dgvx(i).RightToLeft = RightToLeft.Yes
                ' The list is cleared for each grid, so after the loop it holds only the visible
                ' headers of the last grid.
                DgvHeaderText.Clear()

                For Each Col As DataGridViewColumn In dgvx(i).Columns
                    If Not Col.Visible Then
                        Continue For
                    End If
                    DgvHeaderText.Add(Col.HeaderText)
                Next
                dgvx(i).ColumnHeadersDefaultCellStyle = dgv1(i).ColumnHeadersDefaultCellStyle
            Next

            IsMultiPrint = True
            RowWidthStatus = True
            cc5 = True
            ' Reversed to match the right-to-left order. For example, visible headers A, B, C are
            ' added as C, B, A.
            For Rind As Integer = 0 To DgvHeaderText.Count - 1
                HeaderText.Add(DgvHeaderText(DgvHeaderText.Count - 1 - Rind))
            Next

            rowLi.Clear()
            cn.Clear()
            ColWidth.Clear()
            cc4 = 0
            index_RowHeadText = 0
            Dim pageSettingsDialog As New PageSetupDialog()
            ' The 100-unit bottom margin leaves room for DrawFooter, which draws 10 to 35 units
            ' below the margin bounds.
            PrintDoc.DefaultPageSettings.Margins = New Drawing.Printing.Margins(50, 50, 50, 100)

            pageSettingsDialog.PageSettings = PrintDoc.DefaultPageSettings
            pageSettingsDialog.PrinterSettings = PrintDoc.PrinterSettings
            Dim printerDialog As New PrintDialog()
            printerDialog.PrinterSettings = PrintDoc.PrinterSettings
            ' Cancelling the printer dialog ends the call before page setup, so nothing is
            ' printed.
            Dim btn As DialogResult = printerDialog.ShowDialog()
            If btn = DialogResult.OK Then
                PrintDoc.PrinterSettings.PrinterName = printerDialog.PrinterSettings.PrinterName
            Else
                Return
            End If
            pageSettingsDialog.ShowNetwork = True
            btn = pageSettingsDialog.ShowDialog()
            If btn = DialogResult.OK Then
                PrintDoc.DefaultPageSettings.Margins = pageSettingsDialog.PageSettings.Margins
                PrintDoc.DefaultPageSettings.PaperSize = pageSettingsDialog.PageSettings.PaperSize
                PrintDoc.DefaultPageSettings.Landscape = pageSettingsDialog.PageSettings.Landscape
                PrintDoc.PrinterSettings.PrinterName = pageSettingsDialog.PrinterSettings.PrinterName
                ' With FastPrint False the preview dialog drives the print run; otherwise the
                ' document is sent to the chosen printer at once.
                If False = FastPrint Then
                    Dim preview As New PrintPreviewDialog()
                    preview.Document = PrintDoc
                    preview.ShowDialog()
                Else
                    PrintDoc.Print()
                End If
            Else
                Return
            End If


        Catch ex As Exception
            BarcodeGenerator.LogException(ex, True)
        Finally

        End Try
    End Sub

    Private Sub dcc_BeginPrint(ByVal sender As Object, ByVal e As Drawing.Printing.PrintEventArgs) Handles PrintDoc.BeginPrint
        ' Runs at the start of every print run, including each run started from the preview, so
        ' the row index and page number restart from zero and one.
        r1 = 0
        curPage = 1
        Try
            Dim cellStyle As New DataGridViewCellStyle()
            cellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            cellStyle.ForeColor = System.Drawing.Color.IndianRed
            cellStyle.BackColor = System.Drawing.Color.Ivory

            ' The title format ends up centered, top-aligned, ellipsis-trimmed and right-to-left,
            ' because the last FormatFlags assignment replaces the earlier flags.
            stringFormatAlignmentRLTitle = New StringFormat(StringFormatFlags.MeasureTrailingSpaces)
            stringFormatAlignmentRLTitle = New System.Drawing.StringFormat()
            stringFormatAlignmentRLTitle.FormatFlags = StringFormatFlags.NoWrap

            stringFormatAlignmentRLTitle.Alignment = StringAlignment.Center
            stringFormatAlignmentRLTitle.LineAlignment = StringAlignment.Near

            stringFormatAlignmentRLTitle.Trimming = StringTrimming.EllipsisCharacter
            stringFormatAlignmentRLTitle.FormatFlags = StringFormatFlags.DirectionRightToLeft

            stringFormatAlignmentCenterRL = New StringFormat(StringFormatFlags.MeasureTrailingSpaces)
            stringFormatAlignmentCenterRL = New System.Drawing.StringFormat()
            stringFormatAlignmentCenterRL.FormatFlags = StringFormatFlags.NoWrap

            stringFormatAlignmentCenterRL.Alignment = StringAlignment.Center
            stringFormatAlignmentCenterRL.LineAlignment = StringAlignment.Near

            stringFormatAlignmentCenterRL.Trimming = StringTrimming.EllipsisCharacter
            stringFormatAlignmentCenterRL.FormatFlags = StringFormatFlags.DirectionRightToLeft

            stringFormatAlignment = New StringFormat(StringFormatFlags.LineLimit)
            stringFormatAlignment.Alignment = StringAlignment.Far
            stringFormatAlignment.LineAlignment = StringAlignment.Near
            stringFormatAlignment.Trimming = StringTrimming.EllipsisCharacter

            stringFormatAlignmentLeft = New StringFormat(StringFormatFlags.LineLimit)
            stringFormatAlignmentLeft.Alignment = StringAlignment.Near
            stringFormatAlignmentLeft.LineAlignment = StringAlignment.Near
            stringFormatAlignmentLeft.Trimming = StringTrimming.EllipsisCharacter


            ' With DirectionRightToLeft, Far and Near are measured from the reading direction, so
            ' this format puts text at the left edge and the LeftRL format below puts it at the
            ' right edge.
            stringFormatAlignmentRL = New StringFormat(StringFormatFlags.LineLimit)
            stringFormatAlignmentRL.Alignment = StringAlignment.Far
            stringFormatAlignmentRL.LineAlignment = StringAlignment.Near
            stringFormatAlignmentRL.Trimming = StringTrimming.EllipsisCharacter
            stringFormatAlignmentRL.FormatFlags = StringFormatFlags.DirectionRightToLeft

            stringFormatAlignmentLeftRL = New StringFormat(StringFormatFlags.LineLimit)
            stringFormatAlignmentLeftRL.Alignment = StringAlignment.Near
            stringFormatAlignmentLeftRL.LineAlignment = StringAlignment.Near
            stringFormatAlignmentLeftRL.Trimming = StringTrimming.EllipsisCharacter
            stringFormatAlignmentLeftRL.FormatFlags = StringFormatFlags.DirectionRightToLeft

            rowLi.Clear()
            cn.Clear()
            ColWidth.Clear()
            cc4 = 0
            index_RowHeadText = 0
            txtPrinter = New TextBox
            BtnPrinter = New Button
            CkAllPrinter = New CheckBox
            CboPrinter = New ComboBox
            _sum = 0
            ' Only the first grid's columns are measured and restyled, and only those that are
            ' visible and whose header was collected by Print_DataGridView.
            If dgvx.Length > 0 Then
                For Each Col As DataGridViewColumn In dgvx(0).Columns

                    If Not Col.Visible Then
                        Continue For
                    End If
                    If Not HeaderText.Contains(Col.HeaderText) Then
                        Continue For
                    End If
                    Col.HeaderCell.Style = cellStyle

                    _sum += Col.Width


                Next
            End If
        Catch ex As Exception
            BarcodeGenerator.LogException(ex, True)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' With DocinOnePage set, draws a box 10 units below the margin bounds holding the two signing
    ''' texts. Otherwise it draws printManager 10 units below the bounds (SignHeight 35 minus
    ''' FooterH 25). Both cases then add a page number.
    ''' </summary>
    Private Sub DrawFooter(ByVal e As Drawing.Printing.PrintPageEventArgs, ByVal PCount As Integer)
        If DocinOnePage = True Then
            e.Graphics.DrawRectangle(Pens.Black, New Rectangle(e.MarginBounds.Left, e.MarginBounds.Top + e.MarginBounds.Height + 10, e.MarginBounds.Width, FooterH)) 'footer_dash
            ' The width is measured plus 5 so the text fits its rectangle; the regulator text is
            ' right-aligned to the right margin and the verifier text ends at the horizontal
            ' middle.
            Dim PWidth_FooterLeft As Integer = e.Graphics.MeasureString(RegulatorTxt + Regulator, NewFontSigning, e.MarginBounds.Width).Width + 5
            e.Graphics.DrawString(RegulatorTxt + Regulator, NewFontSigning, Brushes.Black, New RectangleF(e.MarginBounds.Left + e.MarginBounds.Width - PWidth_FooterLeft, e.MarginBounds.Top + 10 + e.MarginBounds.Height, PWidth_FooterLeft, FooterH), stringFormatAlignmentRLTitle)

            PWidth_FooterLeft = e.Graphics.MeasureString(VerifierTxt + Verifier, NewFontSigning, e.MarginBounds.Width).Width + 5
            e.Graphics.DrawString(VerifierTxt + Verifier, NewFontSigning, Brushes.Black, New RectangleF(e.MarginBounds.Left + e.MarginBounds.Width / 2 - PWidth_FooterLeft, e.MarginBounds.Top + 10 + e.MarginBounds.Height, PWidth_FooterLeft, FooterH), stringFormatAlignmentRLTitle)

        Else
            e.Graphics.DrawString(printManager, NewFontCompName, Brushes.Black, e.MarginBounds.Left, e.MarginBounds.Top + e.MarginBounds.Height + SignHeight - FooterH)
        End If

        ' The total is added only once TotalPage is set, which happens when an earlier run ends,
        ' for example after a preview.
        Dim pnum As String = printNumberTxt + curPage.ToString() + If(TotalPage > 0, printPageNumberFromNTxt & TotalPage, "")
        ' Centered by offsetting half the spare width. With Left 50, Width 700 and a text 100
        ' wide, x = 50 + (700 - 100) / 2 = 350.
        e.Graphics.DrawString(pnum, NewFontPageNumber, Brushes.Black, e.MarginBounds.Left + ((e.MarginBounds.Width - e.Graphics.MeasureString(pnum, NewFontPageNumber, e.MarginBounds.Width).Width) / 2), e.MarginBounds.Top + e.MarginBounds.Height + SignHeight)

    End Sub

    ''' <summary>
    ''' Print one or more data tables to the printer
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PrintDocs(ByVal DatagridArray() As DataTable, ByVal _HeaderTxt As String(), ByVal _Width As Integer(),
                                  ByVal _HeaderCellStyle As DataGridViewCellStyle,
                                  ByVal _DefaultCellStyle As DataGridViewCellStyle)
        Try
            FastPrintValue = True
            RowSum = 0
            ' j receives the new column index but is not read afterwards.
            Dim dg As DataGridView, j As Integer, indx As Integer

            Dim gridViews As New List(Of DataGridView)

            dg = New DataGridView()
            For i As Integer = 0 To DatagridArray.Length - 1

                dg = New DataGridView()
                Dim dt As DataTable = DatagridArray(i)
                For y As Integer = 0 To dt.Columns.Count - 1
                    ' Columns are added from the last table column to the first, so table column x
                    ' ends up at grid index Count-1-x. _HeaderTxt is indexed by table column, and
                    ' it and _Width must each have at least as many entries as the table has
                    ' columns.
                    j = dg.Columns.Add(dt.Columns(dt.Columns.Count - 1 - y).ColumnName, _HeaderTxt(dt.Columns.Count - 1 - y))
                    ' For these two named columns, numeric values are shown zero-padded to seven
                    ' digits.
                    If dt.Columns(dt.Columns.Count - 1 - y).ColumnName = "رقم الصرف" Or dt.Columns(dt.Columns.Count - 1 - y).ColumnName = "رقم المستلم" Then
                        dg.Columns(dg.Columns.Count - 1).DefaultCellStyle.Format = "0000000"
                    End If

                Next
                dg.DefaultCellStyle = _DefaultCellStyle
                dg.ColumnHeadersDefaultCellStyle = _HeaderCellStyle

                ' Set before rows are added so the new rows take this height.
                dg.RowTemplate.Height = 25
                dg.Rows.Add(dt.Rows.Count)
                For x As Integer = 0 To dt.Columns.Count - 1
                    indx = dt.Columns.Count - 1 - x
                    For y As Integer = 0 To dt.Rows.Count - 1
                        ' The grid indexer takes column first, then row. For a table with columns
                        ' A, B, C, column A (x = 0) fills grid column 2.
                        dg(indx, y).Value = dt.Rows(y)(x)
                    Next
                    ' Widths follow table order too, so _Width(0) sizes the grid column that holds
                    ' the first table column.
                    dg.Columns(indx).Width = _Width(x)
                Next

                gridViews.Add(dg)
            Next
            ' The built grids are never shown on a form; they exist only to carry the data,
            ' headers and styles into Print_DataGridView.
            Print_DataGridView(gridViews.ToArray())

        Catch ex As Exception
            BarcodeGenerator.LogException(ex, True)
        End Try
    End Sub

    Private Shared Sub dcc_EndPrint(ByVal sender As Object, ByVal e As Drawing.Printing.PrintEventArgs) Handles PrintDoc.EndPrint
        ' Keeps the page counter's final value so that later runs can print it as the total in
        ' DrawFooter.
        TotalPage = curPage
    End Sub
End Class


End Namespace
