' Saves the current session to a file in the application's base directory when the main form
' closes, then restores the saved screen resolution. The file is first overwritten with one line
' of session key, user id, user code, shift id and state number. Optional sections follow for each
' record category held in CustomSystem, then a fixed block over the AllIds array, then the session
' state text. Each section is a header from rm followed by lines that start with rm(61103), with
' items joined by rm(3485). All data comes from the shared CustomSystem and AppMain.Session state,
' so those must be filled in before the form closes.
Imports System.IO

Namespace RenreNo
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on FormClosing, before the form is disposed. Any exception from a write here stops the
    ''' rest of the method, including the resolution restore at the end.
    ''' </summary>
    Private Sub fclosingForm(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Deleting and recreating the file at the rm(271822) path means every later section is
        ' appended to a fresh file and not to an earlier session's content.
        File.Delete(AppDomain.CurrentDomain.BaseDirectory & rm(271822))
        File.Create(AppDomain.CurrentDomain.BaseDirectory & rm(271822)).Close()
        ' File.WriteAllText replaces the whole content, so this header must be the first write.
        ' SessionUser and SessionShift are dereferenced without checks, so they must not be
        ' Nothing here.
        File.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), CustomSystem.SessionKey & rm(3485) & CustomSystem.SessionUser.Id & rm(3485) & CustomSystem.SessionUser.Code & rm(3485) & CustomSystem.SessionShift.Id & rm(3485) & AppMain.Session.StateNumber)
        ' A category section is written only when its Ids list exists and has at least one item. A
        ' missing or empty list leaves no header and no lines for that category.
        If CustomSystem.TaxCollectIds IsNot Nothing AndAlso CustomSystem.TaxCollectIds.Count > 0 Then
            ' Passing True as the last argument makes My.Computer.FileSystem.WriteAllText append,
            ' so the section header lands after everything written so far.
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(271829), True)
            ' Ids are joined directly. For ids {5, 7} the line is rm(61103), then "5", rm(3485),
            ' "7".
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), CustomSystem.TaxCollectIds.ToArray()), True)
            ' Kinds and Flags are converted item by item with ToString before joining. These lists
            ' are read without a null check, so they must exist whenever TaxCollectIds is
            ' non-empty.
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), Array.ConvertAll(CustomSystem.TaxCollectKinds.ToArray(), Function(x) x.ToString())), True)
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), Array.ConvertAll(CustomSystem.TaxCollectFlags.ToArray(), Function(x) x.ToString())), True)
            ' The extra-flags line is optional. When the list is Nothing, the section ends after
            ' three lines instead of four.
            If CustomSystem.TaxCollectExtraFlags IsNot Nothing Then
                My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), Array.ConvertAll(CustomSystem.TaxCollectExtraFlags.ToArray(), Function(x) x.ToString())), True)
            End If
        End If
        ' The same header-plus-lines layout is repeated for cancels, orders, sales, collects and
        ' returns, each with its own rm header value.
        If CustomSystem.CancelIds IsNot Nothing AndAlso CustomSystem.CancelIds.Count > 0 Then
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(271842), True)
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), CustomSystem.CancelIds.ToArray()), True)
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), Array.ConvertAll(CustomSystem.CancelKinds.ToArray(), Function(x) x.ToString())), True)
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), Array.ConvertAll(CustomSystem.CancelFlags.ToArray(), Function(x) x.ToString())), True)
            If CustomSystem.CancelExtraFlags IsNot Nothing Then
                My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), Array.ConvertAll(CustomSystem.CancelExtraFlags.ToArray(), Function(x) x.ToString())), True)
            End If
        End If
        ' As with the sections above, OrderKinds and OrderFlags must be non-null whenever OrderIds
        ' has items.
        If CustomSystem.OrderIds IsNot Nothing AndAlso CustomSystem.OrderIds.Count > 0 Then
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(271863), True)
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), CustomSystem.OrderIds.ToArray()), True)
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), Array.ConvertAll(CustomSystem.OrderKinds.ToArray(), Function(x) x.ToString())), True)
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), Array.ConvertAll(CustomSystem.OrderFlags.ToArray(), Function(x) x.ToString())), True)
            If CustomSystem.OrderExtraFlags IsNot Nothing Then
                My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), Array.ConvertAll(CustomSystem.OrderExtraFlags.ToArray(), Function(x) x.ToString())), True)
            End If
        End If
        If CustomSystem.SaleIds IsNot Nothing AndAlso CustomSystem.SaleIds.Count > 0 Then
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(271878), True)
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), CustomSystem.SaleIds.ToArray()), True)
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), Array.ConvertAll(CustomSystem.SaleKinds.ToArray(), Function(x) x.ToString())), True)
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), Array.ConvertAll(CustomSystem.SaleFlags.ToArray(), Function(x) x.ToString())), True)
            If CustomSystem.SaleExtraFlags IsNot Nothing Then
                My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), Array.ConvertAll(CustomSystem.SaleExtraFlags.ToArray(), Function(x) x.ToString())), True)
            End If
        End If
        If CustomSystem.CollectIds IsNot Nothing AndAlso CustomSystem.CollectIds.Count > 0 Then
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(271895), True)
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), CustomSystem.CollectIds.ToArray()), True)
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), Array.ConvertAll(CustomSystem.CollectKinds.ToArray(), Function(x) x.ToString())), True)
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), Array.ConvertAll(CustomSystem.CollectFlags.ToArray(), Function(x) x.ToString())), True)
            If CustomSystem.CollectExtraFlags IsNot Nothing Then
                My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), Array.ConvertAll(CustomSystem.CollectExtraFlags.ToArray(), Function(x) x.ToString())), True)
            End If
        End If
        ' Returns are the last conditional category. The sections appear in a fixed order, so
        ' anything that reads the file back depends on that order.
        If CustomSystem.ReturnIds IsNot Nothing AndAlso CustomSystem.ReturnIds.Count > 0 Then
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(271924), True)
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), CustomSystem.ReturnIds.ToArray()), True)
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), Array.ConvertAll(CustomSystem.ReturnKinds.ToArray(), Function(x) x.ToString())), True)
            My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), Array.ConvertAll(CustomSystem.ReturnFlags.ToArray(), Function(x) x.ToString())), True)
            If CustomSystem.ReturnExtraFlags IsNot Nothing Then
                My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), Array.ConvertAll(CustomSystem.ReturnExtraFlags.ToArray(), Function(x) x.ToString())), True)
            End If
        End If
        ' Unlike the category headers, this header is written unconditionally, so the block is
        ' present even when every AllIds slot is empty.
        My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(271945), True)
        ' AllIds, AllKinds, AllFlags and AllExtraFlags are indexed in parallel by i. The other
        ' three arrays must be at least as long as AllIds.
        For i = 0 To CustomSystem.AllIds.Length - 1
            ' A filled slot writes three or four lines, depending on whether AllExtraFlags(i) is
            ' Nothing, in the same layout as the category sections.
            If CustomSystem.AllIds(i) IsNot Nothing AndAlso CustomSystem.AllIds(i).Count > 0 Then
                My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), CustomSystem.AllIds(i).ToArray()), True)
                My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), Array.ConvertAll(CustomSystem.AllKinds(i).ToArray(), Function(x) x.ToString())), True)
                My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), Array.ConvertAll(CustomSystem.AllFlags(i).ToArray(), Function(x) x.ToString())), True)
                If CustomSystem.AllExtraFlags(i) IsNot Nothing Then
                    My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & String.Join(rm(3485), Array.ConvertAll(CustomSystem.AllExtraFlags(i).ToArray(), Function(x) x.ToString())), True)
                End If
            Else
                ' An empty or missing slot writes four lines that each hold only its index. For
                ' example, if AllIds has three slots and slot 1 is Nothing, the block gets
                ' rm(61103) followed by "1" four times at that position.
                My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & i, True)
                My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & i, True)
                My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & i, True)
                My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & i, True)
            End If
        Next
        ' The state text is written last, after its own header, as one rm(61103)-prefixed line.
        My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(271964), True)
        My.Computer.FileSystem.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & rm(271822), rm(61103) & AppMain.Session.StateText, True)

        ' Only the width is compared. If it differs from SavedWidth, both the saved width and
        ' height are applied. This happens after all file writes, so a failed write skips it.
        If Screen.PrimaryScreen.Bounds.Width <> ScreenResolution.SavedWidth Then
            ScreenResolution.ChangeResolution(ScreenResolution.SavedWidth, ScreenResolution.SavedHeight)
        End If

    End Sub

End Class
End Namespace
