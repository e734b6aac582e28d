' Custom-draws the tab captions of TabControl1 and works out the fiscal-year month range that
' contains a selected date. The fiscal-year table is loaded into Table_Fiscial_Year and filtered
' with ConstMonth followed by a year, and the Col_Month value of the matching row is the month
' that year's period starts. Set_Fiscial_Year writes its result into the shared fields
' Initial_YearMonth, Final_YearMonth, Int_Range_Month_Start and Int_Range_Month_End, and sets
' CB_FiscalYear to the start month.
Imports System.Data.SqlClient
Imports RenreNo.DataAccess
Imports System.Xml.XPath
Imports RenreNo.MiscFunction
Imports CalraRel.R
Imports RenreNo.M
Imports Newtonsoft.Json
Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws only the caption text, 6 pixels in from the tab's left edge and centred vertically by
    ''' its measured height; an index past the page count draws nothing.
    ''' </summary>
    Private Sub MenuAccounting_DrawItem(sender As Object, e As DrawItemEventArgs) Handles TabControl1.DrawItem

        If Not sender Is Nothing Then
            Dim tabc As TabControl = CType(sender, TabControl)
            Dim g As Graphics = e.Graphics

            '描画するTabPageを取得する。

            If tabc.TabPages.Count > e.Index Then
                Dim tPage As TabPage = tabc.TabPages(e.Index)

                Dim sz As SizeF = g.MeasureString(tPage.Text, tabc.Font)


                Dim picX As Integer = e.Bounds.Left + 6

                Dim picY As Integer = e.Bounds.Top + (e.Bounds.Height - sz.Height) / 2

                '文字を描く

                g.DrawString(tPage.Text, tabc.Font, Brushes.Black, picX, picY)

            End If


        End If

    End Sub

    Public Sub Set_Fiscial_Year(_SelectedDate As Integer)
        ' The date is a yyyymmdd integer, so \ 10000 gives the year; these defaults reuse the
        ' previous month range and remain when the table has no row for that year.
        Initial_YearMonth = (_SelectedDate \ 10000) * 100 + Int_Range_Month_Start
        Final_YearMonth = (_SelectedDate \ 10000) * 100 + Int_Range_Month_End

        Table_Fiscial_Year = Get_Data(GL.Select_TB(ConstFiscialYear), True, False, False, 30UI, False, True)
        If Table_Fiscial_Year.Rows.Count > 0 Then
            If Table_Fiscial_Year.Select(ConstMonth & (_SelectedDate \ 10000)).Length > 0 Then
                Dim Table_Fiscial_Year_Apply As DataTable = Table_Fiscial_Year.Select(ConstMonth & (_SelectedDate \ 10000)).CopyToDataTable
                If Table_Fiscial_Year_Apply.Rows.Count > 0 Then
                    CB_FiscalYear.SelectedValue = Table_Fiscial_Year_Apply.Rows(0).Item(Col_Month)
                    Int_Range_Month_Start = Table_Fiscial_Year_Apply.Rows(0).Item(Col_Month)
                    ' A period starting in January lies within the selected year; any other start
                    ' month is placed in the previous calendar year, e.g. 20240515 with start
                    ' month 4 gives 202304.
                    If Int_Range_Month_Start = 1 Then
                        Initial_YearMonth = (_SelectedDate \ 10000) * 100 + Int_Range_Month_Start
                    Else
                        Initial_YearMonth = ((_SelectedDate \ 10000) - 1) * 100 + Int_Range_Month_Start
                    End If

                End If
                If Table_Fiscial_Year.Select(ConstMonth & (_SelectedDate \ 10000 + 1)).Count > 0 Then
                    Table_Fiscial_Year_Apply = Table_Fiscial_Year.Select(ConstMonth & (_SelectedDate \ 10000 + 1)).CopyToDataTable
                    If Table_Fiscial_Year_Apply.Rows.Count > 0 Then
                        ' The period ends the month before next year's start month: start 4 gives
                        ' (4+11) Mod 12 = 3, and start 1 gives 0, which is turned into 12.
                        Int_Range_Month_End = (Table_Fiscial_Year_Apply.Rows(0).Item(Col_Month) + 11) Mod 12
                        If Int_Range_Month_End = 0 Then Int_Range_Month_End = 12
                        Final_YearMonth = (_SelectedDate \ 10000) * 100 + Int_Range_Month_End
                    End If
                End If
                ' If the date's yyyymm is after that end (202405 > 202403), the range moves one
                ' year on, taking its start from next year's row and its end from the row two
                ' years on, giving 202404 to 202503.
                If Final_YearMonth < (_SelectedDate \ 100) Then
                    If Table_Fiscial_Year.Select(ConstMonth & (_SelectedDate \ 10000 + 1)).Length > 0 Then
                        Table_Fiscial_Year_Apply = Table_Fiscial_Year.Select(ConstMonth & (_SelectedDate \ 10000 + 1)).CopyToDataTable
                        If Table_Fiscial_Year_Apply.Rows.Count > 0 Then
                            CB_FiscalYear.SelectedValue = Table_Fiscial_Year_Apply.Rows(0).Item(Col_Month)
                            Int_Range_Month_Start = Table_Fiscial_Year_Apply.Rows(0).Item(Col_Month)
                            If Int_Range_Month_Start = 1 Then
                                Initial_YearMonth = ((_SelectedDate \ 10000) + 1) * 100 + Int_Range_Month_Start
                            Else
                                Initial_YearMonth = ((_SelectedDate \ 10000 + 1) - 1) * 100 + Int_Range_Month_Start
                            End If
                        End If
                    End If

                    ' The empty clone keeps the row count check valid when there is no row two
                    ' years on, in which case Final_YearMonth keeps its earlier value.
                    Dim Table_Fiscial_Year_Apply_2 As DataTable = Table_Fiscial_Year.Clone
                    If Table_Fiscial_Year.Select(ConstMonth & (_SelectedDate \ 10000 + 1 + 1)).Length > 0 Then
                        Table_Fiscial_Year_Apply_2 = Table_Fiscial_Year.Select(ConstMonth & (_SelectedDate \ 10000 + 1 + 1)).CopyToDataTable
                    End If
                    If Table_Fiscial_Year_Apply_2.Rows.Count > 0 Then
                        Int_Range_Month_End = (Table_Fiscial_Year_Apply_2.Rows(0).Item(Col_Month) + 11) Mod 12
                        If Int_Range_Month_End = 0 Then Int_Range_Month_End = 12


                        Final_YearMonth = (_SelectedDate \ 10000 + 1) * 100 + Int_Range_Month_End
                    Else

                    End If

                End If
            End If

        End If


    End Sub

End Class
End Namespace
