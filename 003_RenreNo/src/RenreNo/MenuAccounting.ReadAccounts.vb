' Loads lookup data for an accounting form and prepares its grids. Each Read routine calls
' SetTable and, when a table comes back, copies its rows into a module-level typed array sized to
' the row count, putting defaults in place of DBNull. LoadComoBox binds combo columns to ledger
' and personnel tables, and UpdateAllColumnDisplayIndexs orders and hides treasury grid columns
' from saved lists. That ordering treats LstColName_DGV, IsVisible_DGV and LstColIndex_DGV as
' parallel lists that share one position per column name.
Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Two passes over the columns. The first counts frozen columns into Frozen_1. The second
    ''' places frozen columns at 0, 1, 2… in their collection order. An unfrozen column whose saved
    ''' index is 0 goes to Frozen_1, the first slot after the frozen block, and any other unfrozen
    ''' column takes its saved index. For example, with two frozen columns those go to 0 and 1, and
    ''' an unfrozen column saved at 0 lands at 2.
    ''' </summary>
    Private Sub UpdateAllColumnDisplayIndexs()
        If LstColName_DGV IsNot Nothing Then
            ' NotFrozen_0 is the running display index for frozen columns; Frozen_1 ends up as the
            ' frozen-column count.
            Dim NotFrozen_0 As Integer = 0, Frozen_1 As Integer = 0
            For Idx As Integer = 0 To DGV_Treasury.Columns.Count - 1
                If DGV_Treasury.Columns(Idx).Frozen Then Frozen_1 += 1
            Next
            For Index As Integer = 0 To DGV_Treasury.Columns.Count - 1
                Dim IndexColumn As Integer = LstColName_DGV.FindIndex(Function(Find) Find = DGV_Treasury.Columns(Index).Name)
                If IndexColumn > -1 AndAlso Not DGV_Treasury.Columns(Index).HeaderText.Contains(Master_Const.Commission) Then
                    ' Only ever hides a column; a saved True leaves the current Visible value
                    ' unchanged.
                    If Not IsVisible_DGV(IndexColumn) Then DGV_Treasury.Columns(Index).Visible = IsVisible_DGV(IndexColumn)
                    If DGV_Treasury.Columns(Index).Frozen Then
                        DGV_Treasury.Columns(Index).DisplayIndex = NotFrozen_0
                        NotFrozen_0 += 1
                    Else
                        If LstColIndex_DGV(IndexColumn) = 0 Then
                            DGV_Treasury.Columns(Index).DisplayIndex = Frozen_1
                        Else
                            DGV_Treasury.Columns(Index).DisplayIndex = LstColIndex_DGV(IndexColumn)
                        End If
                    End If
                Else
                    ' Columns missing from the saved name list, or whose header contains the
                    ' commission text, are always hidden; 0 converts to False.
                    DGV_Treasury.Columns(Index).Visible = 0
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Each call creates a new ToolTip and attaches balloon tips to the print and upload buttons;
    ''' both print buttons share the same text.
    ''' </summary>
    Private Sub LoadToolTip()
        Dim ToolTiper As New ToolTip
        ToolTiper.UseFading = True: ToolTiper.UseAnimation = True
        ToolTiper.IsBalloon = True: ToolTiper.ShowAlways = True
        ToolTiper.AutoPopDelay = 5000: ToolTiper.InitialDelay = 1000
        ToolTiper.ReshowDelay = 500: ToolTiper.IsBalloon = True
        ToolTiper.SetToolTip(PrintButt_Doc, Print_Text)
        ToolTiper.SetToolTip(Butt_Print_Treasury, Print_Text)
        ToolTiper.SetToolTip(AddDocsButt_Doc, c_Asnad_Upload_HtmlTip)
    End Sub

    ''' <summary>
    ''' Appends blank rows to each lookup table so grid cells holding an empty or unset key still
    ''' match a combo item and show an empty name.
    ''' </summary>
    Private Sub LoadComoBox()
        Dim DT As DataTable
        DT = SetTable(TblName_Ledger, True, True, True, 30, False, True)

        Dim dr As DataRow
        ' A blank row keyed by Guid.Empty and code 0 lets cells whose ledger code is 0 display
        ' empty.
        dr = DT.NewRow
        dr(Master_Const.col_ID) = Guid.Empty
        dr(Master_Const.col_cConst_Code) = 0
        dr(Master_Const.col_Name) = String.Empty
        DT.Rows.Add(dr)

        ' A second blank row with DBNull keys matches cells whose value is null.
        dr = DT.NewRow
        dr(Master_Const.col_ID) = DBNull.Value
        dr(Master_Const.col_cConst_Code) = DBNull.Value
        dr(Master_Const.col_Name) = String.Empty
        DT.Rows.Add(dr)

        LedgerIDCol.DataSource = DT
        LedgerIDCol.ValueMember = Master_Const.col_cConst_Code
        LedgerIDCol.DisplayMember = Master_Const.col_Name

        ' MarketerCodeCol is bound to the same table instance as LedgerIDCol, including both blank
        ' rows.
        MarketerCodeCol.DataSource = DT
        MarketerCodeCol.DisplayMember = Master_Const.col_Name
        MarketerCodeCol.ValueMember = PersonelID

        ' DT is reassigned to the personnel table; the ledger columns keep their reference to the
        ' earlier table.
        DT = SetTable(TblName_Personal, True, True, True, 30, False, True)

        dr = DT.NewRow
        dr(PersonelID) = DBNull.Value
        dr(Master_Const.col_Name) = String.Empty
        DT.Rows.Add(dr)

        PersonalIDCol_Factore.DataSource = DT
        PersonalIDCol_Factore.ValueMember = PersonelID
        PersonalIDCol_Factore.DisplayMember = Master_Const.col_Name

    End Sub

    ''' <summary>
    ''' Returns False when SetTable gives Nothing or when any step throws; the exception is shown
    ''' through ShowError first. On success DT_Codding, Ary_DT_Coding and the six filtered tables
    ''' are all replaced.
    ''' </summary>
    Public Function ReadCoding() As Boolean
        Try
            Dim DT As DataTable = SetTable(TblNameCoding, True, False, False, 30, False, True)
            Dim Idx As Integer = 0
            If DT Is Nothing Then Return False
            DT_Codding = DT
            Dim Len As Integer = DT.Rows.Count - 1
            ' The upper bound is Count - 1, so an empty table gives Len = -1, an empty array, and
            ' a skipped loop.
            Ary_DT_Coding = New DT_Columns(Len) {}
            While Idx <= Len
                With DT.Rows(Idx)
                    Ary_DT_Coding(Idx).ID = .Item(Master_Const.col_ID)
                    Ary_DT_Coding(Idx).Num = If(.Item(Master_Const.Num) Is DBNull.Value, 0, .Item(Master_Const.Num))
                    Ary_DT_Coding(Idx).Name = .Item(Master_Const.col_Name)
                    ' A null ParentCode is stored as 5.
                    Ary_DT_Coding(Idx).ParentCode = If(.Item(Master_Const.col_ParentCode) Is DBNull.Value, 5, .Item(Master_Const.col_ParentCode))
                    Ary_DT_Coding(Idx).Desc = If(.Item(Master_Const.col_Desc) Is DBNull.Value, String.Empty, .Item(Master_Const.col_Desc))
                    Ary_DT_Coding(Idx).MainCode = If(.Item(Master_Const.col_MainCode) Is DBNull.Value, 0, .Item(Master_Const.col_MainCode))
                    ' LevelCode is True when ParentCode is null or equals 4. A null row therefore
                    ' gets ParentCode 5 but LevelCode True.
                    Ary_DT_Coding(Idx).LevelCode = .Item(Master_Const.col_ParentCode) Is DBNull.Value OrElse .Item(Master_Const.col_ParentCode) = 4
                    Ary_DT_Coding(Idx).IsActive = If(.Item(Master_Const.col_IsActive) Is DBNull.Value, True, .Item(Master_Const.col_IsActive))
                    Ary_DT_Coding(Idx).cCode_IsFactor = If(.Item(Master_Const.cCode_IsFactor) Is DBNull.Value, True, .Item(Master_Const.cCode_IsFactor))
                End With
                Idx += 1
            End While
            ' Splits the coding rows by parent code using the HasSubColumns values.
            ' CopyToDataTable throws when a filter matches no rows, which sends control to the
            ' Catch and returns False.
            DT_Parent_Parent_ = DT_Codding.Select(Master_Const.col_ParentCode & " = " & HasSubColumns.Has2SubColumns).CopyToDataTable
            DT_Parent_ = DT_Codding.Select(Master_Const.col_ParentCode & " = " & HasSubColumns.Has1SubColumn).CopyToDataTable
            DT_Ledger_ = DT_Codding.Select(Master_Const.col_ParentCode & " = " & HasSubColumns.HasNoSubColumn).CopyToDataTable
            DT_Parent_Parent = DT_Codding.Select(Master_Const.col_ParentCode & " = " & HasSubColumns.ParentOftheMainCode).CopyToDataTable
            ' Parent and ledger tables come from their own sources rather than from filtering
            ' DT_Codding.
            DT_Parent = SetTable(TblNameCoding_Parent, True, False, False, 30, False, True)
            DT_Ledger = SetTable(TblNameCoding_Ledger, True, False, False, 30, False, True)
        Catch ex As Exception
            ShowError(ex, True)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' When SetTable returns Nothing, BankCodes and Const_Bank keep their previous contents. Each
    ''' bank's ID is taken from the Num column.
    ''' </summary>
    Public Sub ReadBank()
        Dim DT As DataTable = SetTable(TblName_Bank, True, False, False, 30, False, True)
        Dim Idx As Integer = 0
        If DT IsNot Nothing Then
            BankCodes = DT
            Const_Bank = New Const_DT_Coding(DT.Rows.Count - 1) {}
            While Idx <= DT.Rows.Count - 1
                With DT.Rows(Idx)
                    Const_Bank(Idx).ID = .Item(Master_Const.col_Num)
                    Const_Bank(Idx).Name = .Item(Master_Const.col_Name)
                End With
                Idx += 1
            End While
        End If
    End Sub

    ''' <summary>
    ''' IsActive defaults to False here, whereas the coding and detail-account readers default it to
    ''' True. Numeric fields default to 0.
    ''' </summary>
    Public Sub ReadAccount()
        Dim DT As DataTable = SetTable(TblNameBankChartAccount, True, False, False, 30, False, True)
        Dim Idx As Integer = 0
        If DT IsNot Nothing Then
            Const_Bank_DT = New Const_DT_BankChartAccount(DT.Rows.Count - 1) {}
            While Idx <= DT.Rows.Count - 1
                With DT.Rows(Idx)
                    Const_Bank_DT(Idx).ID = .Item(Master_Const.col_ColNum)
                    Const_Bank_DT(Idx).Name = .Item(Master_Const.col_Name)
                    Const_Bank_DT(Idx).IsActive = If(.Item(Master_Const.col_IsActive) IsNot DBNull.Value, .Item(Master_Const.col_IsActive), False)
                    Const_Bank_DT(Idx).EditData = If(.Item(Master_Const.col_EditData) Is DBNull.Value, False, .Item(Master_Const.col_EditData))
                    Const_Bank_DT(Idx).IsDeposit = If(.Item(Master_Const.col_IsDepoist) Is DBNull.Value, 0, .Item(Master_Const.col_IsDepoist))
                    Const_Bank_DT(Idx).BankNum = If(.Item(Master_Const.col_Num) Is DBNull.Value, 0, .Item(Master_Const.col_Num))
                    Const_Bank_DT(Idx).BankColumnNum = If(.Item(Master_Const.col_BankColumMum) Is DBNull.Value, 0, .Item(Master_Const.col_BankColumMum))

                End With
                Idx += 1
            End While
        End If
        ' The change flag is set even when no table was read.
        Coding_Changed = True
    End Sub

    ''' <summary>
    ''' A Nothing table leaves DT_DetailAccount and Const_DetailAccount as they were, but
    ''' Coding_Changed is still set.
    ''' </summary>
    Public Sub ReadDetailAccount()
        Dim DT As DataTable = SetTable(TblNameDetailAccount, True, False, False, 30, False, True)
        If DT Is Nothing Then

        Else
            Dim Idx As Integer = 0
            DT_DetailAccount = DT
            Const_DetailAccount = New Const_DT_DetailAccount(DT.Rows.Count - 1) {}
            With DT
                While Idx <= .Rows.Count - 1
                    With .Rows(Idx)
                        ' ID comes from the constant-code column, while Num is read separately;
                        ' RefID and Name are copied without a DBNull check.
                        Const_DetailAccount(Idx).ID = .Item(Master_Const.col_cConst_Code)
                        Const_DetailAccount(Idx).Num = If(.Item(Master_Const.col_Num) Is DBNull.Value, 0, .Item(Master_Const.col_Num))
                        Const_DetailAccount(Idx).DataType = If(.Item(Master_Const.col_DataType) Is DBNull.Value, 0, .Item(Master_Const.col_DataType))
                        Const_DetailAccount(Idx).RefID = .Item(Master_Const.col_RefID)
                        Const_DetailAccount(Idx).Name = .Item(Master_Const.col_Name)
                        Const_DetailAccount(Idx).MainCode = If(.Item(Master_Const.col_cConcat_MainCode) IsNot DBNull.Value, .Item(Master_Const.col_cConcat_MainCode), 0)
                        Const_DetailAccount(Idx).IsActive = If(.Item(Master_Const.col_IsActive) Is DBNull.Value, True, .Item(Master_Const.col_IsActive))
                        ' Level takes the element at index 0 of the stored value rather than the
                        ' whole value, and 0 when the value is null.
                        Const_DetailAccount(Idx).Level = If(.Item(Master_Const.col_Level) Is DBNull.Value, 0, .Item(Master_Const.col_Level)(0))

                    End With
                    Idx += 1
                End While
            End With
        End If
        Coding_Changed = True
    End Sub

End Class
End Namespace
