Imports System.Data.SqlClient

Partial Public Class ChangeAppset1
    Inherits System.Windows.Forms.Form

    Friend WithEvents S_tozihat_Button As System.Windows.Forms.Button
    Friend WithEvents Save1_Button As System.Windows.Forms.Button
    Friend WithEvents Select1_Button As System.Windows.Forms.Button
    Friend WithEvents Connection_New_Server As System.Windows.Forms.TextBox
    Friend WithEvents Connection_New_Database As System.Windows.Forms.TextBox
    Friend WithEvents Connection_New_UserID As System.Windows.Forms.TextBox
    Friend WithEvents Connection_New_Password As System.Windows.Forms.TextBox
    Friend WithEvents Connection_New_Folder As System.Windows.Forms.TextBox
    Friend WithEvents Label_Folder_New_Password As System.Windows.Forms.TextBox
    Friend WithEvents Select2_Button As System.Windows.Forms.Button
    Friend WithEvents Save2_Button As System.Windows.Forms.Button
    Friend WithEvents Connection_Old_Server As System.Windows.Forms.TextBox
    Friend WithEvents Connection_Old_Database As System.Windows.Forms.TextBox
    Friend WithEvents Select3_Button As System.Windows.Forms.Button
    Friend WithEvents Save3_Button As System.Windows.Forms.Button
    Friend WithEvents Connection_Old_UserID As System.Windows.Forms.TextBox
    Friend WithEvents Save4_Button As System.Windows.Forms.Button
    Friend WithEvents Connection_Old_Password As System.Windows.Forms.TextBox
    Friend WithEvents Save5_Button As System.Windows.Forms.Button
    Friend WithEvents Combo_Registry As System.Windows.Forms.ComboBox
    Friend WithEvents Combo_Client As System.Windows.Forms.ComboBox
    Friend WithEvents Combo_Registry_copy As System.Windows.Forms.ComboBox
    Friend WithEvents Combo_Client_copy As System.Windows.Forms.ComboBox
    Friend WithEvents Combo_Registry_repeat_copy As System.Windows.Forms.ComboBox
    Friend WithEvents Combo_Registry_repeat As System.Windows.Forms.ComboBox
    Friend WithEvents check_move_folder As System.Windows.Forms.CheckBox
    Friend WithEvents Select4_Button As System.Windows.Forms.Button
    Friend WithEvents Check_Select8 As System.Windows.Forms.CheckBox
    Friend WithEvents Check_Select7 As System.Windows.Forms.CheckBox
    Friend WithEvents Select6_Button As System.Windows.Forms.Button
    Friend WithEvents Check_Select6 As System.Windows.Forms.CheckBox
    Friend WithEvents Check_Select5 As System.Windows.Forms.CheckBox
    Friend WithEvents Select5_Button As System.Windows.Forms.Button
    Friend WithEvents Combo_Client1 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo_Registry1 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo_Client_Repeat1 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo_Registry_repeat1 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo_Select5 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo_Select4 As System.Windows.Forms.ComboBox
    Friend WithEvents check4autokey_copy As System.Windows.Forms.CheckBox
    Friend WithEvents Check_Key_Copy As System.Windows.Forms.CheckBox
    Friend WithEvents Button_Totlacommand As System.Windows.Forms.Button
    Friend WithEvents Save_Key_Copy_Button As System.Windows.Forms.Button
    Friend WithEvents Combo_Client_Repeat_copy As System.Windows.Forms.ComboBox
    Friend WithEvents Combo_Client_Repeat As System.Windows.Forms.ComboBox

    Private Sub PrepareCombos()
        ' Each combo gets its own call rather than a shared list. Combos bound to the same list
        ' instance share one position in the form's BindingContext, so selecting in one would
        ' change the other.
        Combo_Registry.DataSource = Combos_DataSource()
        Combo_Registry.ValueMember = StringTable.GetString(20391)
        Combo_Registry.DisplayMember = StringTable.GetString(20380)

        Combo_Client.DataSource = Combos_DataSource()
        Combo_Client.ValueMember = StringTable.GetString(20391)
        Combo_Client.DisplayMember = StringTable.GetString(20380)

        Combo_Client_Repeat.DataSource = CombosRepeat_DataSource()
        Combo_Client_Repeat.ValueMember = StringTable.GetString(20391)
        Combo_Client_Repeat.DisplayMember = StringTable.GetString(20380)
        Combo_Client_Repeat_copy.DataSource = CombosRepeat_DataSource()
        Combo_Client_Repeat_copy.ValueMember = StringTable.GetString(20391)
        Combo_Client_Repeat_copy.DisplayMember = StringTable.GetString(20380)

        Combo_Client_copy.DataSource = CombosCopy_DataSource()
        Combo_Client_copy.ValueMember = StringTable.GetString(20391)
        Combo_Client_copy.DisplayMember = StringTable.GetString(20380)

        Combo_Registry_copy.DataSource = CombosCopy_DataSource()
        Combo_Registry_copy.ValueMember = StringTable.GetString(20391)
        Combo_Registry_copy.DisplayMember = StringTable.GetString(20380)

        Combo_Registry_repeat.DataSource = CombosRepeatCopy_DataSource()
        Combo_Registry_repeat.ValueMember = StringTable.GetString(20391)
        Combo_Registry_repeat.DisplayMember = StringTable.GetString(20380)
        Combo_Registry_repeat_copy.DataSource = CombosRepeatCopy_DataSource()
        Combo_Registry_repeat_copy.ValueMember = StringTable.GetString(20391)
        Combo_Registry_repeat_copy.DisplayMember = StringTable.GetString(20380)

        Combo_Registry1.DataSource = Combos1_DataSource()
        Combo_Registry1.ValueMember = StringTable.GetString(20391)
        Combo_Registry1.DisplayMember = StringTable.GetString(20380)

        Combo_Client1.DataSource = Combos1_DataSource()
        Combo_Client1.ValueMember = StringTable.GetString(20391)
        Combo_Client1.DisplayMember = StringTable.GetString(20380)

        Combo_Registry_repeat1.DataSource = Combos1_DataSource()
        Combo_Registry_repeat1.ValueMember = StringTable.GetString(20391)
        Combo_Registry_repeat1.DisplayMember = StringTable.GetString(20380)

        Combo_Client_Repeat1.DataSource = Combos1_DataSource()
        Combo_Client_Repeat1.ValueMember = StringTable.GetString(20391)
        Combo_Client_Repeat1.DisplayMember = StringTable.GetString(20380)

        My.Forms.ChangeAppset1.Close()
        Dim dr As DialogResult = My.Forms.ChangeAppset1.ShowDialog()
        OpenFileDialog1.Filter = StringTable.GetString(9948)
        OpenFileDialog1.RestoreDirectory = False
        Connection_New_Server.Text = OpenFileDialog1.DefaultExt

        ' Every control and the form height move by the same 200 pixels. Changing one amount
        ' without the other leaves a gap or clips the bottom controls.
        If My.Forms.ChangeAppset1.Connection_New_Server.Text = StringTable.GetString(2629) Then
            For Each cnt As Control In Me.Controls
                cnt.Location = New Point(cnt.Location.X, cnt.Location.Y - 200)
            Next
            Me.Size = New Size(Size.Width, Size.Height - 200)
        End If

        ' For this role the controls are only hidden. Nothing is disabled or removed.
        If theLoginRoll = LoginRoll.TELBEBEX Then
            Select4_Button.Visible = False
            Combo_Select4.Visible = False
            Combo_Select5.Visible = False
            Select5_Button.Visible = False
            Check_Select5.Visible = False
            Check_Select6.Visible = False
            Select6_Button.Visible = False
            Check_Select7.Visible = False
            Check_Select8.Visible = False
            Button_Totlacommand.Visible = False
            check4autokey_copy.Visible = False
            Check_Key_Copy.Visible = False
            Save_Key_Copy_Button.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Each Enter saves the current field through the button paired with it and then moves focus to
    ''' the next field. Fields are matched by Name, so control names must stay distinct.
    ''' </summary>
    Private Sub SaveOnEnter(ByVal sender As TextBox, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            If sender.Name = Connection_New_Database.Name Then
                ' Save_Click receives Nothing as its event args, so it can tell the field apart
                ' only by the sender button.
                Save_Click(Save3_Button, Nothing)
                Connection_New_UserID.Focus()
            ElseIf sender.Name = Connection_New_UserID.Name Then
                Me.Save_Click(S_tozihat_Button, Nothing)
                Connection_New_Password.Focus()
            ElseIf sender.Name = Connection_New_Password.Name Then
                Save_Click(Save1_Button, Nothing)
                Connection_New_Folder.Focus()
            ElseIf sender.Name = Connection_New_Folder.Name Then
                Me.Save_Click(Select1_Button, Nothing)
                Label_Folder_New_Password.Focus()
            ElseIf sender.Name = Label_Folder_New_Password.Name Then
                Me.Save_Click(Select2_Button, Nothing)
                check_move_folder.Focus()
            ElseIf sender.Name = Connection_Old_Server.Name Then
                Save_Click(Save2_Button, Nothing)
                Connection_Old_Database.Focus()
            ElseIf sender.Name = Connection_Old_Database.Name Then
                Me.Save_Click(Select3_Button, Nothing)
                Combo_Registry_repeat.Focus()
            ElseIf sender.Name = Connection_Old_UserID.Name Then
                Me.Save_Click(Save4_Button, Nothing)
                Connection_Old_Password.Focus()
            ElseIf sender.Name = Connection_Old_Password.Name Then
                Save_Click(Save5_Button, Nothing)
                Combo_Registry.Focus()
            End If
        End If
    End Sub
End Class
