Imports SergeUtils
Imports ThoughtWorks.QRCode.Codec.Reader
Imports System.Data.SqlClient
Namespace RenreNo
Partial Public Class MenuGoodSetting
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private b_init_fiscal As Boolean = True
    Private b_line_fiscal As Boolean = True
    Private button_size As System.Drawing.Size = New System.Drawing.Size(72, 0)
    Private test_code_button_fiscal As Boolean = False
    Private smenu_code_continue As String = ""
    Private selfiscal As New ComboBox
    Private b_fiscal_print_code As Boolean = False

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the components throws.
        Try
            ' The components are released only on an explicit Dispose, not from the finalizer, and
            ' only if any were created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
