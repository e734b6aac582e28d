Imports System.Data.SqlClient

Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' BorderedReportView runs only when FormLoading is True and FormLoaded is still False, so
    ''' FormLoaded turns that setup into a one-time step for this instance.
    ''' </summary>
    Dim FormLoading As Boolean
    Dim FormLoaded As Boolean
    Dim bgrid_Warehouse As DataTable
    Dim bgrid_MainInventory As DataTable

    Dim bl_AddInventory As Boolean
    Dim bl_AddToCost As Boolean
    Dim bl_RemoveInventory As Boolean

    Private Sub MenuAccounting_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        KeyPreview = True

        ' The column must exist before it is indexed, and the inner check skips a column whose
        ' Name is empty.
        If ANS.HaveAccess(LangLocalLine(33151)) AndAlso DGVDoc_Doc.Columns.Contains(VerifyCol_Doc.Name) Then
            If VerifyCol_Doc.Name <> "" Then DGVDoc_Doc.Columns(VerifyCol_Doc.Name).Visible = True
        End If

        If Not ANS.HaveAccess(LangLocalLine(328881)) Then
            BalanceButt.Visible = False
            ProfitandLossButt.Visible = False
        End If
        If Not ANS.HaveAccess(LangLocalLine(328908)) Then
            FactureButt.Visible = False
            TabControl1.TabPages.Remove(Tab_Facture)
        End If
        If Not ANS.HaveAccess(LangLocalLine(119612)) Then
            ChequeButt.Visible = False
            TabControl1.TabPages.Remove(Tab_Treasury)
        End If
        If Not ANS.HaveAccess(LangLocalLine(328947)) Then
            PrimarySettingButt.Visible = False
            TabControl1.TabPages.Remove(TabPrimarySetting)
        End If
        If Not ANS.HaveAccess(LangLocalLine(328972)) Then
            CodingsButt.Visible = False
            TabControl1.TabPages.Remove(TabCodings)
        End If
        If Not ANS.HaveAccess(LangLocalLine(328997)) Then
            ConvertButt.Visible = False
            TabControl1.TabPages.Remove(TabConvert)
        End If
        If Not ANS.HaveAccess(LangLocalLine(329036)) Then
            SearchDelDocButt_Doc.Visible = False
        End If
        If Not ANS.HaveAccess(LangLocalLine(194324)) Then
            Butt_Warehousing.Visible = False
            TabControl1.TabPages.Remove(TabWarehousing)
        Else
            'اگر حسابدار باشد
            If Not ANS.HaveAccess(LangLocalLine(328881)) Then
                RB_Number.Checked = True
            End If
        End If
        If Not ANS.HaveAccess(LangLocalLine(33201)) Then
            ResetDocNumberButt.Visible = False
        End If
        ' Visibility is assigned from the access result, so the button is shown or hidden either
        ' way.
        SaveChequeButt.Visible = ANS.HaveAccess(LangLocalLine(329059))
        If Not ANS.HaveAccess(LangLocalLine(329080)) Then
            TabControl_Docs.TabPages.Remove(TabPage_Docs)
            CB_Docs.Visible = False
            Butt_Doc.Visible = False
            DGV_Facture.Columns(DocRegCol.Name).Visible = False
        End If
        If Not ANS.HaveAccess(LangLocalLine(2469)) Then
            If ANS.HaveAccess(LangLocalLine(329080)) Then
                CB_Docs.Visible = False
            End If
        End If
        If Not ANS.HaveAccess(LangLocalLine(194305)) Then
            DGV_MainInventory.Columns(ProduceCol.Name).Visible = False
            DGV_MainInventory.Columns(CalCol.Name).Visible = False
            DGV_Inventory.Columns(CalCol_Stuff.Name).Visible = False
            Butt_ResetWarehouse.Visible = False
        End If
        ' This uses the same 328881 access that hides both balance and profit buttons above.
        If Not ANS.HaveAccess(LangLocalLine(328881)) Then TabControl1.TabPages.Remove(TabPage_BalanceCostBenefit)

        If ANS.HaveAccess(LangLocalLine(194324)) Then
            bgrid_Warehouse = BRCSD.selectA(LangLocalLine(329121), True, True, True, 30, False, True)
            If bgrid_Warehouse IsNot Nothing Then bgrid_MainInventory = BRCSD.selectA(LangLocalLine(329263), True, True, True, 30, False, True)
            If bgrid_Warehouse Is Nothing Then
                ' Each Contains guard is needed because the access checks above may already have
                ' removed the page.
                If TabControl1.TabPages.Contains(Tab_Facture) Then TabControl1.TabPages.Remove(Tab_Facture)
                If TabControl1.TabPages.Contains(TabConvert) Then TabControl1.TabPages.Remove(TabConvert)
                If TabControl1.TabPages.Contains(TabCodings) Then TabControl1.TabPages.Remove(TabCodings)
                If TabControl1.TabPages.Contains(Tab_Treasury) Then TabControl1.TabPages.Remove(Tab_Treasury)
                If TabControl1.TabPages.Contains(TabWarehousing) Then TabControl1.TabPages.Remove(TabWarehousing)
                If TabControl1.TabPages.Contains(TabPrimarySetting) Then TabControl1.TabPages.Remove(TabPrimarySetting)
                If TabControl1.TabPages.Contains(TabPage_BalanceCostBenefit) Then TabControl1.TabPages.Remove(TabPage_BalanceCostBenefit)
                If TabControl1.TabPages.Contains(Tab_Doc) Then TabControl1.TabPages.Remove(Tab_Doc)
            Else
                ' Example: a warehouse table with 0 rows hides RB_Good and leaves its Checked
                ' state as it was; with 3 rows, RB_Good is shown and checked.
                If bgrid_Warehouse.Rows.Count = 0 Then
                    RB_Good.Visible = False
                Else
                    RB_Good.Visible = True
                    RB_Good.Checked = True
                End If
            End If
            If bgrid_MainInventory Is Nothing OrElse bgrid_MainInventory.Rows.Count = 0 Then
                RB_Ingredient.Visible = False
                RB_Good.Visible = False
            Else
                ' If the warehouse table was empty, the user is locked into ingredient mode. For
                ' example, with 0 warehouse rows and 5 inventory rows, RB_Ingredient is checked
                ' and both buttons are hidden so the choice cannot be changed.
                If Not RB_Good.Checked Then
                    RB_Ingredient.Checked = True
                    RB_Ingredient.Visible = False
                    RB_Good.Visible = False
                End If
            End If
            Dim fx As New FormatDGV(DGV_Stuff)
            Dim fx2 As New FormatDGV(DGV_Inventory)
        End If
        ' These flags are only ever set to True here, so a missing right leaves the field's
        ' default of False.
        If ANS.HaveAccess(LangLocalLine(329395)) Then bl_AddInventory = True 'افزودن فاکتور با موجودی
        If ANS.HaveAccess(LangLocalLine(329418)) Then bl_AddToCost = True  'افزودن فاکتور به اسناد
        If ANS.HaveAccess(LangLocalLine(329445)) Then bl_RemoveInventory = True 'حذف از موجودی انبار با ثبت فاکتور

        If Not ANS.HaveAccess(LangLocalLine(329488)) Then DGV_Treasury.Columns(DocRegColTreasury.Name).Visible = False

        If Not ANS.HaveAccess(LangLocalLine(102798)) Then
            Butt_Save_Treasury.Visible = False
        End If
        If Not ANS.HaveAccess(LangLocalLine(329507)) Then
            DGV_Treasury.Columns(EditColTreasury.Name).Visible = False
            DGV_Treasury.Columns(DelColTreasury.Name).Visible = False
        End If

        If Not ANS.HaveAccess(LangLocalLine(329532)) Then
            RBRecievable.Checked = True
            Panel4.Visible = False
        End If
        ' Uses And rather than AndAlso, so all five HaveAccess calls are evaluated. A user with
        ' the first right and none of the other four is locked into the payable, staff and
        ' due-date view, with the filter controls hidden.
        If ANS.HaveAccess(LangLocalLine(2598)) And Not ANS.HaveAccess(LangLocalLine(329532)) And
            Not ANS.HaveAccess(LangLocalLine(102798)) And Not ANS.HaveAccess(LangLocalLine(329507)) And
            Not ANS.HaveAccess(LangLocalLine(329488)) Then
            RBPayable.Checked = True
            Panel4.Visible = False
            CB_Staff.Checked = True
            CB_Staff.Enabled = False
            RB_DuoDate.Checked = True
            GroupBox1.Visible = False
            Butt_UnifyDoc.Visible = False
        End If

        ' Without the right, only the header text of the column changes; the column itself stays
        ' visible.
        If Not ANS.HaveAccess(LangLocalLine(329555)) Then DGV_Facture.Columns(Col_Cancel.Name).HeaderText = LangLocalLine(329582)

        ' This runs only when every page of TabControl1 was removed by the checks above. The timer
        ' is started at 100 ms, and DoEvents processes pending messages before the load continues.
        If TabControl1.TabPages.Count = 0 Then
            TimerAccounting.Enabled = True
            TimerAccounting.Interval = 100
            TimerAccounting.Start()
            Application.DoEvents()
        End If

        If FormLoading And Not FormLoaded Then
            FormLoaded = True
            BorderedReportView()
        End If

        ' Runs on every load, after all visibility changes above.
        FormStyle()

    End Sub

End Class
End Namespace
