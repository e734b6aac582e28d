' Adds columns to a COACH table kept in a wrapped file and converts that file between its wrapped
' and raw forms. Each add-column handler unwraps the .bak at FileAddress into a sibling .bin
' working copy with ReverseFile, then opens that copy through an OLE DB provider and runs one
' ALTER TABLE. It then deletes the .bak, rewraps the .bin into the .bak path with
' BuildTelsarexFormatFile and deletes the .bin. The .bin path is always derived by replacing
' ".bak" in FileAddress. CheckBox62 gates the SPC_SStr handler and picks the provider and column
' type in the HCOH_SStr handler; the other two handlers ignore it.
Imports System.IO
Partial Public Class ChangeAppset
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Path of the wrapped file. It is not assigned in this code and must be set before any handler
    ''' runs. A path without ".bak" makes the .bin name equal the .bak name, so both names point at
    ''' one file.
    ''' </summary>
    Dim FileAddress As String
    ''' <summary>
    ''' Declared as a RadioButton. When checked, the OraOLEDB path with numeric types is used; when
    ''' clear, the SPC_SStr handler does nothing and the HCOH_SStr handler uses VFPOLEDB with a
    ''' Character column.
    ''' </summary>
    Friend WithEvents CheckBox62 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Holds the text placed inside Numeric( ) for SPC_SStr, either a precision or a precision and
    ''' scale; Button11_Click_1 checks its form before use.
    ''' </summary>
    Friend WithEvents TextBox54 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Width for the HCOH_SStr column; its Decimal Value is concatenated straight into the ALTER
    ''' text.
    ''' </summary>
    Friend WithEvents NumericUpDown15 As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Length for the LCOMP_DSTR Varchar column.
    ''' </summary>
    Friend WithEvents NumericUpDown16 As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Precision for the numeric Code column.
    ''' </summary>
    Friend WithEvents NumericUpDown17 As System.Windows.Forms.NumericUpDown

