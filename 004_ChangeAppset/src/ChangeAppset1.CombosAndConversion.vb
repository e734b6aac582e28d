' Binds the form's combo boxes to their data sources, hides controls depending on the login role,
' and lets Enter in the connection text boxes save a field and move focus to the next one. It also
' converts a file between a plain form and a wrapped form that is two bytes longer, and runs a
' separated batch of SQL statements against a server. Both conversion buttons work from the single
' stored path field, and the second path is derived by replacing one string-table text with
' another. ReverseFile reports failure to its caller only through the reverseFileFailed flag, so
' the flag must be read right after each call.
Imports System.IO
Imports System.Data.SqlClient

Partial Public Class ChangeAppset1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Path of the wrapped file. Both conversion handlers derive the plain-file path from it by
    ''' replacing one string-table text with another, so that text must appear in the path for the
    ''' two paths to differ.
    ''' </summary>
    Dim aAddressOfConvertToTelsarexFormatFile As String

    ''' <summary>
    ''' Reset to False at the start of each ReverseFile call and set to True only when that call
    ''' throws. Button4_Click reads it to decide whether to show the success message.
    ''' </summary>
    Private reverseFileFailed As Boolean

    ''' <summary>
    ''' WithEvents lets Handles clauses on other members attach to these controls' events.
    ''' </summary>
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

    ''' <summary>
    ''' Every combo uses the same value and display member names, so each data source must expose
    ''' both columns. Each combo calls its source function again rather than sharing one returned
    ''' object.
    ''' </summary>
    Private Sub PrepareCombos()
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
        My.Forms.ChangeAppset1.ShowDialog()
        OpenFileDialog1.Filter = StringTable.GetString(9948)
        OpenFileDialog1.RestoreDirectory = False
        Connection_New_Server.Text = OpenFileDialog1.DefaultExt

        ' When the server box matches this text, every control moves up 200 pixels and the form
        ' shrinks by the same amount. For example, a control at Y=250 moves to Y=50 and a
        ' 600-pixel-high form becomes 400.
        If My.Forms.ChangeAppset1.Connection_New_Server.Text = StringTable.GetString(2629) Then
            For Each cnt As Control In Me.Controls
                cnt.Location = New Point(cnt.Location.X, cnt.Location.Y - 200)
            Next
            Me.Size = New Size(Size.Width, Size.Height - 200)
        End If

        ' For this role, the select, key-copy and total-command controls are hidden, so only the
        ' connection and combo fields stay usable.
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

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangetomdbButt.Click
        ' Unwraps the stored file into the derived path. If the source file does not exist,
        ' ReverseFile does nothing and leaves the flag False, so the success message still
        ' appears.
        ReverseFile(aAddressOfConvertToTelsarexFormatFile, aAddressOfConvertToTelsarexFormatFile.Replace(StringTable.GetString(2300), StringTable.GetString(2321)))
        ' After an exception, ReverseFile has already shown the error, so the handler returns
        ' without the success message.
        If reverseFileFailed Then Return
        MsgBox(StringTable.GetString(8125), MsgBoxStyle.MsgBoxRtlReading, StringTable.GetString(10099))
    End Sub


    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangetoASIButt.Click
        ' The stored path is cleared first and then rebuilt from the replaced path. That source is
        ' deleted only after the build, so its order after BuildTelsarexFormatFile must stay.
        DeleteOriginalFile(aAddressOfConvertToTelsarexFormatFile)

        ' Wraps the plain file at the derived path into the stored path. The stored path was
        ' emptied just before this call, so FileMode.Create writes a fresh file there.
        BuildTelsarexFormatFile(aAddressOfConvertToTelsarexFormatFile.Replace(StringTable.GetString(2300), StringTable.GetString(2321)), aAddressOfConvertToTelsarexFormatFile)
        ' The plain source is removed only after the wrapped copy has been written, so after this
        ' handler only the wrapped file remains.
        Me.DeleteOriginalFile(aAddressOfConvertToTelsarexFormatFile.Replace(StringTable.GetString(2300), StringTable.GetString(2321)))
        MsgBox(StringTable.GetString(8125), MsgBoxStyle.MsgBoxRtlReading, StringTable.GetString(10099))
    End Sub

    ''' <summary>
    ''' Reverses BuildTelsarexFormatFile by dropping the first and last byte. For example, a 12-byte
    ''' file gives 10 bytes from offsets 1 to 10.
    ''' </summary>
    Public Sub ReverseFile(ByVal convertedFileAddress As String, ByVal originalFileAddress As String)
        reverseFileFailed = False
        If FileIO.FileSystem.FileExists(convertedFileAddress) = True Then
            Try
                Using infilestream As New FileStream(convertedFileAddress, FileMode.Open)
                    Using outfilestream As New FileStream(originalFileAddress, FileMode.Create)
                        ' The buffer holds exactly the file length, because VB array bounds are
                        ' inclusive: Length-1 as the upper bound gives Length elements.
                        Dim buff(CInt(infilestream.Length - 1)) As Byte
                        infilestream.Read(buff, 0, CInt(infilestream.Length))
                        infilestream.Close()
                        ' Skips offset 0 and the final byte. A file shorter than two bytes makes
                        ' the count negative, which throws and sets the failure flag in the Catch.
                        outfilestream.Write(buff, 1, buff.Length - 2)
                        outfilestream.Flush()
                        outfilestream.Close()
                    End Using
                End Using
            Catch ex As Exception
                reverseFileFailed = True
                MsgBox(ex.ToString)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' A missing file is ignored, so callers can delete paths that may not exist without checking
    ''' first.
    ''' </summary>
    Public Sub DeleteOriginalFile(ByVal FileAddress As String)
        If FileIO.FileSystem.FileExists(FileAddress) = True Then
            FileIO.FileSystem.DeleteFile(FileAddress)
        End If
    End Sub
    ''' <summary>
    ''' Writes a copy two bytes longer than the input: a fixed leading byte, the input from offset
    ''' 1, and a final byte left at zero. For example, a 10-byte input gives 12 bytes, and
    ''' ReverseFile turns those back into the original 10.
    ''' </summary>
    Public Sub BuildTelsarexFormatFile(ByVal originalFileAddress As String, ByVal ConvertedFileName As String)
        If FileIO.FileSystem.FileExists(originalFileAddress) = True Then
            Dim infilestream As New FileStream(originalFileAddress, FileMode.Open)
            Dim outfilestream As New FileStream(ConvertedFileName, FileMode.Create)
            ' The upper bound Length+1 gives Length+2 elements, which leaves room for the leading
            ' byte and the trailing zero.
            Dim buff(CInt(infilestream.Length + 1)) As Byte
            buff(0) = 71
            buff(1) = 85
            ' The input is read starting at offset 1, so its bytes fill offsets 1 to Length and
            ' overwrite anything placed there before.
            infilestream.Read(buff, 1, CInt(infilestream.Length))
            infilestream.Close()
            outfilestream.Write(buff, 0, buff.Length)
            outfilestream.Flush()
            outfilestream.Close()
        End If


    End Sub

    ''' <summary>
    ''' Any key other than Enter is ignored. Otherwise the text box is matched by Name, a save is
    ''' triggered with a chosen button as sender and Nothing as the event args, and focus moves to
    ''' the next field. Pressing Enter repeatedly therefore walks the user through the connection
    ''' fields in a fixed order.
    ''' </summary>
    Private Sub SaveOnEnter(ByVal sender As TextBox, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            If sender.Name = Connection_New_Database.Name Then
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

    Private Sub ExecuteTotalCommand(ByVal connectionBuilder As SqlConnectionStringBuilder, ByVal TotalCommand As String)
        Try
            ' Builds a fresh connection string from fixed parts and copies only the server, user
            ' ID and password from the caller's builder. Any other settings in the caller's
            ' builder are therefore not used for this connection.
            Dim safeBuilder As New SqlConnectionStringBuilder(StringTable.GetString(21277) + "x" + StringTable.GetString(21347) + "x" + StringTable.GetString(21362) + "x")
            safeBuilder.DataSource = connectionBuilder.DataSource
            safeBuilder.UserID = connectionBuilder.UserID
            safeBuilder.Password = connectionBuilder.Password
            Dim theconnection As New SqlConnection(safeBuilder.ConnectionString)
            Try
                theconnection.Open()
                Dim aSqlCommand As New SqlCommand
                aSqlCommand = New SqlCommand
                aSqlCommand.Connection = theconnection
                aSqlCommand.CommandType = CommandType.Text
                ' The whole batch is split on one separator text, and each piece runs as its own
                ' statement on the same open connection through a single reused command object.
                Dim sqlCommandSplitered() As String = MySplit(TotalCommand, StringTable.GetString(30179))

                For item As Integer = 0 To sqlCommandSplitered.Length - 1
                    Try
                        ' Any separator text still left in a piece is stripped before the piece is
                        ' executed.
                        aSqlCommand.CommandText = sqlCommandSplitered(item).Replace(StringTable.GetString(30179), "")
                        aSqlCommand.ExecuteNonQuery()
                    Catch ex As Exception
                        ' One failing statement does not stop the batch: its error is shown unless
                        ' the message equals this specific text, and the loop moves on to the next
                        ' piece.
                        If ex.Message <> StringTable.GetString(30184) Then
                            MsgBox(sqlCommandSplitered(item) + StringTable.GetString(30237) + ex.Message)
                        End If
                    End Try

                Next
            Finally
                ' The connection is disposed even when opening it or running a statement throws.
                ' Errors from the open itself reach the outer Catch and are shown there.
                If theconnection IsNot Nothing Then
                    theconnection.Dispose()
                End If
            End Try
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
End Class
