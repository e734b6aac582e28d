Namespace RenreNo
Public Class AddIngredient
    Private KeyboardProcess As Process

    ''' <summary>
    ''' Closing on Escape works from any control because the Load handler turns on KeyPreview, so
    ''' the form sees key presses before the focused child control does.
    ''' </summary>
    Private Sub AddIngredient_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub AddIngredient_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    ''' <summary>
    ''' Fills the unit and parent lists from the database, then clears the inputs. It also runs
    ''' again after each successful save when the user chooses to add another record, which resets
    ''' the form for a fresh entry.
    ''' </summary>
    Private Sub AddIngredient_Loaded() Handles MyBase.Load
        Try
            Me.KeyPreview = True
            PubVirtualKeyboard.CloseProcess()
            Dim dt As DataTable = DB.ExecuteSynchronously("select ID_unit, unit from unit", True, True, True, 30UI, False, True)
            CBUnit.DataSource = dt
            CBUnit.DisplayMember = "unit"
            CBUnit.ValueMember = "ID_unit"


            dt = DB.ExecuteSynchronously("select ID, NAME from products where IS_MAIN_CATEGORY=1 ", True, True, True, 30UI, False, True)
            CBParentID.DataSource = dt
            CBParentID.DisplayMember = "NAME"
            CBParentID.ValueMember = "ID"
            ' Setting the value to DBNull leaves no parent selected, so a parent is optional; the
            ' save step turns this into NULL in the insert.
            CBParentID.SelectedValue = DBNull.Value


            TopicTxt.Text = ""
            PriceTxt.Text = ""
            BarcodeTxt.Text = ""

            Label4.Text = "وبالترقيم"
            ' Keeps Label4's right edge aligned with Label1's right edge after the new text
            ' changes its width: X = Label1.X + Label1.Width - Label4.Width.
            Label4.Location = New Point(Label1.Location.X - Label4.Width + Label1.Width, Label4.Location.Y)


            TopicTxt.Focus()
        Catch ex As Exception
            ErrHandler(ex, True)
        End Try
    End Sub

    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click
        ' The name is checked with quotes removed, so a name made only of apostrophes counts as
        ' empty.
        If TopicTxt.Text.Replace("'", "") = "" Then
            MsgBox("من فضلك ادخل الاسم", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.MsgBoxRight, ProjectName)
            Return
        ElseIf (CBUnit.SelectedValue Is Nothing OrElse Not (TypeOf (CBUnit.SelectedValue) Is Integer AndAlso CBUnit.SelectedValue > 0 AndAlso CBUnit.Text <> "")) Then
            MsgBox("من فضلك اختر الوحدة", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.MsgBoxRight, ProjectName)
            Return
        Else
            Try
                Dim aPrice As Integer = 0
                ' Converting the text to Integer throws on empty or non-numeric input, which the
                ' Catch below reports, so a price is required.
                aPrice = PriceTxt.Text.Replace("'", "")
                If aPrice < 0 Then
                    MsgBox("من فضلك ادخل السعر بشكل صحيح", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.MsgBoxRight, ProjectName)
                    Return
                End If
            Catch ex As Exception
                MsgBox("من فضلك ادخل السعر بشكل صحيح", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.MsgBoxRight, ProjectName)
                Return
            End Try
            ' Refuses the save when any product already has exactly this name; quotes are doubled
            ' to match how the name is stored.
            Dim dt As DataTable = DB.ExecuteSynchronously("select NAME from products where NAME='" & TopicTxt.Text.Replace("'", "''") & "'", True, True, True, 30UI, False, True)

            If dt.Rows.Count > 0 Then
                Dim aMsg = MsgBox("الاسم مسجل قبل ذلك", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.MsgBoxRight, ProjectName)
            Else
                ' Stores the price multiplied by DB.PriceConversionValue, sends the parent as NULL
                ' when none is chosen, and always uses supplier 0.
                If DB.ExecuteSynchronously("INSERT INTO [products]([ID_unit],[NAME],[PRICE_BUY] ,[BARCODE],[MinSold],[ID_Parent],[ID_SUPPLIER])VALUES('" & CBUnit.SelectedValue & "','" & TopicTxt.Text.Replace("'", "''") & "','" & (PriceTxt.Text.Replace("'", "") * DB.PriceConversionValue) & "','" & BarcodeTxt.Text.Replace("'", "''") & "','" & NUDLevel.Value & "'," & If(CBParentID.SelectedValue Is DBNull.Value Or CBParentID.SelectedValue Is Nothing, "NULL", "'" & CBParentID.SelectedValue & "'") & ",0)", False, True, True, 30UI, False, True) Then
                    Dim aMsg = MsgBox("تمت الاضافة بنجاح" & vbNewLine & "هل تريد الاضافة اخري؟", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.MsgBoxRight, ProjectName)
                    ' The commit runs only after the insert reports success, and only once the
                    ' user has answered the prompt.
                    DB.CommitTransaction(True, True)
                    If aMsg = MsgBoxResult.Yes Then
                        AddIngredient_Loaded()
                    Else
                        Me.Close()
                    End If
                Else
                    Dim aMsg = MsgBox(DB.ErrMsg, DB.ErrTitle, DB.ErrIcon)
                End If

            End If
        End If
    End Sub

    Private Sub PriceTxt_TextChanged(sender As TextBox, e As EventArgs) Handles PriceTxt.TextChanged
        ' Reformatting waits until at least two characters are typed. Assigning sender.Text below
        ' raises this event again, and the new formatted text is parsed once more.
        If sender.TextLength > 1 Then
            Dim aPrice As Integer = 0
            Try
                aPrice = sender.Text.Replace("'", "")
                If aPrice < 0 Then
                    Dim aMsg = MsgBox("من فضلك ادخل السعر بشكل صحيح", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.MsgBoxRight, ProjectName)
                    Return
                End If
            Catch ex As Exception
                Dim aMsg = MsgBox("من فضلك ادخل السعر بشكل صحيح", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.MsgBoxRight, ProjectName)
                sender.Text = ""
                Return
            End Try
            Dim lastPosition As Integer = sender.SelectionStart
            Dim lastLength As Integer = sender.TextLength
            Dim aPriceString As String = sender.Text.Replace("'", "")
            sender.Text = (aPriceString * CDbl(1)).ToString("#,##0")
            ' Moves the caret by the change in length so it stays after the same digit, e.g.
            ' typing "1234" with the caret at 4 gives "1,234", and the caret goes to 4 + 5 - 4 =
            ' 5.
            sender.SelectionStart = Math.Max(0, lastPosition + sender.TextLength - lastLength)
        End If
    End Sub

    Private Sub BarcodeTxt_GotFocus(sender As Object, e As EventArgs) Handles BarcodeTxt.GotFocus
        ' The barcode box opens the shared virtual keyboard, and the name box closes it.
        PubVirtualKeyboard.OpenProcess()
    End Sub

    Private Sub TopicTxt_GotFocus(sender As Object, e As EventArgs) Handles TopicTxt.GotFocus
        PubVirtualKeyboard.CloseProcess()
    End Sub

    Private Sub VirtualKeyboardButt_Click(sender As Object, e As EventArgs) Handles VirtualKeyboardButt.Click
        ' Starts the system on-screen keyboard as its own process, apart from PubVirtualKeyboard.
        Dim p As Process = Process.Start("osk.exe")
    End Sub
End Class
End Namespace