#Region "Encoding Tab"

    ''' <summary>
    ''' Rewraps a .bin working copy left from an earlier run into the .bak path. If no .bin exists,
    ''' nothing happens and no message is shown. There is no Try here, so a null FileAddress or an
    ''' IO error propagates out of the handler.
    ''' </summary>
    Private Sub Button31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button31.Click
        If FileIO.FileSystem.FileExists(FileAddress.Replace(".bak", ".bin")) Then
            ' The .bak is deleted before the rewrap recreates it, and the .bin is deleted only
            ' after the rewrap. At every step at least one copy of the data stays on disk.
            DeleteOriginalFile(FileAddress)
            Me.BuildTelsarexFormatFile(FileAddress.Replace(".bak", ".bin"), FileAddress)
            Me.DeleteOriginalFile(FileAddress.Replace(".bak", ".bin"))
            MsgBox("عملیات انتخابی با موفقیت انجام شد.", MsgBoxStyle.MsgBoxRtlReading, "")
        End If
    End Sub

    ''' <summary>
    ''' Writes every byte except the first and the last, the reverse of BuildTelsarexFormatFile. For
    ''' example, a 102-byte wrapped file gives a 100-byte table file. Nothing happens if the source
    ''' file does not exist.
    ''' </summary>
    Public Sub ReverseFile(ByVal convertedFileAddress As String, ByVal originalFileAddress As String)
        If FileIO.FileSystem.FileExists(convertedFileAddress) Then
            ' Both streams are open before any reading, and FileMode.Create empties or creates the
            ' target at once, so the target must be a different path from the source.
            Dim FS As New FileStream(convertedFileAddress, FileMode.Open)
            Dim FSO As New FileStream(originalFileAddress, FileMode.Create)
            ' The buffer holds the whole file. A file shorter than 2 bytes makes the Write count
            ' negative, so it throws.
            Dim fss(FS.Length - 1) As Byte
            FS.Read(fss, 0, FS.Length)
            FS.Close()
            ' Offset 1 skips the leading header byte, and count Length - 2 drops the trailing
            ' byte.
            FSO.Write(fss, 1, fss.Length - 2)
            FSO.Flush()
            FSO.Close()
        End If
    End Sub

    ''' <summary>
    ''' Deletes only when the file is present, so callers can pass a path that may already be gone
    ''' without an exception.
    ''' </summary>
    Public Sub DeleteOriginalFile(ByVal FileAddress As String)
        If FileIO.FileSystem.FileExists(FileAddress) Then
            FileIO.FileSystem.DeleteFile(FileAddress)
        End If
    End Sub

    ''' <summary>
    ''' Wraps a raw file. The buffer is two bytes longer than the source. Element 0 gets a fixed
    ''' header byte, the source is read in from index 1, and the final element keeps its default
    ''' zero. A 500-byte file becomes 502 bytes: the header, the 500 data bytes, then a zero.
    ''' </summary>
    Public Sub BuildTelsarexFormatFile(ByVal originalFileAddress As String, ByVal ConvertedFileName As String)
        If FileIO.FileSystem.FileExists(originalFileAddress) Then
            Dim FS As New FileStream(originalFileAddress, FileMode.Open)
            Dim FSO As New FileStream(ConvertedFileName, FileMode.Create)
            Dim fss(FS.Length + 1) As Byte
            fss(0) = 71
            fss(1) = 85
            FS.Read(fss, 1, FS.Length)
            FS.Close()
            FSO.Write(fss, 0, fss.Length)
            FSO.Flush()
            FSO.Close()
        End If
    End Sub

    'Add SPC_SStr to file
    Private Sub Button11_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        If CheckBox62.Checked Then
            ' Accepts one integer or two integers separated by a comma, with optional spaces, such
            ' as "10" or "10, 2". Anything else returns silently before any file is touched. This
            ' check is all that limits the text placed unquoted into the ALTER statement.
            If Not System.Text.RegularExpressions.Regex.IsMatch(TextBox54.Text, "^\s*\d+\s*(,\s*\d+\s*)?$") Then
                Exit Sub
            End If
            ' Creates the .bin working copy that the provider opens. Any exit before the rewrap
            ' below leaves the .bak unchanged.
            ReverseFile(FileAddress, FileAddress.Replace(".bak", ".bin"))
            ' The Data Source is the .bin file path itself.
            Dim ConnString As String = "Provider=OraOLEDB.Oracle;" + "Data Source=" + FileAddress.Replace(".bak", ".bin") + ";Extended Properties=dBase 5.0;"

            Using contacts As New OleDb.OleDbConnection(ConnString)
                Dim contactsCommand As New OleDb.OleDbCommand()
                contactsCommand.Connection = contacts
                contactsCommand.CommandType = CommandType.Text
                Dim myAdapter As New OleDb.OleDbDataAdapter(contactsCommand)
                Try
                    ' On an open failure the handler shows a message and exits, leaving the .bin
                    ' on disk; Button31_Click can later rewrap it.
                    contacts.Open()
                Catch ex2 As Exception
                    Dim res As MsgBoxResult = MsgBox("خطا در عملیات انتخابی. لطفا فایل دیتابیس و محل قرار گرفتن آن را کنترل نمایید.", MsgBoxStyle.MsgBoxRtlReading, "")
                    Exit Sub
                End Try
                ' With "10, 2" the command becomes ALTER TABLE COACH ADD (SPC_SStr Numeric(10,
                ' 2)).
                contactsCommand.CommandText = "ALTER TABLE COACH ADD (SPC_SStr Numeric(" + TextBox54.Text + "))"
                ' If the ALTER throws, the wrap steps below do not run. The .bak keeps its old
                ' contents and the .bin copy is removed once the connection is closed.
                Try
                    Dim count As Integer = contactsCommand.ExecuteNonQuery()
                Catch ex As Exception
                    contacts.Close()
                    Me.DeleteOriginalFile(FileAddress.Replace(".bak", ".bin"))
                    Dim res As MsgBoxResult = MsgBox(ex.ToString())
                    Exit Sub
                End Try
                contacts.Close()
            End Using
            ' The connection is closed by this point, so this code no longer holds the .bin open
            ' when it is read back and rewrapped.
            DeleteOriginalFile(FileAddress)
            Me.BuildTelsarexFormatFile(FileAddress.Replace(".bak", ".bin"), FileAddress)
            Me.DeleteOriginalFile(FileAddress.Replace(".bak", ".bin"))
            MsgBox("عملیات انتخابی با موفقیت انجام شد.", MsgBoxStyle.MsgBoxRtlReading, "")
        End If

    End Sub

    'Add HCOH_SStr to file
    Private Sub Button12_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' The outer Try turns any failure into an exception dialog, including a failed query or
        ' ALTER. When that happens before the rewrap, the .bin copy stays on disk and the .bak
        ' keeps its old contents.
        Try
            If CheckBox62.Checked Then
                ReverseFile(FileAddress, FileAddress.Replace(".bak", ".bin"))
                Dim ConnString As String = "Provider=OraOLEDB.Oracle;" + "Data Source=" + FileAddress.Replace(".bak", ".bin") + ";Extended Properties=dBase 5.0;"

                Using contacts As New OleDb.OleDbConnection(ConnString)
                    Dim contactsCommand As New OleDb.OleDbCommand()
                    contactsCommand.Connection = contacts
                    contactsCommand.CommandType = CommandType.Text
                    Dim myAdapter As New OleDb.OleDbDataAdapter(contactsCommand)
                    Try
                        contacts.Open()
                    Catch ex2 As Exception
                        Dim res As MsgBoxResult = MsgBox("خطا در عملیات انتخابی. لطفا فایل دیتابیس و محل قرار گرفتن آن را کنترل نمایید.", MsgBoxStyle.MsgBoxRtlReading, "")
                        Exit Sub
                    End Try

                    Dim dtPassedCoach As New DataTable()
                    ' The query names SPC_SStr, so it fails into the outer Catch unless
                    ' Button11_Click_1 has already added that column. If no rows come back the
                    ' column is added as Numeric(p); if any row comes back it is added as
                    ' Numeric(p, 0). For example, width 6 with one row gives Numeric(6, 0).
                    contactsCommand.CommandText = "select * from Coach where SPC_SStr||''<>''"
                    myAdapter.Fill(dtPassedCoach)
                    If dtPassedCoach.Rows.Count = 0 Then
                        contactsCommand.CommandText = "ALTER TABLE COACH ADD (HCOH_SStr Numeric(" & NumericUpDown15.Value & "))"
                    Else
                        contactsCommand.CommandText = "ALTER TABLE COACH ADD (HCOH_SStr Numeric(" & NumericUpDown15.Value & ", 0))"
                    End If
                    Dim count As Integer = contactsCommand.ExecuteNonQuery()
                    contacts.Close()
                End Using
                DeleteOriginalFile(FileAddress)
                Me.BuildTelsarexFormatFile(FileAddress.Replace(".bak", ".bin"), FileAddress)
                Me.DeleteOriginalFile(FileAddress.Replace(".bak", ".bin"))
                Dim res2 As MsgBoxResult = MsgBox("عملیات انتخابی با موفقیت انجام شد.", MsgBoxStyle.MsgBoxRtlReading, "")
            Else
                ' Same unwrap, ALTER and rewrap sequence, but through the VFPOLEDB provider,
                ' adding a Character column of the chosen width.
                ReverseFile(FileAddress, FileAddress.Replace(".bak", ".bin"))
                Dim ConnString As String = "Provider=VFPOLEDB.1;" + "Data Source=" + FileAddress.Replace(".bak", ".bin") + ";Extended Properties=dBase 5.0;"

                Using contacts As New OleDb.OleDbConnection(ConnString)
                    Dim contactsCommand As New OleDb.OleDbCommand()
                    contactsCommand.Connection = contacts
                    contactsCommand.CommandType = CommandType.Text
                    Dim myAdapter As New OleDb.OleDbDataAdapter(contactsCommand)
                    Try
                        contacts.Open()
                    Catch ex2 As Exception
                        Dim res As MsgBoxResult = MsgBox("خطا در عملیات انتخابی. لطفا فایل دیتابیس و محل قرار گرفتن آن را کنترل نمایید.", MsgBoxStyle.MsgBoxRtlReading, "")
                        Exit Sub
                    End Try

                    Dim dtPassedCoach As New DataTable()
                    contactsCommand.CommandText = "select code from Coach"
                    myAdapter.Fill(dtPassedCoach)
                    If dtPassedCoach.Rows.Count = 0 Then
                        contactsCommand.CommandText = "ALTER TABLE COACH ADD (HCOH_SStr Character(" & NumericUpDown15.Value & "))"
                    Else
                        contactsCommand.CommandText = "ALTER TABLE COACH ADD (HCOH_SStr Character(" & NumericUpDown15.Value & "))"
                    End If
                    Dim count As Integer = contactsCommand.ExecuteNonQuery()
                    contacts.Close()
                End Using
                DeleteOriginalFile(FileAddress)
                Me.BuildTelsarexFormatFile(FileAddress.Replace(".bak", ".bin"), FileAddress)
                Me.DeleteOriginalFile(FileAddress.Replace(".bak", ".bin"))
                Dim res2 As MsgBoxResult = MsgBox("عملیات انتخابی با موفقیت انجام شد.", MsgBoxStyle.MsgBoxRtlReading, "")
            End If
        Catch ex As Exception
            Dim res As MsgBoxResult = MsgBox(ex.ToString())
        End Try

    End Sub

    'Add LComp_DStr to file
    Private Sub Button13_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Try
            ' Runs whatever CheckBox62 holds and always uses VFPOLEDB. It adds LCOMP_DSTR as
            ' Varchar with the length from NumericUpDown16.
            ReverseFile(FileAddress, FileAddress.Replace(".bak", ".bin"))
            Dim ConnString As String = "Provider=VFPOLEDB.1;" + "Data Source=" + FileAddress.Replace(".bak", ".bin") + ";Extended Properties=dBase 5.0;"

            Using contacts As New OleDb.OleDbConnection(ConnString)
                Dim contactsCommand As New OleDb.OleDbCommand()
                contactsCommand.Connection = contacts
                contactsCommand.CommandType = CommandType.Text
                Dim myAdapter As New OleDb.OleDbDataAdapter(contactsCommand)
                Try
                    contacts.Open()
                Catch ex2 As Exception
                    ' As in the other handlers, an open failure leaves the .bin working copy on
                    ' disk.
                    Dim res As MsgBoxResult = MsgBox("خطا در عملیات انتخابی. لطفا فایل دیتابیس و محل قرار گرفتن آن را کنترل نمایید.", MsgBoxStyle.MsgBoxRtlReading, "")
                    Exit Sub
                End Try

                Dim dtPassedCoach As New DataTable()
                contactsCommand.CommandText = "select Code from Coach"
                Dim fillCount As Integer = myAdapter.Fill(dtPassedCoach)
                If dtPassedCoach.Rows.Count = 0 Then
                    contactsCommand.CommandText = "ALTER TABLE COACH ADD (LCOMP_DSTR Varchar(" & NumericUpDown16.Value & "))"
                Else
                    contactsCommand.CommandText = "ALTER TABLE COACH ADD (LCOMP_DSTR Varchar(" & NumericUpDown16.Value & "))"
                End If
                Dim count As Integer = contactsCommand.ExecuteNonQuery()
                contacts.Close()
            End Using
            DeleteOriginalFile(FileAddress)
            Me.BuildTelsarexFormatFile(FileAddress.Replace(".bak", ".bin"), FileAddress)
            Me.DeleteOriginalFile(FileAddress.Replace(".bak", ".bin"))
            MsgBox("عملیات انتخابی با موفقیت انجام شد.", MsgBoxStyle.MsgBoxRtlReading, "")
        Catch ex As Exception
            Dim res As MsgBoxResult = MsgBox(ex.ToString())
        End Try

    End Sub

    'Add primary key of stuffing to file
    Private Sub Button14_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Try
            ' Runs whatever CheckBox62 holds and always uses OraOLEDB. It adds a numeric Code
            ' column with the precision from NumericUpDown17.
            ReverseFile(FileAddress, FileAddress.Replace(".bak", ".bin"))
            Dim ConnString As String = "Provider=OraOLEDB.Oracle;" + "Data Source=" + FileAddress.Replace(".bak", ".bin") + ";Extended Properties=dBase 5.0;"

            Using contacts As New OleDb.OleDbConnection(ConnString)
                Dim contactsCommand As New OleDb.OleDbCommand()
                contactsCommand.Connection = contacts
                contactsCommand.CommandType = CommandType.Text
                Dim myAdapter As New OleDb.OleDbDataAdapter(contactsCommand)
                Try
                    contacts.Open()
                Catch ex2 As Exception
                    Dim res As MsgBoxResult = MsgBox("خطا در عملیات انتخابی. لطفا فایل دیتابیس و محل قرار گرفتن آن را کنترل نمایید.", MsgBoxStyle.MsgBoxRtlReading, "")
                    Exit Sub
                End Try
                Dim dtPassedCoach As New DataTable()
                contactsCommand.CommandText = "select * from Coach"
                Dim fillCount As Integer = myAdapter.Fill(dtPassedCoach)
                If dtPassedCoach.Rows.Count = 0 Then
                    contactsCommand.CommandText = "ALTER TABLE COACH ADD (Code Numeric(" & NumericUpDown17.Value & "))"
                Else
                    contactsCommand.CommandText = "ALTER TABLE COACH ADD (Code Numeric(" & NumericUpDown17.Value & "))"
                End If
                Dim count As Integer = contactsCommand.ExecuteNonQuery()
                contacts.Close()
            End Using
            ' Same rewrap order as the other handlers: delete the .bak, rebuild it from the .bin,
            ' then remove the .bin.
            DeleteOriginalFile(FileAddress)
            Me.BuildTelsarexFormatFile(FileAddress.Replace(".bak", ".bin"), FileAddress)
            Me.DeleteOriginalFile(FileAddress.Replace(".bak", ".bin"))
            MsgBox("عملیات انتخابی با موفقیت انجام شد.", MsgBoxStyle.MsgBoxRtlReading, "")

        Catch ex As Exception
            Dim res As MsgBoxResult = MsgBox(ex.ToString())
        End Try

    End Sub

#End Region

End Class
