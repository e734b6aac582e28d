' Declares, on a Windows Forms form, the controls it keeps as fields: buttons, text boxes, numeric
' spinners, two radio buttons and a combo box. Each field is Friend WithEvents, so other parts of
' the class can attach handlers with Handles clauses, and assigning a different control to a field
' moves those handlers onto it. Each field holds Nothing until a control instance is assigned, so
' handler code that runs before then must not touch it.
Partial Public Class ChangeAppset
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The buttons are grouped by the suffixes _p1 to _p6. Every group has a cancel and a next
    ''' button, but only _p2 to _p5 declare a back button.
    ''' </summary>
    Friend WithEvents cancel_p1 As System.Windows.Forms.Button
    Friend WithEvents next_p1 As System.Windows.Forms.Button
    Friend WithEvents cancel_p2 As System.Windows.Forms.Button
    Friend WithEvents back_p2 As System.Windows.Forms.Button
    Friend WithEvents next_p2 As System.Windows.Forms.Button
    Friend WithEvents cancel_p3 As System.Windows.Forms.Button
    Friend WithEvents back_p3 As System.Windows.Forms.Button
    Friend WithEvents ww_app_window As System.Windows.Forms.TextBox
    Friend WithEvents db_count As System.Windows.Forms.TextBox
    Friend WithEvents no_db As System.Windows.Forms.TextBox
    Friend WithEvents ch_db_count As System.Windows.Forms.TextBox
    Friend WithEvents listener As System.Windows.Forms.TextBox
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal kept between the control's Minimum and Maximum, so code
    ''' reading these spinners gets a value inside that range.
    ''' </summary>
    Friend WithEvents fs_HTTP As System.Windows.Forms.NumericUpDown
    Friend WithEvents fs_telnet As System.Windows.Forms.NumericUpDown
    Friend WithEvents next_p3 As System.Windows.Forms.Button
    Friend WithEvents cancel_p4 As System.Windows.Forms.Button
    Friend WithEvents fs_3770 As System.Windows.Forms.NumericUpDown
    Friend WithEvents fs_3770_port As System.Windows.Forms.NumericUpDown
    Friend WithEvents dbForm As System.Windows.Forms.TextBox
    Friend WithEvents tplForm As System.Windows.Forms.TextBox
    Friend WithEvents archDBPath As System.Windows.Forms.TextBox
    Friend WithEvents archRodoPath As System.Windows.Forms.TextBox
    Friend WithEvents archRWPath As System.Windows.Forms.TextBox
    Friend WithEvents archLogPath As System.Windows.Forms.TextBox
    Friend WithEvents back_p4 As System.Windows.Forms.Button
    ''' <summary>
    ''' If these two radio buttons share a parent container, Windows Forms unchecks one when the
    ''' other is checked.
    ''' </summary>
    Friend WithEvents RadioRMOn As System.Windows.Forms.RadioButton
    Friend WithEvents RadioRMOff As System.Windows.Forms.RadioButton
    Friend WithEvents confServer As System.Windows.Forms.Button
    Friend WithEvents serverPath As System.Windows.Forms.TextBox
    ''' <summary>
    ''' SelectedItem is Nothing while no entry is chosen, so code reading this combo box must handle
    ''' that case.
    ''' </summary>
    Friend WithEvents fs_3770_protocol As System.Windows.Forms.ComboBox
    Friend WithEvents intercms_port As System.Windows.Forms.NumericUpDown
    Friend WithEvents intercms_num_con As System.Windows.Forms.NumericUpDown
    Friend WithEvents next_p4 As System.Windows.Forms.Button
    Friend WithEvents fdo_port As System.Windows.Forms.NumericUpDown
    Friend WithEvents fdo_com_speed As System.Windows.Forms.NumericUpDown
    Friend WithEvents cancel_p5 As System.Windows.Forms.Button
    Friend WithEvents startup_view As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents back_p5 As System.Windows.Forms.Button
    Friend WithEvents numericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents next_p5 As System.Windows.Forms.Button
    Friend WithEvents numericUpDown4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericUpDown5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents cancel_p6 As System.Windows.Forms.Button
    Friend WithEvents numericUpDown6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericUpDown7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents next_p6 As System.Windows.Forms.Button
End Class
