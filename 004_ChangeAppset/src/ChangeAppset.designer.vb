Partial Class ChangeAppset
    Inherits System.Windows.Forms.Form

    Friend WithEvents LastLANVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents LANVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents LAN As System.Windows.Forms.Button
    Friend WithEvents LastFPIsNewVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents FPIsNewVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents FPIsNew As System.Windows.Forms.Button
    Friend WithEvents FPIP As System.Windows.Forms.Button
    Friend WithEvents LastFPIPVal As System.Windows.Forms.TextBox
    Friend WithEvents FPIPVal As System.Windows.Forms.TextBox
    Friend WithEvents LastSecurityLevelVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents SecurityLevelVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents SecurityLevel As System.Windows.Forms.Button
    Friend WithEvents LastGymVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents GymVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents Gym As System.Windows.Forms.Button
    Friend WithEvents LastRFIDIP3Val As System.Windows.Forms.TextBox
    Friend WithEvents RFIDIP3Val As System.Windows.Forms.TextBox
    Friend WithEvents RFIDIP3 As System.Windows.Forms.Button
    Friend WithEvents LastRFIDIsNewVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents RFIDIsNewVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents RFIDIsNew As System.Windows.Forms.Button
    Friend WithEvents LastRFIDIP2Val As System.Windows.Forms.TextBox
    Friend WithEvents RFIDIP2Val As System.Windows.Forms.TextBox
    Friend WithEvents RFIDIP2 As System.Windows.Forms.Button
    Friend WithEvents LastRFIDIP1Val As System.Windows.Forms.TextBox
    Friend WithEvents RFIDIP1Val As System.Windows.Forms.TextBox
    Friend WithEvents RFIDIP1 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LastWorkBookVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents WorkBookVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents WorkBook As System.Windows.Forms.Button
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
End Class
