' Declares the controls of a Windows Forms settings window and handles how it is built and
' disposed. Most settings appear as a trio: a Button, a control holding a new value (text box,
' numeric up-down or combo box), and a control prefixed "Last" holding the previous value. The
' constructor builds the designer controls first and then runs the file-tool setup. Dispose
' releases the designer's component container before the base form.
Imports System.IO.File
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.FileIO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ChangeAppset
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each setting button is declared next to a value control named with "Text" or "Val" added,
    ''' and its "Last" partner comes further down, so renaming one control means finding its
    ''' partners by name.
    ''' </summary>
    Friend WithEvents NetDBname As System.Windows.Forms.Button
    Friend WithEvents NetServerName As System.Windows.Forms.Button
    Friend WithEvents SQLServerComputerName As System.Windows.Forms.Button
    Friend WithEvents SQLServerInstanceName As System.Windows.Forms.Button
    Friend WithEvents FullScreen As System.Windows.Forms.Button
    Friend WithEvents AutoDetection As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents NetDBNameText As System.Windows.Forms.TextBox
    Friend WithEvents NetServerNameText As System.Windows.Forms.TextBox
    Friend WithEvents SQLServerComputerNameText As System.Windows.Forms.TextBox
    Friend WithEvents SQLServerInstanceNameText As System.Windows.Forms.TextBox
    Friend WithEvents FullScreenVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents AutoDetectionVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents LastAutoDetectionVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents LastFullScreenVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents LastSQLServerInstanceNameText As System.Windows.Forms.TextBox
    Friend WithEvents LastSQLServerComputerNameText As System.Windows.Forms.TextBox
    Friend WithEvents LastNetServerNameText As System.Windows.Forms.TextBox
    Friend WithEvents LastNetDBNameText As System.Windows.Forms.TextBox
    Friend WithEvents LastDataBaseNameText As System.Windows.Forms.TextBox
    Friend WithEvents DataBaseNameText As System.Windows.Forms.TextBox
    Friend WithEvents DataBaseName As System.Windows.Forms.Button
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Mode As System.Windows.Forms.Button
    Friend WithEvents LastModeText As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The mode value is a ComboBox but its previous value, LastModeText, is a TextBox, so the two
    ''' share only their Text property.
    ''' </summary>
    Friend WithEvents ModeText As System.Windows.Forms.ComboBox
    Friend WithEvents LastProVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents ProVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents Pro As System.Windows.Forms.Button
    Friend WithEvents LastCompanyVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents CompanyVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents Company As System.Windows.Forms.Button
    Friend WithEvents LastSMSVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents SMSVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents SMS As System.Windows.Forms.Button
    Friend WithEvents LastMultiUsersVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents MultiUsersVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents MultiUsers As System.Windows.Forms.Button
    Friend WithEvents LastFPVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents FPVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents FP As System.Windows.Forms.Button
    Friend WithEvents LastRFIDVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents RFIDVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents RFID As System.Windows.Forms.Button

    ''' <summary>
    ''' This dialog is public and created with the form, so other code can configure it before
    ''' showing it.
    ''' </summary>
    Public ImageOpenFileDialog As New OpenFileDialog
    ''' <summary>
    ''' Starts as the machine's Program Files folder, read once when each form instance is created.
    ''' </summary>
    Dim CurUserFolder As String = My.Computer.FileSystem.SpecialDirectories.ProgramFiles

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Runs after InitializeComponent, so the designer-created controls already exist when it
        ' runs.
        InitializeFileTools()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from the finalizer, where other managed
            ' objects may already be gone, so the container is disposed only on an explicit
            ' Dispose.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Releases the form itself, including its window handle, after its components.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
