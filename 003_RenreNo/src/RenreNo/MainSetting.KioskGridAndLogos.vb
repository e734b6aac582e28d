' Drives the settings form's grids and logo pictures: it validates kiosk IP cells, routes cell
' clicks to delete, edit and copy actions, and loads logo and grid images from files the user
' picks. Edits set _IsDirty, unless _IsEditing is set or, for grid edits, _IsReadingData is set.
' Deleted kiosks that already have an ID are recorded in _KioskManagmentDeletedLst rather than
' dropped. The edit dialogs are closed and given their keys before they are shown. When a dialog
' returns OK, its grid is rebound to a freshly built table.
Namespace RenreNo
Partial Public Class MainSetting
  Inherits System.Windows.Forms.Form

  Private _IsReadingData As Boolean
  Private _IsDirty As Boolean
  ''' <summary>
  ''' Holds the IDs of saved kiosk rows removed from the grid; unsaved rows never get an entry
  ''' because their ID cell is still DBNull.
  ''' </summary>
  Private _KioskManagmentDeletedLst As List(Of Integer)

  Private Sub _CellValiding(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DGVKiosk.CellValidating
    If e.RowIndex > -1 Then
      If sender.Columns(e.ColumnIndex).Name = IPCol.Name Then
        Dim ipText As String = e.FormattedValue
        ' An empty cell splits into a single part, so it fails the count of four.
        If ipText.Split(".").Length <> 4 Or Not Array.TrueForAll(ipText.Split("."), AddressOf _IsIPv4Part) Then
          MsgBox(ANGStru(488), vbQuestion + vbCritical + vbMsgBoxRtlReading + vbMsgBoxRight, ANGStru(102))
          ' On failure the message is shown and the pending edit is discarded, so the cell goes
          ' back to its earlier value.
          sender.CancelEdit()
        End If
      End If
    End If
  End Sub

  ''' <summary>One part of an IPv4 address: a number from 0 to 255, without a sign.</summary>
  Friend Shared Function _IsIPv4Part(part As String) As Boolean
    Dim b As Byte
    ' NumberStyles.None allows digits only, so "+1", "-1", " 1" and "" are rejected, while "007"
    ' is accepted as 7.
    Return Byte.TryParse(part, Globalization.NumberStyles.None, Globalization.CultureInfo.InvariantCulture, b)
  End Function

  ''' <summary>
  ''' While set, suppresses dirty marking from grid edits and from the logo buttons.
  ''' </summary>
  Dim _IsEditing As Boolean
  Private Sub _BeginEdit(sender As DataGridView, e As DataGridViewCellEventArgs)
    ' Both flags must be clear for a cell edit to count as an unsaved change.
    If Not _IsEditing = True And Not _IsReadingData = True Then
      _IsDirty = True
    End If
  End Sub

  ''' <summary>
  ''' Shared click handler for several grids: it picks the action from the clicked column's name, so
  ''' each branch assumes the grid that owns that column.
  ''' </summary>
  Private Sub _MouseClk(sender As DataGridView, e As DataGridViewCellEventArgs)
    If e.RowIndex > -1 Then

      ' The new-row placeholder has no data to delete, edit or copy.
      If sender.Rows(e.RowIndex).IsNewRow Then
        Exit Sub
      End If

      If sender.Columns(e.ColumnIndex).Name = DelPrinterCol.Name Then 'delete kiosk
        If sender.Rows(e.RowIndex).Cells("ID").Value IsNot DBNull.Value Then
          Dim kioskid As Integer = sender.Rows(e.RowIndex).Cells("ID").Value
          _KioskManagmentDeletedLst.Add(kioskid)
        End If

        sender.Rows.RemoveAt(e.RowIndex)
      ElseIf sender.Columns(e.ColumnIndex).Name = Col_Pages.Name Then 'pageID
        MainUserManagment.Close()
        MainUserManagment.UserID = sender.Rows(e.RowIndex).Cells("UserID").Value
        If Not sender.Rows(e.RowIndex).Cells(Col_Pages.Name).Value Is DBNull.Value Then
          MainUserManagment.PageIDs = sender.Rows(e.RowIndex).Cells(Col_Pages.Name).Value
        End If
        ' Only an OK result reloads the users grid, so a cancelled dialog leaves the current rows
        ' untouched.
        If MainUserManagment.ShowDialog() = Windows.Forms.DialogResult.OK Then
          Dim dt As DataTable = _OKDB.BuildTable("U_GetUsers", True, True, True, 30UI, False, True)
          DGVUserManager.DataSource = dt
        End If
      ElseIf sender.Columns(e.ColumnIndex).Name = DelCol.Name Then 'delete user
        If LoginValidation() Then
          ' Marks the bound DataTable row as deleted rather than removing it, and only after
          ' LoginValidation succeeds.
          sender.DataSource.Rows(e.RowIndex).Delete()
        End If
      ElseIf sender.Columns(e.ColumnIndex).Name = DelColSaloon.Name Then 'delete saloon
        sender.DataSource.Rows(e.RowIndex).Delete()
      ElseIf sender.Columns(e.ColumnIndex).Name = DelColTable.Name Then
        sender.Rows.Remove(sender.Rows(e.RowIndex))
      ElseIf sender.Columns(e.ColumnIndex).Name = EditCol.Name Then 'edit user
        ' Editing requires both a personal ID and a role ID; each missing value has its own
        ' message.
        If sender.Rows(e.RowIndex).Cells(PersonalIDCol.Name).Value Is DBNull.Value Then
          MsgBox(ANGStru(489), vbQuestion + vbCritical + vbMsgBoxRtlReading + vbMsgBoxRight, ANGStru(102))
        ElseIf sender.Rows(e.RowIndex).Cells(RollIDCol.Name).Value Is DBNull.Value Then
          MsgBox(ANGStru(490), vbQuestion + vbCritical + vbMsgBoxRtlReading + vbMsgBoxRight, ANGStru(102))
        Else
          If LoginValidation() Then
            MainAddUser.Close()
            MainAddUser.PersonalID = sender.Rows(e.RowIndex).Cells(PersonalIDCol.Name).Value
            MainAddUser.RollID = sender.Rows(e.RowIndex).Cells(RollIDCol.Name).Value
            ' Passes only whether a password is stored, not the password itself.
            MainAddUser.PassWord = If(sender.Rows(e.RowIndex).Cells(PassWordCol.Name).Value Is DBNull.Value, False, True)
            MainAddUser.ShowDialog()
          End If
        End If
      ElseIf sender.Columns(e.ColumnIndex).Name = EditColKiosk.Name Then 'edit tablet/kiosk
        ' The tablet radio button decides which configuration dialog opens and which table is
        ' reloaded into DGVKiosk.
        If RBTablet.Checked Then
          MainKTConfiguration.Close()
          MainKTConfiguration.Text = ANGStru(491)
          MainKTConfiguration.TabletID = sender.Rows(e.RowIndex).Cells(TabletIDCol.Name).Value
          If MainKTConfiguration.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim dt As DataTable = _OKDB.BuildTable("Bk_GetTablet", True, True, True, 30UI, False, True)
            DGVKiosk.DataSource = dt
          End If
        Else
          MainKioskConfiguration.Close()
          MainKioskConfiguration.Text = ANGStru(492)
          MainKioskConfiguration.KioskID = sender.Rows(e.RowIndex).Cells(KioskIDCol.Name).Value
          If MainKioskConfiguration.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim dt As DataTable = _OKDB.BuildTable("Bk_GetKiosk", True, True, True, 30UI, False, True)
            DGVKiosk.DataSource = dt
          End If
        End If
      ElseIf sender.Columns(e.ColumnIndex).Name = PC_NameCol.Name Then 'kiosk
        _copy_show_PC_Name()
      ElseIf sender.Columns(e.ColumnIndex).Name = PlaceCOl.Name Then 'kiosk
        _CopyShow_Column()
      ElseIf sender.Columns(e.ColumnIndex).Name = InstanceNameKioskTabletCol.Name Then
        _CopyShow_Column()
      ElseIf sender.Columns(e.ColumnIndex).Name = PrinterIPCol.Name Then
        _copy_show_PC_Name()
      End If
    End If

  End Sub

  Private Sub _cellEntr(sender As DataGridView, e As DataGridViewCellEventArgs)
  End Sub

  ''' <summary>
  ''' Handles both the attach button and a click on the picture itself.
  ''' </summary>
  Private Sub UploadLogo(sender As Object, e As EventArgs) Handles Atach1.Click, LogoPic.Click
    If Not _IsEditing = True Then
      _IsDirty = True
    End If

    Dim Filedialog As New OpenFileDialog()
    Filedialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyPictures
    Filedialog.Filter = "JPG (*.jpg*)|*.jpg |PNG (*.png*)|*.png |BMP (*.bmp*)|*.bmp"
    ' FilterIndex is 1-based, so BMP is the filter selected when the dialog opens.
    Filedialog.FilterIndex = 3
    Filedialog.RestoreDirectory = True
    If Filedialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
      Dim Info As New System.IO.FileInfo(Filedialog.FileName)
      ' Files over 1,000,000 bytes are refused; a 999,999-byte file is accepted.
      If Info.Length > 1000000 Then
        MsgBox(ANGStru(494), vbQuestion + vbCritical + vbMsgBoxRtlReading + vbMsgBoxRight, ANGStru(102))
      Else
        ' Loads the picture from its path and gives the box a silver background.
        LogoPic.ImageLocation = Filedialog.FileName
        LogoPic.BackColor = Color.Silver
      End If
    End If
  End Sub

  ''' <summary>
  ''' Same flow as UploadLogo, but it targets the second logo box.
  ''' </summary>
  Private Sub Butt_AttachSecondLogo_Click(sender As Object, e As EventArgs) Handles Butt_AttachSecondLogo.Click, PB_SecondLogo.Click
    If Not _IsEditing = True Then
      _IsDirty = True
    End If

    Dim Filedialog As New OpenFileDialog()
    Filedialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyPictures
    Filedialog.Filter = "JPG (*.jpg*)|*.jpg |PNG (*.png*)|*.png |BMP (*.bmp*)|*.bmp"
    Filedialog.FilterIndex = 3
    Filedialog.RestoreDirectory = True
    If Filedialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
      Dim Info As New System.IO.FileInfo(Filedialog.FileName)
      If Info.Length > 1000000 Then
        MsgBox(ANGStru(494), vbQuestion + vbCritical + vbMsgBoxRtlReading + vbMsgBoxRight, ANGStru(102))
      Else
        PB_SecondLogo.ImageLocation = Filedialog.FileName
        PB_SecondLogo.BackColor = Color.Silver
      End If
    End If
  End Sub

  Private Sub DelLogo_Click(sender As Object, e As EventArgs) Handles DelLogo.Click
    If Not _IsEditing = True Then
      _IsDirty = True
    End If

    ' Clears the shown logo image; the dirty flag records the change.
    LogoPic.Image = Nothing
  End Sub

  Private Sub Butt_DelSecondLogo_Click(sender As Object, e As EventArgs) Handles Butt_DelSecondLogo.Click
    If Not _IsEditing = True Then
      _IsDirty = True
    End If

    PB_SecondLogo.Image = Nothing
  End Sub

  ''' <summary>
  ''' For image-bound columns, loads a PNG of at most 500,000 bytes into the clicked cell.
  ''' </summary>
  Private Sub _cellUp(sender As DataGridView, e As DataGridViewCellEventArgs)

    If e.RowIndex > -1 Then
      If sender.Columns(e.ColumnIndex).DataPropertyName.Contains(OKDBTableManager.Col_Image) Then
        Dim theDialog As OpenFileDialog = New OpenFileDialog()
        theDialog.Filter = "PNG Files (*.png)|*.png|All Files (*.*)|*.*"
        If theDialog.ShowDialog() = DialogResult.OK Then
          Dim Info As New System.IO.FileInfo(theDialog.FileName)
          If Info.Length > 500000 Then
            MsgBox(ANGStru(495), vbQuestion + vbCritical + vbMsgBoxRtlReading + vbMsgBoxRight, ANGStru(102))
          Else
            Using FileStream As System.IO.FileStream = New System.IO.FileStream(theDialog.FileName, System.IO.FileMode.Open,
                                           System.IO.FileAccess.Read)
            Dim BinReader As System.IO.BinaryReader = New System.IO.BinaryReader(FileStream)
            ' Copies the file into memory, so the Image built from the MemoryStream does not
            ' depend on the file once it is closed.
            Dim data As Byte() = New Byte(FileStream.Length - 1) {}
            FileStream.Read(data, 0, data.Length)
            Dim ms As System.IO.MemoryStream = New System.IO.MemoryStream(data)
            sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = System.Drawing.Image.FromStream(ms)
            FileStream.Close()
            End Using
          End If
        End If


        ' Runs whether or not a file was chosen, and fills every unbound column of the row with
        ' the default image.
        For Each clm As DataGridViewColumn In sender.Columns
          If clm.DataPropertyName = "" Then
            sender.Rows(e.RowIndex).Cells(clm.Name).Value = _OKDB.DefaultImage
          End If
        Next
      End If
    End If

  End Sub

End Class
End Namespace
