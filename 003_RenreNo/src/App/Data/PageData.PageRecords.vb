' Loads page layout rows from the database into two module-level arrays that the rest of the
' program reads. Each loader runs one query through QueryTable, sizes its array to the row count,
' and copies columns into one entry per row, filling defaults where a column is null. Query and
' column names are looked up through LocalizedText.GetString rather than written inline. A row
' that is skipped or fails conversion is logged or passed over, and its slot is reused by the next
' row, so an array can end with entries that hold no loaded data.
Imports CalraRel
Imports LanviRa
Imports SergeUtils
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports System.Threading.Thread
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Drawing.Printing
Imports System.Text
Imports System.ServiceModel.Description
Imports System.Drawing.Imaging
Imports OnBarcode.Barcode.ASPNET
Imports ThoughtWorks.QRCode.Codec
Imports Newtonsoft.Json
Imports System.Reflection
Imports System.Security.Cryptography
Imports TaxCollectData.Library

Namespace App.Data
    Partial Module PageData

        ''' <summary>
        ''' Filled only by LoadPageRecords. When the query returns Nothing or no rows, it keeps
        ''' whatever it held before.
        ''' </summary>
        Public PageRecords() As PageRecord

        ''' <summary>
        ''' Filled only by LoadPageSummaries, and left untouched when its query returns Nothing or
        ''' no rows.
        ''' </summary>
        Public PageSummaries() As PageSummary

        ''' <summary>
        ''' Rebuilds PageRecords from a fresh query, one record per row, with each column checked
        ''' for DBNull before conversion.
        ''' </summary>
        Public Sub LoadPageRecords(Optional useCache As Boolean = True, Optional logErrors As Boolean = True)
            ' useCache and logErrors are passed straight through to QueryTable along with fixed
            ' arguments.
            Dim table As DataTable = QueryTable(LocalizedText.GetString(820343), True, useCache, logErrors, 30, False, True)
            ' Rows.Count is used as a Boolean here, so any nonzero count enters the block.
            If table IsNot Nothing AndAlso table.Rows.Count Then
                ' ReDim without Preserve discards the previous records. An upper bound of Count -
                ' 1 gives exactly one slot per row.
                ReDim PageRecords(table.Rows.Count - 1)
                ' index counts only rows copied in full, so it is always the next slot to write.
                Dim index As Integer = 0
                For Each row As DataRow In table.Rows
                    Try
                        ' A new record on every attempt means a slot reused after a skipped or
                        ' failed row starts empty rather than keeping that row's fields.
                        PageRecords(index) = New PageRecord()
                        PageRecords(index).Id = CInt(row(LocalizedText.GetString(88795)))
                        PageRecords(index).Name = CStr(row(LocalizedText.GetString(10565)))
                        PageRecords(index).Caption = CStr(row(LocalizedText.GetString(823199)))
                        If row(LocalizedText.GetString(89324)) IsNot DBNull.Value Then
                            ' ParentIds is given a single element that holds this row's parent
                            ' value.
                            ReDim PageRecords(index).ParentIds(0)
                            PageRecords(index).ParentIds(0) = CLng(row(LocalizedText.GetString(89324)))
                        Else
                            ' A row with a null parent is skipped before index advances, so the
                            ' next row overwrites this slot.
                            Continue For
                        End If
                        With PageRecords(index)
                            ' A null enabled column is read as False.
                            .IsEnabled = CBool(If(row(LocalizedText.GetString(96433)) IsNot DBNull.Value,
                                                  row(LocalizedText.GetString(96433)),
                                                  False))
                        End With
                        If row(LocalizedText.GetString(326904)) IsNot DBNull.Value Then PageRecords(index).Description = CStr(row(LocalizedText.GetString(326904)))
                        If row(LocalizedText.GetString(567053)) IsNot DBNull.Value Then PageRecords(index).Tooltip = CStr(row(LocalizedText.GetString(567053)))
                        If row(LocalizedText.GetString(567275)) IsNot DBNull.Value Then PageRecords(index).IsVisibleOnStart = CBool(row(LocalizedText.GetString(567275)))
                        If row(LocalizedText.GetString(567224)) IsNot DBNull.Value Then PageRecords(index).IsLocked = CBool(row(LocalizedText.GetString(567224)))
                        If row(LocalizedText.GetString(567593)) IsNot DBNull.Value Then PageRecords(index).ForeColor = CULng(row(LocalizedText.GetString(567593)))
                        If row(LocalizedText.GetString(51855)) IsNot DBNull.Value Then PageRecords(index).BackColor = CULng(row(LocalizedText.GetString(51855)))
                        If row(LocalizedText.GetString(569145)) IsNot DBNull.Value Then
                            PageRecords(index).LinkedId = CLng(row(LocalizedText.GetString(569145)))
                        Else
                            ' -1 stands for no linked record when the column is null.
                            PageRecords(index).LinkedId = -1
                        End If
                        If row(LocalizedText.GetString(571225)) IsNot DBNull.Value Then PageRecords(index).BorderColor = CULng(row(LocalizedText.GetString(571225)))
                        If row(LocalizedText.GetString(148923)) IsNot DBNull.Value Then PageRecords(index).Price = CDec(row(LocalizedText.GetString(148923)))
                        ' rawBytes and textBytes are rebuilt for each row, so bytes never carry
                        ' over from one row to the next.
                        Dim rawBytes As Byte() = {}
                        Dim textBytes As New List(Of Byte)
                        If row(LocalizedText.GetString(823218)) IsNot DBNull.Value Then
                            rawBytes = CType(row(LocalizedText.GetString(823218)), Byte())
                            For i As Integer = 0 To rawBytes.Length - 1
                                ' Zero bytes are dropped. For example, {72, 0, 105, 0} becomes
                                ' {72, 105}.
                                If rawBytes(i) > 0 Then
                                    textBytes.Add(rawBytes(i))
                                End If
                            Next
                        End If
                        ' TextBytes is set only for a non-null column. A column made only of zero
                        ' bytes therefore yields an empty array, not an unset field.
                        If row(LocalizedText.GetString(823218)) IsNot DBNull.Value Then PageRecords(index).TextBytes = textBytes.ToArray()
                        If row(LocalizedText.GetString(569698)) IsNot DBNull.Value Then PageRecords(index).ImageData = CType(row(LocalizedText.GetString(569698)), Byte())
                        If row(LocalizedText.GetString(567890)) IsNot DBNull.Value Then PageRecords(index).ImageMode = CInt(row(LocalizedText.GetString(567890)))
                        If row(LocalizedText.GetString(570188)) IsNot DBNull.Value Then PageRecords(index).ImageSize = CInt(row(LocalizedText.GetString(570188)))
                        If row(LocalizedText.GetString(89345)) IsNot DBNull.Value Then
                            PageRecords(index).Quantity = CInt(row(LocalizedText.GetString(89345)))
                        Else
                            ' A null quantity defaults to 1.
                            PageRecords(index).Quantity = 1
                        End If
                        If row(LocalizedText.GetString(135330)) IsNot DBNull.Value Then PageRecords(index).DisplayName = CStr(row(LocalizedText.GetString(135330)))
                        If row(LocalizedText.GetString(8896)) IsNot DBNull.Value Then PageRecords(index).Code = CStr(row(LocalizedText.GetString(8896)))
                        If row(LocalizedText.GetString(570513)) IsNot DBNull.Value Then PageRecords(index).FontName = CStr(row(LocalizedText.GetString(570513)))
                        If row(LocalizedText.GetString(570580)) IsNot DBNull.Value Then PageRecords(index).SecondFontName = CStr(row(LocalizedText.GetString(570580)))
                        If row(LocalizedText.GetString(567329)) IsNot DBNull.Value Then
                            PageRecords(index).IsVisible = CBool(row(LocalizedText.GetString(567329)))
                        Else
                            ' A null visibility column means the record is shown.
                            PageRecords(index).IsVisible = True
                        End If
                        If row(LocalizedText.GetString(148705)) IsNot DBNull.Value Then PageRecords(index).Note = CStr(row(LocalizedText.GetString(148705)))
                        If row(LocalizedText.GetString(570979)) IsNot DBNull.Value Then PageRecords(index).PositionX = CInt(row(LocalizedText.GetString(570979)))
                        If row(LocalizedText.GetString(571064)) IsNot DBNull.Value Then PageRecords(index).PositionY = CInt(row(LocalizedText.GetString(571064)))
                        If row(LocalizedText.GetString(570789)) IsNot DBNull.Value Then PageRecords(index).ItemWidth = CInt(row(LocalizedText.GetString(570789)))
                        If row(LocalizedText.GetString(570868)) IsNot DBNull.Value Then PageRecords(index).ItemHeight = CInt(row(LocalizedText.GetString(570868)))
                        If row(LocalizedText.GetString(569954)) IsNot DBNull.Value Then PageRecords(index).FontSize = CInt(row(LocalizedText.GetString(569954)))
                        If row(LocalizedText.GetString(570105)) IsNot DBNull.Value Then PageRecords(index).SecondFontSize = CInt(row(LocalizedText.GetString(570105)))
                        If row(LocalizedText.GetString(570008)) IsNot DBNull.Value Then PageRecords(index).FontStyle = CInt(row(LocalizedText.GetString(570008)))
                        If row(LocalizedText.GetString(571410)) IsNot DBNull.Value Then PageRecords(index).TextAlign = CInt(row(LocalizedText.GetString(571410)))
                        If row(LocalizedText.GetString(148665)) IsNot DBNull.Value Then PageRecords(index).Settings = CType(row(LocalizedText.GetString(148665)), Byte())
                        ' A null column gives -1. A value outside the Short range makes CShort
                        ' throw, and the row goes to the Catch below.
                        PageRecords(index).SortOrder = CShort(If(row(LocalizedText.GetString(18379)) IsNot DBNull.Value,
                                                                 row(LocalizedText.GetString(18379)),
                                                                 -1))
                        ' ColumnIndex is written from two different columns. When both are
                        ' non-null, the later assignment at the second check is the one kept.
                        If row(LocalizedText.GetString(823270)) IsNot DBNull.Value Then
                            PageRecords(index).ColumnIndex = CShort(row(LocalizedText.GetString(823270)))
                        End If
                        ' A null column gives -1, the same default as SortOrder.
                        PageRecords(index).RowIndex = CShort(If(row(LocalizedText.GetString(568185)) IsNot DBNull.Value,
                                                                row(LocalizedText.GetString(568185)),
                                                                -1))
                        If row(LocalizedText.GetString(823283)) IsNot DBNull.Value Then
                            PageRecords(index).ColumnIndex = CShort(row(LocalizedText.GetString(823283)))
                        End If
                        If row(LocalizedText.GetString(568016)) IsNot DBNull.Value Then PageRecords(index).IsDefault = CBool(row(LocalizedText.GetString(568016)))
                        If row(LocalizedText.GetString(571670)) IsNot DBNull.Value Then PageRecords(index).Kind = CByte(row(LocalizedText.GetString(571670)))
                        If row(LocalizedText.GetString(568359)) IsNot DBNull.Value Then PageRecords(index).ExtraData = CType(row(LocalizedText.GetString(568359)), Byte())
                        If row(LocalizedText.GetString(571762)) IsNot DBNull.Value Then PageRecords(index).LayoutData = CType(row(LocalizedText.GetString(571762)), Byte())
                        If row(LocalizedText.GetString(148757)) IsNot DBNull.Value Then PageRecords(index).IconData = CType(row(LocalizedText.GetString(148757)), Byte())
                        ' Reads a property of the column value by name through late-bound
                        ' CallByName, and decodes flags only when that value is greater than zero.
                        If row(LocalizedText.GetString(144867)) IsNot DBNull.Value AndAlso CallByName(row(LocalizedText.GetString(144867)), LocalizedText.GetString(781439), CallType.Get) > 0 Then
                            Dim FlaggTydeBytes = CType(row(LocalizedText.GetString(144867)), Byte())
                            Dim flagValues As New List(Of UInteger)
                            ' Each four bytes become one UInteger in the machine's byte order, so
                            ' 8 bytes give 2 flags. If the length is not a multiple of 4, the last
                            ' ToUInt32 throws and the whole row falls to the Catch.
                            For i As Integer = 0 To FlaggTydeBytes.Length - 1 Step 4
                                flagValues.Add(BitConverter.ToUInt32(FlaggTydeBytes, i))
                            Next
                            PageRecords(index).Flags = flagValues.ToArray
                        End If
                        If row(LocalizedText.GetString(208769)) IsNot DBNull.Value Then PageRecords(index).RequiresLogin = CBool(row(LocalizedText.GetString(208769)))
                        If row(LocalizedText.GetString(569466)) IsNot DBNull.Value Then PageRecords(index).AskQuantity = CBool(row(LocalizedText.GetString(569466)))
                        If row(LocalizedText.GetString(569368)) IsNot DBNull.Value Then PageRecords(index).AskPrice = CBool(row(LocalizedText.GetString(569368)))
                        If row(LocalizedText.GetString(569293)) IsNot DBNull.Value Then PageRecords(index).IsHidden = CBool(row(LocalizedText.GetString(569293)))
                        If row(LocalizedText.GetString(568931)) IsNot DBNull.Value Then PageRecords(index).Tag = CStr(row(LocalizedText.GetString(568931)))
                        ' Advancing only after every field is set keeps a partly converted row
                        ' from counting as loaded.
                        index += 1
                    Catch ex As Exception
                        ' Source is set before logging so the log shows which loader failed. index
                        ' is not advanced, so the next row reuses this slot.
                        ex.Source = LocalizedText.GetString(823310)
                        LogError(ex, True)
                    End Try
                Next
                ' When fewer rows loaded than slots exist, only the first unused slot is given a
                ' blank record. For example, 5 rows with 1 skipped leave index at 4, and slot 4 is
                ' blanked.
                If index < PageRecords.Length Then PageRecords(index) = New PageRecord()
            End If
        End Sub

        ''' <summary>
        ''' Rebuilds PageSummaries from a separate query that supplies four fields per row: Id,
        ''' DisplayName, BackColor and SortOrder.
        ''' </summary>
        Public Sub LoadPageSummaries(Optional useCache As Boolean = True, Optional logErrors As Boolean = True)
            Dim table As DataTable = QueryTable(LocalizedText.GetString(823327), True, useCache, logErrors, 30, False, True)
            ' Unlike LoadPageRecords, this check compares the count with zero explicitly.
            If table IsNot Nothing AndAlso table.Rows.Count > 0 Then
                ' Like LoadPageRecords, the ReDim drops the old summaries before any row is read.
                ReDim PageSummaries(table.Rows.Count - 1)
                Dim index As Integer = 0
                For Each row As DataRow In table.Rows
                    Try
                        ' Id, BackColor and SortOrder become 0 when null. Fields are written
                        ' straight into the existing slot, with no New per row.
                        PageSummaries(index).Id = CInt(If(row(LocalizedText.GetString(88795)) Is DBNull.Value, 0, row(LocalizedText.GetString(88795))))
                        ' DisplayName has no null check, so a null value makes CStr throw and the
                        ' row goes to the Catch.
                        PageSummaries(index).DisplayName = CStr(row(LocalizedText.GetString(135330)))
                        PageSummaries(index).BackColor = CULng(If(row(LocalizedText.GetString(51855)) Is DBNull.Value, 0, row(LocalizedText.GetString(51855))))
                        ' A null SortOrder is 0 here, whereas LoadPageRecords uses -1.
                        PageSummaries(index).SortOrder = CShort(If(row(LocalizedText.GetString(18379)) Is DBNull.Value, 0, row(LocalizedText.GetString(18379))))
                        ' As in LoadPageRecords, index advances only after all four fields are
                        ' set, so a failed row's slot is reused.
                        index += 1
                    Catch ex As Exception
                        ' This Source differs from the one in LoadPageRecords, so logged errors
                        ' tell the two loaders apart.
                        ex.Source = LocalizedText.GetString(823434)
                        LogError(ex, True)
                    End Try
                Next
            End If
        End Sub
    End Module
End Namespace
