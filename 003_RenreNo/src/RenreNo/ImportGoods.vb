Imports System.ComponentModel
Imports System.IO
Imports System.Xml

Namespace RenreNo
''' <summary>
''' Loads an XML export into two grids and then writes the grid rows out through
''' MySQL_Account.Connect. Butt_Import_Click parses the file on the UI thread and fills DGV_Good and
''' DGV_GoodType. Butt_Save_Click starts Fill_Datagrid on a worker thread, which walks both grids.
''' Timer1 polls the worker's counters to drive the progress bars, and it closes the form once
''' ImportFinished is set.
''' </summary>
Public Class ImportGoods
    ''' <summary>
    ''' Holds the distinct goodTypeID values seen in the current GOODS element. It is replaced by a
    ''' new list for each GOODS element and each GOODTYPE element, so values never carry across
    ''' elements.
    ''' </summary>
    Private GoodBarcodeList As New List(Of String)
    ''' <summary>
    ''' Created at construction but not started, so IsAlive is False until the first save. A Thread
    ''' cannot be restarted, which is why Butt_Save_Click builds a fresh instance each time; the
    ''' IsAlive guards in the import, save and closing handlers therefore block only while a save is
    ''' running.
    ''' </summary>
    Dim th As New Threading.Thread(AddressOf Fill_Datagrid)
    ''' <summary>
    ''' Written by the worker thread and read by Timer1_Tick. It counts processed type rows, whether
    ''' or not they were inserted.
    ''' </summary>
    Dim import_dgv_goodtype_count As Integer
    ''' <summary>
    ''' Counts processed goods rows. It is incremented after the Try block, so rows that threw still
    ''' advance the progress bar.
    ''' </summary>
    Dim import_dgv_good_count As Integer
    ''' <summary>
    ''' Set only when every goods row finished without an exception. Timer1_Tick reacts to it by
    ''' closing the form.
    ''' </summary>
    Dim ImportFinished As Boolean
    ''' <summary>
    ''' Parses the file only when the first entry of CB_Software is selected; any other selection
    ''' does nothing. Malformed XML or a non-numeric goodNo raises out of this handler, because it
    ''' has no Try.
    ''' </summary>
    Private Sub Butt_Import_Click(sender As Button, e As EventArgs) Handles Butt_Import.Click
        If th.IsAlive Then
            MsgBox(ResourceManager.GetString("m0067"), MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, ResourceManager.GetString("t0013"))
            Exit Sub
        End If
        If CB_Software.SelectedIndex = 0 Then
            Dim openFile = New OpenFileDialog()
            openFile.Filter = ResourceManager.GetString("m0030")
            ' FilterIndex is 1-based, so this preselects the third filter pair in the resource
            ' filter string.
            openFile.FilterIndex = 3
            openFile.RestoreDirectory = True
            If openFile.ShowDialog() = DialogResult.OK Then
                Dim fs As FileInfo
                fs = New FileInfo(openFile.FileName)
                Dim xmlDoc As New Xml.XmlDocument()
                xmlDoc.Load(openFile.FileName)
                For i As Integer = 0 To xmlDoc.ChildNodes.Count - 1
                    Dim xml_str = xmlDoc.ChildNodes(i).InnerText
                Next
                ' GetElementsByTagName returns GOODS elements at any depth, in document order.
                Dim GoodsList As XmlNodeList = xmlDoc.GetElementsByTagName("GOODS")
                For i As Integer = 0 To GoodsList.Count - 1
                    Dim Good_str = GoodsList(i).InnerXml
                    ' InnerXml can hold several sibling elements, and LoadXml rejects more than
                    ' one root. Wrapping the fragment in a root element makes it loadable, and
                    ' ChildNodes(0) below is that wrapper.
                    Dim Good_str_add_root As String = "<root>" + Good_str + "</root>"
                    Dim Good_xmlDoc As New Xml.XmlDocument
                    Good_xmlDoc.LoadXml(Good_str_add_root)
                    Dim dt = New DataTable()
                    dt.Columns.Add("GoodID")
                    dt.Columns.Add("GoodTopic")
                    dt.Columns.Add("Barcode")
                    dt.Columns.Add("GoodTypeID")
                    GoodBarcodeList = New List(Of String)
                    ' Each child of the wrapper becomes one row, with attributes mapped by name.
                    ' Unrecognised attributes are ignored, and a child with none of the four names
                    ' still adds a row of empty cells.
                    For j As Integer = 0 To Good_xmlDoc.ChildNodes(0).ChildNodes.Count - 1
                        Dim Goods_dr = dt.NewRow
                        Dim good_node_str = Good_xmlDoc.ChildNodes(0).ChildNodes(j).InnerXml
                        For k As Integer = 0 To Good_xmlDoc.ChildNodes(0).ChildNodes(j).Attributes.Count - 1
                            If Good_xmlDoc.ChildNodes(0).ChildNodes(j).Attributes(k).Name = "goodTypeTopic" Then
                                ' VB strings have no escape sequences, so "\\t" is two backslashes
                                ' plus t, and "\n" is a literal backslash followed by n, not a
                                ' newline. The steps replace the i0049 resource text, double every
                                ' double quote, and double the backslash of a literal \n.
                                ' Truncation to 100 characters happens after escaping, so added
                                ' characters count: a 99-character topic with one quote becomes
                                ' 100 characters.
                                Goods_dr.Item("GoodTopic") = Good_xmlDoc.ChildNodes(0).ChildNodes(j).Attributes(k).Value.ToString.Replace(ResourceManager.GetString("i0049"), "\\t").Replace("""", """""").Replace("\n", "\\n")
                                If Goods_dr.Item("GoodTopic").ToString.Length > 100 Then
                                    Goods_dr.Item("GoodTopic") = Goods_dr.Item("GoodTopic").ToString.Substring(0, 100)
                                End If
                            ElseIf Good_xmlDoc.ChildNodes(0).ChildNodes(j).Attributes(k).Name = "barcodes" Then
                                Goods_dr.Item("Barcode") = Good_xmlDoc.ChildNodes(0).ChildNodes(j).Attributes(k).Value
                            ElseIf Good_xmlDoc.ChildNodes(0).ChildNodes(j).Attributes(k).Name = "goodNo" Then
                                Goods_dr.Item("GoodID") = Good_xmlDoc.ChildNodes(0).ChildNodes(j).Attributes(k).Value
                            ElseIf Good_xmlDoc.ChildNodes(0).ChildNodes(j).Attributes(k).Name = "goodTypeID" Then
                                Goods_dr.Item("GoodTypeID") = Good_xmlDoc.ChildNodes(0).ChildNodes(j).Attributes(k).Value
                                ' Adds the type ID only when FindIndex returns -1, which keeps the
                                ' list free of duplicates.
                                Dim foundItem = GoodBarcodeList.FindIndex(Function(Barcod_Check As String) Barcod_Check = Goods_dr.Item("GoodTypeID"))
                                If foundItem = -1 Then
                                    GoodBarcodeList.Add(Goods_dr.Item("GoodTypeID"))
                                End If
                            End If
                        Next
                        dt.Rows.Add(Goods_dr)
                    Next
                    ' The first element's table becomes the grid source, and later tables are
                    ' merged into it. With no primary key on these tables, Merge appends rows. If
                    ' the file has no GOODS element, the grid's previous source stays.
                    If i = 0 Then
                        DGV_Good.DataSource = dt
                    Else
                        DirectCast(DGV_Good.DataSource, DataTable).Merge(dt)
                    End If
                Next
                ' Type hierarchy has three levels: children of GOODTYPE are top-level types, their
                ' GOODSTYPE children are the second level, and those children's GOODSTYPE children
                ' are the third. Deeper nesting is not read.
                Dim GoodTypeList As XmlNodeList = xmlDoc.GetElementsByTagName("GOODTYPE")
                For i As Integer = 0 To GoodTypeList.Count - 1
                    Dim GoodsType_Node As String = "<root>" + GoodTypeList(i).InnerXml + "</root>"
                    Dim GoodsType_xmlDoc As New Xml.XmlDocument
                    GoodsType_xmlDoc.LoadXml(GoodsType_Node)
                    Dim Type_dt = New DataTable()
                    Type_dt.Columns.Add("GoodTypeID")
                    Type_dt.Columns.Add("good_typeID")
                    Type_dt.Columns.Add("GoodTopic")
                    Type_dt.Columns.Add("goodParentID")
                    Type_dt.Columns.Add("goodParentTopic")

                    GoodBarcodeList = New List(Of String)
                    Dim Type_dr As DataRow

                    ' These four locals are assigned only when a goodNo attribute is read. VB
                    ' keeps their values across loop iterations, so a node without goodNo inherits
                    ' the previous node's value.
                    Dim ParentID As String
                    Dim ParentText As String
                    Dim ChildParentID As String
                    Dim ChildParentText As String
                    For j As Integer = 0 To GoodsType_xmlDoc.ChildNodes(0).ChildNodes.Count - 1
                        Type_dr = Type_dt.NewRow
                        For k As Integer = 0 To GoodsType_xmlDoc.ChildNodes(0).ChildNodes(j).Attributes.Count - 1
                            If GoodsType_xmlDoc.ChildNodes(0).ChildNodes(j).Attributes(k).Name = "goodTypeTopic" Then
                                Type_dr.Item("GoodTopic") = GoodsType_xmlDoc.ChildNodes(0).ChildNodes(j).Attributes(k).Value.ToString.Replace(ResourceManager.GetString("i0049"), "\\t").Replace("""", """""").Replace("\n", "\\n")
                                If Type_dr.Item("GoodTopic").ToString.Length > 100 Then
                                    Type_dr.Item("GoodTopic") = Type_dr.Item("GoodTopic").ToString.Substring(0, 100)
                                End If
                            ElseIf GoodsType_xmlDoc.ChildNodes(0).ChildNodes(j).Attributes(k).Name = "goodNo" Then
                                ' Top-level rows get only GoodTypeID and GoodTopic. good_typeID
                                ' and the parent columns stay DBNull, which Fill_Datagrid later
                                ' turns into an empty parent.
                                Type_dr.Item("GoodTypeID") = GoodsType_xmlDoc.ChildNodes(0).ChildNodes(j).Attributes(k).Value
                                ' The raw goodNo seeds both the numeric ID prefix and the slash
                                ' path used by the child levels.
                                ParentID = Type_dr.Item("GoodTypeID")
                                ParentText = Type_dr.Item("GoodTypeID")
                            End If
                        Next
                        Type_dt.Rows.Add(Type_dr)
                        ' Re-wraps this top-level node's own inner XML so that its children can be
                        ' walked the same way.
                        Dim ChildGoodTypeList_Node As String = "<root>" + GoodsType_xmlDoc.ChildNodes(0).ChildNodes(j).InnerXml + "</root>"
                        Dim ChildGoodTypeList_xmlDoc As New Xml.XmlDocument
                        ChildGoodTypeList_xmlDoc.LoadXml(ChildGoodTypeList_Node)
                        For l As Integer = 0 To ChildGoodTypeList_xmlDoc.ChildNodes(0).ChildNodes.Count - 1
                            ' A row is created for every child node, but only GOODSTYPE elements
                            ' add it to the table; other rows are discarded.
                            Type_dr = Type_dt.NewRow
                            If ChildGoodTypeList_xmlDoc.ChildNodes(0).ChildNodes(l).Name = "GOODSTYPE" Then
                                For m As Integer = 0 To ChildGoodTypeList_xmlDoc.ChildNodes(0).ChildNodes(l).Attributes.Count - 1
                                    If ChildGoodTypeList_xmlDoc.ChildNodes(0).ChildNodes(l).Attributes(m).Name = "goodTypeTopic" Then
                                        Type_dr.Item("GoodTopic") = ChildGoodTypeList_xmlDoc.ChildNodes(0).ChildNodes(l).Attributes(m).Value.ToString.Replace(ResourceManager.GetString("i0049"), "\\t").Replace("""", """""").Replace("\n", "\\n")
                                        If Type_dr.Item("GoodTopic").ToString.Length > 100 Then
                                            Type_dr.Item("GoodTopic") = Type_dr.Item("GoodTopic").ToString.Substring(0, 100)
                                        End If
                                    ElseIf ChildGoodTypeList_xmlDoc.ChildNodes(0).ChildNodes(l).Attributes(m).Name = "goodNo" Then
                                        ' Child ID is the parent ID followed by the child goodNo
                                        ' as a 4-digit zero-padded integer. For example, parent
                                        ' "12" with child goodNo "3" gives GoodTypeID "120003" and
                                        ' good_typeID "12/3". CInt throws on non-numeric text, and
                                        ' a goodNo above 9999 yields more than four digits.
                                        Type_dr.Item("GoodTypeID") = ParentID + CInt(ChildGoodTypeList_xmlDoc.ChildNodes(0).ChildNodes(l).Attributes(m).Value).ToString("0000")
                                        Type_dr.Item("good_typeID") = ParentText + "/" + ChildGoodTypeList_xmlDoc.ChildNodes(0).ChildNodes(l).Attributes(m).Value
                                        ChildParentID = Type_dr.Item("GoodTypeID")
                                        ChildParentText = Type_dr.Item("good_typeID")
                                    End If
                                Next
                                ' Parent links are set after the attribute loop, so they are
                                ' filled even when the child has no goodNo.
                                Type_dr.Item("goodParentID") = ParentID
                                Type_dr.Item("goodParentTopic") = ParentText
                                Type_dt.Rows.Add(Type_dr)
                                Dim GrandChildGoodTypeList_Node As String = "<root>" + ChildGoodTypeList_xmlDoc.ChildNodes(0).ChildNodes(l).InnerXml + "</root>"
                                Dim GrandChildGoodTypeList_xmlDoc As New Xml.XmlDocument
                                GrandChildGoodTypeList_xmlDoc.LoadXml(GrandChildGoodTypeList_Node)
                                For n As Integer = 0 To GrandChildGoodTypeList_xmlDoc.ChildNodes(0).ChildNodes.Count - 1
                                    Type_dr = Type_dt.NewRow
                                    If GrandChildGoodTypeList_xmlDoc.ChildNodes(0).ChildNodes(n).Name = "GOODSTYPE" Then
                                        For o As Integer = 0 To GrandChildGoodTypeList_xmlDoc.ChildNodes(0).ChildNodes(n).Attributes.Count - 1
                                            If GrandChildGoodTypeList_xmlDoc.ChildNodes(0).ChildNodes(n).Attributes(o).Name = "goodTypeTopic" Then
                                                Type_dr.Item("GoodTopic") = GrandChildGoodTypeList_xmlDoc.ChildNodes(0).ChildNodes(n).Attributes(o).Value.ToString.Replace(ResourceManager.GetString("i0049"), "\\t").Replace("""", """""").Replace("\n", "\\n")
                                                If Type_dr.Item("GoodTopic").ToString.Length > 100 Then
                                                    Type_dr.Item("GoodTopic") = Type_dr.Item("GoodTopic").ToString.Substring(0, 100)
                                                End If
                                            ElseIf GrandChildGoodTypeList_xmlDoc.ChildNodes(0).ChildNodes(n).Attributes(o).Name = "goodNo" Then
                                                ' Same scheme one level down. Continuing the
                                                ' example, grandchild goodNo "7" under "120003"
                                                ' gives GoodTypeID "1200030007" and good_typeID
                                                ' "12/3/7".
                                                Type_dr.Item("GoodTypeID") = ChildParentID + CInt(GrandChildGoodTypeList_xmlDoc.ChildNodes(0).ChildNodes(n).Attributes(o).Value).ToString("0000")
                                                Type_dr.Item("good_typeID") = ChildParentText + "/" + GrandChildGoodTypeList_xmlDoc.ChildNodes(0).ChildNodes(n).Attributes(o).Value
                                            End If
                                        Next
                                        Type_dr.Item("goodParentID") = ChildParentID
                                        Type_dr.Item("goodParentTopic") = ChildParentText
                                        Type_dt.Rows.Add(Type_dr)
                                    End If
                                Next
                            End If
                        Next
                    Next
                    ' Same first-assign-then-merge rule as for DGV_Good.
                    If i = 0 Then
                        DGV_GoodType.DataSource = Type_dt
                    Else
                        DirectCast(DGV_GoodType.DataSource, DataTable).Merge(Type_dt)
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Progress is a percentage of grid rows processed; assigning the Double to Value rounds it, so
    ''' 1 of 3 rows gives 33.33 and then 33. The zero-row checks avoid division by zero.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If DGV_GoodType.Rows.Count > 0 Then
            ProgressBar1.Value = (CDbl(import_dgv_goodtype_count) / CDbl(DGV_GoodType.Rows.Count)) * 100
        End If
        If DGV_Good.Rows.Count > 0 Then
            ProgressBar2.Value = (CDbl(import_dgv_good_count) / CDbl(DGV_Good.Rows.Count)) * 100
        End If
        ' The worker sets ImportFinished just before returning, so its thread may still be alive
        ' here. In that case the Closing handler cancels the close, and a later tick tries again.
        If ImportFinished Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Refuses to start while a save is running. Otherwise it starts the timer first, so that
    ''' progress is polled from the moment the worker begins.
    ''' </summary>
    Private Sub Butt_Save_Click(sender As Object, e As EventArgs) Handles Butt_Save.Click
        If th.IsAlive Then
            MsgBox(ResourceManager.GetString("m0067"), MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, ResourceManager.GetString("t0013"))
            Exit Sub
        End If
        Timer1.Enabled = True
        Timer1.Start()
        th = New Threading.Thread(AddressOf Fill_Datagrid)
        th.Start()
    End Sub

    ''' <summary>
    ''' Cancels closing while the worker runs, so the form cannot be closed mid-save, including by
    ''' Timer1_Tick.
    ''' </summary>
    Private Sub ImportGoods_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If th.IsAlive Then
            MsgBox(ResourceManager.GetString("m0067"), MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, ResourceManager.GetString("t0013"))
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and has two phases. Type rows are written only if the first
    ''' question is answered Yes; goods rows are always processed. The True return value is not read
    ''' by the thread.
    ''' </summary>
    Function Fill_Datagrid()
        Dim ImportDatagrid = True
        ' Resets the type counter so progress restarts from zero on each save. The goods counter
        ' is reset later, after the second question.
        import_dgv_goodtype_count = 0
        Select Case MsgBox(ResourceManager.GetString("m0110"), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, ResourceManager.GetString("i0087"))
            Case MsgBoxResult.Yes
                ' These two statements come from resource text and run before the type loop; the
                ' two at the end of the Select run after it.
                MySQL_Account.Connect(ResourceManager.GetString("i0159"), False, True, False, 30UI, False, True)
                MySQL_Account.Connect(ResourceManager.GetString("c0008"), False, True, False, 30UI, False, True)

                For Each row_goodtype As DataGridViewRow In DGV_GoodType.Rows

                    Dim GoodType_Record As DataTable
                    ' Looks up the type by its composed GoodTypeID. The insert below runs only
                    ' when nothing is found, so existing types are skipped and rerunning the save
                    ' does not duplicate them.
                    GoodType_Record = MySQL_Account.Connect(ResourceManager.GetString("i0167") & SqlText(row_goodtype.Cells(GoodTypeIDCol_1.Name).Value) & ResourceManager.GetString("i0049"), True, False, False, 30UI, False, True)

                    'บันทึกสินค้า
                    If GoodType_Record.Rows.Count = 0 Then
                        ' A DBNull parent, which marks a top-level type, becomes an empty string.
                        ' fRound_Money contributes empty text when it is zero and its value
                        ' otherwise.
                        Dim SQL_ResualtInsert_GoodType As DataTable = MySQL_Account.Connect(ResourceManager.GetString("m0117") &
                                   If(row_goodtype.Cells(ParentGoodTypeIDCol.Name).Value Is DBNull.Value,
                                   "",
                                   SqlText(row_goodtype.Cells(ParentGoodTypeIDCol.Name).Value)) & ResourceManager.GetString("m0070") &
                                    SqlText(row_goodtype.Cells(Good_TypeCol.Name).Value) & ResourceManager.GetString("m0070") & If(MySQL_Account.Connect_SQL.fRound_Money = 0, "", MySQL_Account.Connect_SQL.fRound_Money) & ResourceManager.GetString("i0168") &
                                    SqlText(row_goodtype.Cells(GoodTypeIDCol_1.Name).Value) & ResourceManager.GetString("i0169") & SqlText(row_goodtype.Cells(GoodTypeTopicCol.Name).Value) & ResourceManager.GetString("i0170"), True, False, False, 30UI, False, True)
                        Dim SQL_ResualtSelectITEMStype As DataTable = MySQL_Account.Connect(ResourceManager.GetString("i0171") &
                                If(row_goodtype.Cells(ParentGoodTypeIDCol.Name).Value Is DBNull.Value,
                                "",
                                SqlText(row_goodtype.Cells(ParentGoodTypeIDCol.Name).Value)) & ResourceManager.GetString("m0070") &
                                SqlText(row_goodtype.Cells(Good_TypeCol.Name).Value) & ResourceManager.GetString("i0168") &
                                SqlText(row_goodtype.Cells(GoodTypeTopicCol.Name).Value) & ResourceManager.GetString("i0170"), True, False, False, 30UI, False, True)
                    End If
                    ' Counts every type row, whether inserted or skipped.
                    import_dgv_goodtype_count += 1
                Next
                MySQL_Account.Connect(ResourceManager.GetString("i0182"), False, True, True, 30UI, False, True)
                MySQL_Account.Connect(ResourceManager.GetString("i0183"), False, True, False, 30UI, False, True)
        End Select

        ' Asked once before the loop; the answer is applied to every newly inserted good in the
        ' Select Case below.
        Dim result As MsgBoxResult = MsgBox(ResourceManager.GetString("m0111"), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, ResourceManager.GetString("i0087"))
        import_dgv_good_count = 0
        MySQL_Account.Connect(ResourceManager.GetString("i0161"), False, True, False, 30UI, False, True)
        For Each row_good As DataGridViewRow In DGV_Good.Rows
            Try
                ' Rebuilds the numeric type ID from the slash path using the same scheme as the
                ' type import. "12/3/7" becomes "12" & "0003" & "0007" = "1200030007", and CInt on
                ' the first segment drops leading zeros, so "012" becomes "12". A non-numeric or
                ' empty segment throws, and the Catch reports it for this row only.
                Dim GoodType_Array As String() = row_good.Cells(GoodTypeIDCol.Name).Value().ToString().Split("/")
                Dim GoodType_id As String
                For GoodTypeIDStrList = 0 To GoodType_Array.Length - 1
                    If GoodTypeIDStrList = 0 Then
                        GoodType_id = CInt(GoodType_Array(GoodTypeIDStrList))
                    Else
                        GoodType_id = GoodType_id + CInt(GoodType_Array(GoodTypeIDStrList)).ToString("0000")
                    End If
                Next
                ' Existence check on GoodID, type path and topic. All further statements run only
                ' when no match is returned.
                Dim SQL_GoodsRecord As DataTable = MySQL_Account.Connect(ResourceManager.GetString("m0118") &
                 SqlText(row_good.Cells(GoodIDCol.Name).Value) &
                  ResourceManager.GetString("i0172") &
                  SqlText(row_good.Cells(GoodTypeIDCol.Name).Value) &
                   ResourceManager.GetString("i0173") &
                SqlText(row_good.Cells(GoodTopicCol.Name).Value) & ResourceManager.GetString("i0049"), True, False, False, 30UI, False, True)

                Dim SQL_GoodsRecord_BarcodeL1 As DataTable
                ' The new good's GoodID is read from the first row of the table returned by this
                ' insert and reused for the barcode and link statements.
                If SQL_GoodsRecord.Rows.Count = 0 Then
                    'BarcodeDup
                    Dim SQL_Good As DataTable = MySQL_Account.Connect(ResourceManager.GetString("i0174") &
                     SqlText(row_good.Cells(GoodIDCol.Name).Value) &
                     "','" &
                     SqlText(row_good.Cells(GoodTopicCol.Name).Value) &
                     ResourceManager.GetString("i0169") &
                     SqlText(row_good.Cells(BarcodeCol.Name).Value) &
                     ResourceManager.GetString("i0169") &
                     SqlText(row_good.Cells(GoodTypeIDCol.Name).Value) &
                     "'," &
                      GoodType_id &
                       ResourceManager.GetString("i0175"), True, False, False, 30UI, False, True)
                    'IF BARCODE INSERT NOT DUP
                    If row_good.Cells(BarcodeCol.Name).Value Is DBNull.Value OrElse row_good.Cells(BarcodeCol.Name).Value.ToString() = "" Then

                    ElseIf Not MySQL_Account.Connect(ResourceManager.GetString("m0119") & SqlText(row_good.Cells(BarcodeCol.Name).Value) & "'," &
                      SQL_Good.Rows(0).Item("GoodID") & ResourceManager.GetString("i0175"), False, True, False, 30UI, False, False) Then
                        MsgBox(ResourceManager.GetString("m0121") & row_good.Cells(BarcodeCol.Name).Value, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, ResourceManager.GetString("t0013"))
                    End If
                    Select Case result
                        ' For a Yes answer, Good_ID_L1 is looked up by topic and numeric type ID,
                        ' and the new GoodID is linked to it. A link failure shows
                        ' MySQL_Account.messagebox.
                        Case MsgBoxResult.Yes
                            SQL_GoodsRecord_BarcodeL1 = MySQL_Account.Connect(ResourceManager.GetString("i0176") &
                              SqlText(row_good.Cells(GoodTopicCol.Name).Value) &
                              ResourceManager.GetString("i0184") &
                               GoodType_id &
                               ResourceManager.GetString("i0177"), True, True, False, 30UI, False, True)
                            If Not MySQL_Account.Connect(ResourceManager.GetString("m0122") &
                             SQL_Good.Rows(0).Item("GoodID") & ResourceManager.GetString("m0070") &
                              SQL_GoodsRecord_BarcodeL1.Rows(0).Item("Good_ID_L1") & ResourceManager.GetString("i0177"), False, True, False, 30UI, False, True) Then
                                MsgBox(MySQL_Account.messagebox, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, ResourceManager.GetString("t0013"))
                            End If
                    End Select

                End If
            Catch ex As Exception
                ' Reports the row index and the exception message, marks the run as failed, and
                ' continues with the next row instead of stopping.
                MsgBox(import_dgv_good_count.ToString + ResourceManager.GetString("m0070") + ex.Message, MsgBoxStyle.OkOnly)
                ImportDatagrid = False
            End Try
            ' Incremented outside the Try, so failed rows also advance the progress.
            import_dgv_good_count += 1
        Next
        ' Closing statement for the goods phase, paired with the one sent before the loop.
        MySQL_Account.Connect(ResourceManager.GetString("i0178"), False, True, True, 30UI, False, True)

        ' Success requires that no goods row threw. Only then is ImportFinished set, so the timer
        ' closes the form; otherwise a message is shown and the form stays open.
        If ImportDatagrid Then
            MsgBox(ResourceManager.GetString("i0179"), MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Message1.i0125)
            ImportFinished = True
        Else
            Select Case MsgBox(ResourceManager.GetString("m0123"), MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, ResourceManager.GetString("t0013"))
            End Select
        End If


        Return True
    End Function

    ''' <summary>
    ''' Returns an empty string for Nothing or DBNull and doubles every single quote so the value
    ''' can sit inside a single-quoted SQL literal. For example, O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlText(value As Object) As String
        If value Is Nothing OrElse value Is DBNull.Value Then Return ""
        Return value.ToString().Replace("'", "''")
    End Function
End Class
End Namespace
