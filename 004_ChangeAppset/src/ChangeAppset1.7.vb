Imports System
Imports System.Data
Imports System.Text
Imports System.Windows.Forms
Imports System.IO
Imports System.Data.SqlClient
Imports System.Math
Imports System.Threading
Imports System.Security.AccessControl

Partial Public Class ChangeAppset1
    Inherits System.Windows.Forms.Form

    Dim cb436139a290cf423c3c571e9235ad9e3 As String
    Dim c1203d5fba50572eb4b530d87666932ba As Boolean

    Friend WithEvents c3a1631223af2f9dc3d6ee5f1905a6589 As System.Windows.Forms.CheckBox
    Friend WithEvents cce932298edfe82f27003fe7a056dfb0a As System.Windows.Forms.CheckBox
    Friend WithEvents c8e7720a808c607d2aa85aed0afbfc86e As System.Windows.Forms.CheckBox
    Friend WithEvents cf715c9d4ffeba0ece9a5bd18d856434c As System.Windows.Forms.CheckBox
    Friend WithEvents c641b272339d1e4e09d1dba21b0fa7234 As System.Windows.Forms.CheckBox
    Friend WithEvents c30f207a637b7152dccf463b7be5db646 As System.Windows.Forms.CheckBox
    Friend WithEvents c4026ff59937fa264875ffb3a5ecdb4dd As System.Windows.Forms.CheckBox
    Friend WithEvents c2054bfd2b5280fa04ed00acfca5c41a5 As System.Windows.Forms.CheckBox
    Friend WithEvents c94cf1147b437a602342c7a2050c76b01 As System.Windows.Forms.CheckBox
    Friend WithEvents c6562b6e2f490a8d2606b591f75c9ed02 As System.Windows.Forms.CheckBox
    Friend WithEvents c44c481ba23ce99aea9fe25542c2cc99b As System.Windows.Forms.CheckBox
    Friend WithEvents c9b002d53bab22234e289025d4fe95d29 As System.Windows.Forms.CheckBox
    Friend WithEvents c80d01b02bc27f47e643750f5fd681fd2 As System.Windows.Forms.CheckBox
    Friend WithEvents c5b0d03b6122c07a0aaaaa60fd0b4bd0d As System.Windows.Forms.CheckBox
    Friend WithEvents c776a36770c0ed5308585fa2aedd1001f As System.Windows.Forms.CheckBox
    Friend WithEvents c6bd4ebc58085da38579eb69c0db51a8c As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Checks the server login only, with no catalog. Any exception is reported as False, and its
    ''' message is discarded.
    ''' </summary>
    Private Function TestAuthConnection(ByVal aBuilder As SqlConnectionStringBuilder) As Boolean
        Using sqlConnection As SqlConnection = New SqlConnection("data source=" + aBuilder.DataSource + ";User Id=" + aBuilder.UserID + ";Password=" + aBuilder.Password)
            Try
                sqlConnection.Open()
                sqlConnection.Close()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Using

    End Function

    ''' <summary>
    ''' Same check as TestAuthConnection, but it also needs the login to open the given initial
    ''' catalog.
    ''' </summary>
    Private Function TestSqlConnection(ByVal aBuilder As SqlConnectionStringBuilder) As Boolean
        Using sqlConnection As SqlConnection = New SqlConnection("data source=" + aBuilder.DataSource + ";initial catalog=" + aBuilder.InitialCatalog + ";User Id=" + aBuilder.UserID + ";Password=" + aBuilder.Password)
            Try
                sqlConnection.Open()
                sqlConnection.Close()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Using

    End Function

    ''' <summary>
    ''' Grants the Everyone group Modify on the folder. The inheritance flags carry the rule down to
    ''' every subfolder and file beneath it.
    ''' </summary>
    Private Sub Spread(ByVal DirectoryPath As String)
        Dim dir As New System.IO.DirectoryInfo(DirectoryPath)
        Dim dirAC As New System.Security.AccessControl.DirectorySecurity
        dirAC.AddAccessRule(New System.Security.AccessControl.FileSystemAccessRule("Everyone", System.Security.AccessControl.FileSystemRights.Modify, System.Security.AccessControl.InheritanceFlags.ContainerInherit Or System.Security.AccessControl.InheritanceFlags.ObjectInherit, System.Security.AccessControl.PropagationFlags.None, System.Security.AccessControl.AccessControlType.Allow))
        dir.SetAccessControl(dirAC)
    End Sub

    Private Sub AppSetOnOff(cb As CheckBox, e As EventArgs) Handles cf715c9d4ffeba0ece9a5bd18d856434c.CheckedChanged, cce932298edfe82f27003fe7a056dfb0a.CheckedChanged, c8e7720a808c607d2aa85aed0afbfc86e.CheckedChanged, c641b272339d1e4e09d1dba21b0fa7234.CheckedChanged, c6bd4ebc58085da38579eb69c0db51a8c.CheckedChanged, c6562b6e2f490a8d2606b591f75c9ed02.CheckedChanged, c5b0d03b6122c07a0aaaaa60fd0b4bd0d.CheckedChanged, c44c481ba23ce99aea9fe25542c2cc99b.CheckedChanged, c3a1631223af2f9dc3d6ee5f1905a6589.CheckedChanged, c2054bfd2b5280fa04ed00acfca5c41a5.CheckedChanged, c30f207a637b7152dccf463b7be5db646.CheckedChanged, c776a36770c0ed5308585fa2aedd1001f.CheckedChanged, c94cf1147b437a602342c7a2050c76b01.CheckedChanged, c9b002d53bab22234e289025d4fe95d29.CheckedChanged, c80d01b02bc27f47e643750f5fd681fd2.CheckedChanged, c4026ff59937fa264875ffb3a5ecdb4dd.CheckedChanged
        Try
            ' Every checkbox change is dropped, with no message, until this flag is True.
            If Not c1203d5fba50572eb4b530d87666932ba Then
                Exit Sub
            End If

            ' In VB, CInt(True) is -1, so negating it gives 1 for checked and 0 for unchecked.
            Dim coeff As Integer = -CInt(cb.Checked)
            Dim sqlField As String = ""

            ' Checkboxes are matched by Name. All sixteen handled boxes map to a column. If none
            ' matched, the statement would be just "update appsettings", which fails and shows its
            ' error.
            If cb.Name = cce932298edfe82f27003fe7a056dfb0a.Name Then
                sqlField = " set Opt_Int05=" & coeff
            ElseIf cb.Name = c3a1631223af2f9dc3d6ee5f1905a6589.Name Then
                sqlField = " set Opt_Int29=" & coeff
            ElseIf cb.Name = c8e7720a808c607d2aa85aed0afbfc86e.Name Then
                sqlField = " set Web_Int01=" & coeff
            ElseIf cb.Name = cf715c9d4ffeba0ece9a5bd18d856434c.Name Then
                sqlField = " set Web_Int03=" & coeff
            ElseIf cb.Name = c641b272339d1e4e09d1dba21b0fa7234.Name Then
                sqlField = " set Web_Int06=" & coeff
            ElseIf cb.Name = c4026ff59937fa264875ffb3a5ecdb4dd.Name Then
                sqlField = " set Web_Int07=" & coeff
            ElseIf cb.Name = c2054bfd2b5280fa04ed00acfca5c41a5.Name Then
                sqlField = " set Web_Int08=" & coeff
            ElseIf cb.Name = c94cf1147b437a602342c7a2050c76b01.Name Then
                sqlField = " set Web_Int10=" & coeff
            ElseIf cb.Name = c30f207a637b7152dccf463b7be5db646.Name Then
                sqlField = " set Opt_Int03=" & coeff
            ElseIf cb.Name = c6562b6e2f490a8d2606b591f75c9ed02.Name Then
                sqlField = " set Opt_Int01=" & coeff
            ElseIf cb.Name = c44c481ba23ce99aea9fe25542c2cc99b.Name Then
                sqlField = " set Opt_Int12=" & coeff
            ElseIf cb.Name = c9b002d53bab22234e289025d4fe95d29.Name Then
                sqlField = " set Opt_Int17=" & coeff
            ElseIf cb.Name = c80d01b02bc27f47e643750f5fd681fd2.Name Then
                sqlField = " set Opt_Int04=" & coeff
            ElseIf cb.Name = c5b0d03b6122c07a0aaaaa60fd0b4bd0d.Name Then
                sqlField = " set Opt_Int02=" & coeff
            ElseIf cb.Name = c776a36770c0ed5308585fa2aedd1001f.Name Then
                sqlField = " set Opt_Int18=" & coeff
            ElseIf cb.Name = c6bd4ebc58085da38579eb69c0db51a8c.Name Then
                sqlField = " set Opt_Int28=" & coeff
            End If

            Using MyConnection As New SqlConnection(cb436139a290cf423c3c571e9235ad9e3)
                Dim Cmd As New SqlCommand

                Cmd.Connection = MyConnection
                Cmd.CommandType = CommandType.Text
                Dim Da As New SqlDataAdapter(Cmd)
                Try
                    MyConnection.Open()
                    ' There is no WHERE clause, so the value is written to every row of
                    ' appsettings.
                    Cmd.CommandText = "update appsettings" & sqlField
                    Dim i As Integer = Cmd.ExecuteNonQuery
                    MyConnection.Close()
                    Dim Ans As MsgBoxResult
                    ' MsgBoxRtlReading lays the Persian text out right to left.
                    Ans = MsgBox("با موفقیت انجام شد", MsgBoxStyle.MsgBoxRtlReading, "پیام سیستم")
                Catch ex As Exception
                    ' Database errors show only the message. Any other failure reaches the outer
                    ' handler, which shows the full exception text.
                    Dim Ans As MsgBoxResult
                    Ans = MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
                End Try
            End Using
        Catch ex As Exception
            Dim Ans As MsgBoxResult
            Ans = MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Reads the stored reference string, turns it into a day count since 1395, and stores that
    ''' count as UTF-8 text bytes under object 06.
    ''' </summary>
    Private Sub FillObj(sender As Object, e As EventArgs) Handles c1591b2ec5b949274128e87179716c860.Click

        Try

            Dim wref As String = ""
            Using MyConnection As New SqlConnection(cb436139a290cf423c3c571e9235ad9e3)
                Dim Cmd As New SqlCommand

                Cmd.Connection = MyConnection
                Cmd.CommandType = CommandType.Text
                Dim Da As New SqlDataAdapter(Cmd)
                Try
                    MyConnection.Open()
                    Dim dt As New DataTable
                    Cmd.CommandText = "SELECT * FROM appsettings WHERE ID=06"
                    Dim i As Integer = Da.Fill(dt)
                    ' If several rows come back, the last one wins. If there are none, wref stays
                    ' empty and the Substring calls below throw into the handler. A NULL Web_Txt01
                    ' also throws, because the cast fails.
                    For Each row As DataRow In dt.Rows
                        wref = CType(row("Web_Txt01"), String)
                    Next
                    ' wref is read as four digits, then two (wsd), then two (wsm). Non-numeric
                    ' characters here make the conversion throw.
                    Dim wsd As Integer = CType(wref.Substring(4, 2), Integer)
                    Dim wsm As Integer = CType(wref.Substring(6, 2), Integer)
                    Dim inddate As Integer

                    ' When wsd is up to 7, each step counts 31 days. Past 7, the count starts from
                    ' 186 (6 × 31) and adds 30 per step. For example, wsd = 7 gives 186 + wsm, and
                    ' wsd = 8 gives 186 + 30 + wsm.
                    If wsd > 7 Then
                        inddate = 186 + ((wsd - 1) Mod 6) * 30 + wsm
                    Else
                        inddate = (wsd - 1) * 31 + wsm
                    End If

                    Dim objEncoding As UTF8Encoding = New UTF8Encoding()

                    ' The same command object is reused after the fill, so the parameters are
                    ' cleared before the blob is added.
                    Cmd.Parameters.Clear()
                    Dim TBlob As SqlParameter = Cmd.Parameters.Add("Obj01", SqlDbType.VarBinary)
                    ' Every year counts as 365 days. For example, "13980815" gives 3 × 365 + 186 +
                    ' 30 + 15 = 1326, which is stored as the bytes of "1326".
                    Cmd.Parameters("Obj01").Value = objEncoding.GetBytes(CStr((CType(wref.Substring(0, 4), Double) - 1395) * 365 + inddate))

                    ' ObjID 06 is the same key as ID=06 above.
                    Cmd.CommandText = "insert into Objects (ObjID,Object01) values(06,@Obj01)"
                    ' If the insert fails for any reason, such as the row already existing, an
                    ' update of the same key is tried. An error from that update goes to the outer
                    ' handler.
                    Try
                        Cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Cmd.CommandText = "update Objects Set Object01=@Obj01 where ObjID=06"
                        Dim k As Integer = Cmd.ExecuteNonQuery
                    End Try

                    ' Close runs only when both statements succeeded. Otherwise the Using block
                    ' disposes the connection.
                    MyConnection.Close()
                    Dim Ans As MsgBoxResult
                    Ans = MsgBox("با موفقیت انجام شد", MsgBoxStyle.MsgBoxRtlReading, "پیام سیستم")
                Catch ex As Exception
                    Dim Ans As MsgBoxResult
                    Ans = MsgBox(ex.Message, MsgBoxStyle.Exclamation, "خطا در ذخیره اطلاعات")
                End Try
            End Using

        Catch ex As Exception
        End Try

    End Sub

    Private Sub AppSetOnOff(sender As Object, e As EventArgs) Handles c3a1631223af2f9dc3d6ee5f1905a6589.CheckedChanged, cce932298edfe82f27003fe7a056dfb0a.CheckedChanged, c8e7720a808c607d2aa85aed0afbfc86e.CheckedChanged, cf715c9d4ffeba0ece9a5bd18d856434c.CheckedChanged, c641b272339d1e4e09d1dba21b0fa7234.CheckedChanged, c30f207a637b7152dccf463b7be5db646.CheckedChanged, c4026ff59937fa264875ffb3a5ecdb4dd.CheckedChanged, c2054bfd2b5280fa04ed00acfca5c41a5.CheckedChanged, c94cf1147b437a602342c7a2050c76b01.CheckedChanged, c6562b6e2f490a8d2606b591f75c9ed02.CheckedChanged, c44c481ba23ce99aea9fe25542c2cc99b.CheckedChanged, c9b002d53bab22234e289025d4fe95d29.CheckedChanged, c80d01b02bc27f47e643750f5fd681fd2.CheckedChanged, c5b0d03b6122c07a0aaaaa60fd0b4bd0d.CheckedChanged, c776a36770c0ed5308585fa2aedd1001f.CheckedChanged, c6bd4ebc58085da38579eb69c0db51a8c.CheckedChanged

    End Sub

    Private Sub Buttons_Click(sender As Object, e As EventArgs) Handles c761672ed405b1c7e41d38a32f0508e50.Click, c28526dd2b55933b55e06a245b48e4eb8.Click, cc5d4e4491804bac32cdaa27d25b93d37.Click, c517fbb93277a776b08831c71d831a83d.Click, c7987e88b5e35104ee9350cb8a3791e47.Click, c03b5e8e20a1038cabc7ed157272c475e.Click, cd956e416156e5505d7133f2c9c4f745d.Click, cc60e56d39e18f0b55a2df7ff1b6131bf.Click, c1b91efa84d2c7e3c92250f30c559e334.Click, cb0c2652487374a7be47611e71a846568.Click, c352a2fede608649f2f28fabc5c08f04f.Click, ca2d9f144b7eb8465f1a3707ebc0789de.Click, c4555f274862d2df9adbfb1427e9283c7.Click, c4a0dbd9a9bc38bf1e4a9510eee03fec1.Click, cfe297edf7826a0c17a138373f36d183c.Click, ce3e36d0f162ee5b26d786a4fd7be645a.Click, cc6b302e5104cc90962a3ac65f66ec3f7.Click, c77b898cb73e4b627e31065a1aaa36c82.Click, c272ab10782638c04032f921d244ab193.Click, ca78189b19afae78b3e2f3a2d5d9ab013.Click, c1e5ac52236a2581bb463122e4e682a61.Click, c76c5375ebb67dab2d93364265c62724e.Click, ccc8f7d517fe4c6fe9575d37a99a768fc.Click, c2f28d08d4b1c48de8deef3b904438cd5.Click, c1aa50f49d1f45fccbceadfc24dd59de3.Click, c799cd1e9826a2d4bbc21b43409087afb.Click, cbdccb0d02866d56095151ba1ba040b8b.Click, cc5e10589f66ed6755ecaeb91402edb19.Click, c5818d86e8f6106eed1056913b8ae9180.Click, c3901c9c7495cc9be810daa7cb79c4c53.Click, cac847303f86f4c4576c0e9bc3c109353.Click, c27e8d5c772c8513edb8a76e27297ab56.Click, c1ce22763c6158a4c1a24660f6a39247a.Click, c31ee811356f4e3d259357a10e10a0ca6.Click, cd33f27eae336b4ecd523a72053730584.Click, cd20f2692f9ba15c90a7c5934d3d9f1ef.Click, c587fbd9b0dc5f4b45ce563ea55f3e90d.Click, c1d22f47001487e10acaa7eca67e8d712.Click, ccc216b9c5b0da9113c2dfc59ea97220d.Click, c759dcf8041e8d33b63abce214cb598e1.Click, ca19980e2abd991fd5933165987a365d4.Click, cbc7f677f180f0b8e5fd55776bd24f995.Click, c0da73b413675a30e42a88ed68829e0e4.Click

    End Sub

    Private Sub FormLoadRelay(sender As Object, e As EventArgs) Handles MyBase.Load
        c62988bfca0fca837c674d07a78e495c3()
    End Sub

    ''' <summary>
    ''' The sender is cast to Button, so these events must come from Button controls or the cast
    ''' throws.
    ''' </summary>
    Private Sub ButtonClickRelay(sender As Object, e As EventArgs) Handles c761672ed405b1c7e41d38a32f0508e50.Click, c28526dd2b55933b55e06a245b48e4eb8.Click, cc5d4e4491804bac32cdaa27d25b93d37.Click, c517fbb93277a776b08831c71d831a83d.Click, c7987e88b5e35104ee9350cb8a3791e47.Click, c03b5e8e20a1038cabc7ed157272c475e.Click, cd956e416156e5505d7133f2c9c4f745d.Click, cc60e56d39e18f0b55a2df7ff1b6131bf.Click, c1b91efa84d2c7e3c92250f30c559e334.Click
        cb2d6c645f1987fce47954c8a1b041b5b(CType(sender, Button), e)
    End Sub

    Private Sub BrowseClickRelay(sender As Object, e As EventArgs) Handles ca7ae672cf3468312dcd78694802f458e.Click
        BrowsButt_Click()
    End Sub

    Private Sub TextBoxKeyDownRelay(sender As Object, e As KeyEventArgs) Handles c7c7eb657ed48240dc2560c61ec302f62.KeyDown, cad22b9cd15f4031eb13134d7f44f22f1.KeyDown, c386e81d1e135fe9dea054f5bfef3f782.KeyDown, c72ac2c8a033a2a2d47c38d1240c98afa.KeyDown, cf970a01304aff78cca1c7634d6a377a9.KeyDown
        ced51e3da236ae4cf2fbc6dfd1b931005(CType(sender, TextBox), e)
    End Sub
End Class
