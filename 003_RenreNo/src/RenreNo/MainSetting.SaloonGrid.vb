' Binds the saloon list to the saloon grid and, with an extra all-saloons entry, to the table
' grid's saloon column and the saloon combo box, whose state follows the row count. Also guards
' clearing discount plans behind a check of the criteria table.
Imports RenreNo.modEnumClass
Imports RenreNo.DSSale
Imports CalraRel.Model
Imports System.Security.Cryptography
Namespace RenreNo
Partial Public Class MainSetting
    Inherits System.Windows.Forms.Form

    Private Sub BindDGVSaloon()
        Dim dt As DataTable = getdata(sqlallsaloon, True, True, True, 30UI, False, True)
        ' CopyToDataTable builds a separate table, so the all-areas row added below never shows in
        ' the area grid. If every row has del = 1, an empty copy of the table is shown.
        If dt.Rows.Count > 0 Then
            'แสดงเฉพาะข้อมูลที่ไม่ถูกลบ
            Me.DGVSaloon.DataSource = If(dt.Select("del = 0").Length > 0, dt.Select("del = 0").CopyToDataTable(), dt.Clone())
        Else
            Dim dti As DataTable = getdata(sqlallsaloon, True, True, True, 30UI, False, True)

            Me.DGVSaloon.DataSource = dti
        End If

        'Saloon in DGVTable
        Me.CBSaloon.BindingContext = New BindingContext()
        ' The all-saloons row has a null ID, so choosing it in the combo or the column yields
        ' DBNull.
        Dim drt As DataRow = dt.NewRow
        drt(rname(fieldnamelist.name)) = caption(captionenum.allsaloon)
        drt(rname(fieldnamelist.ID)) = DBNull.Value
        dt.Rows.Add(drt)
        SaloonIDColTable.DisplayMember = rname(fieldnamelist.name)
        SaloonIDColTable.ValueMember = rname(fieldnamelist.ID)
        SaloonIDColTable.DataSource = dt
        ' A fresh BindingContext keeps the combo's current row separate from the column bound to
        ' the same table.
        Me.CBSaloon.BindingContext = New BindingContext()
        CBSaloon.DisplayMember = rname(fieldnamelist.name)
        CBSaloon.ValueMember = rname(fieldnamelist.ID)
        CBSaloon.DataSource = dt

        ' Counts include the added row: 1 means no saloon rows were loaded, 2 means exactly one,
        ' which sits at index 0 and is preselected and locked.
        If dt.Rows.Count = 1 Then
            Me.CBSaloon.Enabled = False
        ElseIf dt.Rows.Count = 2 Then
            Me.CBSaloon.SelectedIndex = 0
            Me.CBSaloon.Enabled = False

            Me.DGVTable.Columns.Item(SaloonIDColTable.Name).ReadOnly = True
        Else
            ' With several saloons the combo starts on the all-saloons entry.
            Me.CBSaloon.SelectedValue = DBNull.Value
            Me.CBSaloon.Enabled = True
            Me.DGVTable.Columns.Item(SaloonIDColTable.Name).ReadOnly = False
        End If
    End Sub

    Private Sub Butt_ClearDiscountPlan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_ClearDiscountPlan.Click
        ' If any criteria row has iuse = '1', the user is told to switch off automatic discount
        ' criteria first and nothing is cleared.
        If getdata("select iuse from tabalcriteria where iuse = '1' ", False, True, True, 30UI, False, True) Then
            MsgBox("กรุณาปิดใช้งานเงื่อนไขการนำส่วนลดมาใช้อัตโนมัติทั้งหมดก่อนทำการล้่างข้อมูล   ", MsgBoxStyle.MsgBoxRtlReading, caption(captionenum.alertname))
            Exit Sub
        End If

        MsgBox("ยืนยันการล้างข้อมูลหรือไม่                                               ", (MsgBoxStyle.Exclamation _
                                 + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading), caption(captionenum.alertname))
    End Sub

End Class
End Namespace
