' Handles Enter in the SearchNumber box of the TouchView form and turns the typed text into a
' factor print. Entries longer than 12 characters are split into a date, a four-character segment
' and a service code. Depending on Declarations.Printers.ACCenableAutoPrint, that goes either to a
' record lookup whose printing runs on a thread held in ostad, or straight to
' Driver.PrintFactorArchive. Shorter entries go to PrintFactor, which takes the date from the date
' controls instead. Error paths show message boxes whose styling switches on DataBase.Successful.
Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the most recently started print thread; each successful auto-print lookup replaces it
    ''' with a new one.
    ''' </summary>
    Private ostad As Threading.Thread


    ''' <summary>
    ''' Acts only on Enter; other keys pass through untouched.
    ''' </summary>
    Private Sub SearchNumber_KeyDown(sender As TextBox, e As KeyEventArgs) Handles SearchNumber.KeyDown

        If e.KeyCode = Keys.Enter Then
            Try


                ' The length must exceed 12 so Substring(12) yields at least one character. For
                ' example, a 15-character entry gives dateINT from characters 0–7, the segment
                ' from 8–11 and a 3-character ServiceCode. The first two characters must match one
                ' of two resource strings.
                If sender.Text.Length > 12 AndAlso (sender.Text.Substring(0, 2) = Res(19156) Or sender.Text.Substring(0, 2) = Res(19161)) Then

                    Dim FactorText As String
                    Dim ServiceCode As String = sender.Text.Substring(12)
                    Dim dateINT As String = sender.Text.Substring(0, 8)
                    If Declarations.Printers.ACCenableAutoPrint Then
                        Dim FactorDetail As String
                        Dim CustomerName As String = ""
                        Dim CustomerAddress As String = ""
                        Dim FactorDate As String = dateINT

                        ' Rejecting non-digits here sends the entry to the Catch before any query
                        ' is built from the text.
                        If Not ServiceCode.All(AddressOf Char.IsDigit) OrElse Not dateINT.All(AddressOf Char.IsDigit) Then
                            Throw New FormatException()
                        End If

                        FactorDetail = Res(886841) & ServiceCode & Res(887365) & dateINT

                        Dim ACCData2 As DataTable = RenreNo.Driver.ACCDataExtractor(FactorDetail, True, True, True, 30UI, False, True)

                        ' Nothing and an empty table both mean no record; the paired MsgBox calls
                        ' differ only in right-to-left styling, chosen by DataBase.Successful.
                        If ACCData2 Is Nothing OrElse ACCData2.Rows.Count = 0 Then

                            If DataBase.Successful Then
                                MsgBox(Language.Messages(70), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Language.Messages(102))

                            End If
                            If Not DataBase.Successful Then
                                MsgBox(Language.Messages(70), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Language.Messages(102))

                            End If

                        ElseIf ACCData2.Rows(0)(Res(406)) IsNot DBNull.Value AndAlso ACCData2.Rows(0)(Res(406)).ToString.Length = 11 AndAlso ACCData2.Rows(0)(Res(406)).ToString.Substring(0, 2) = Res(19141) Then


                            If ACCData2.Rows(0)(Res(15464)) IsNot DBNull.Value Then
                                CustomerName = ACCData2.Rows(0)(Res(15464))
                            End If
                            ' Address falls back to the Res(270244) field when Res(10565) is null,
                            ' and stays empty when both are.
                            If ACCData2.Rows(0)(Res(10565)) IsNot DBNull.Value Then
                                CustomerAddress = ACCData2.Rows(0)(Res(10565))
                            ElseIf ACCData2.Rows(0)(Res(270244)) IsNot DBNull.Value Then
                                CustomerAddress = ACCData2.Rows(0)(Res(270244))
                            End If

                            Dim FactorTotalAmount = Driver.ACCDataExtractor(Res(270267) & Driver.UserID & Res(270340) & ServiceCode & Res(887400) & dateINT, False, True, True, 30UI, False, True)

                            Dim Remainder As String

                            ' Without a custom template a fixed text around ServiceCode is used;
                            ' otherwise each placeholder is replaced, with a Nothing owner name
                            ' becoming an empty string.
                            If DataBase.ACCEssentials.CustomRemainderCode = "" Then
                                Remainder = Res(887445) & ServiceCode & Res(887486)
                            Else
                                Remainder = DataBase.ACCEssentials.CustomRemainderCode.Replace(Res(270504), FactorDate).Replace(Res(270521), ServiceCode).Replace(Res(270548), CustomerName).Replace(Res(270569), ACCData2.Rows(0)(Res(21675))).Replace(Res(270582), CustomerAddress).Replace(Res(270609), If(DataBase.ACCOwnerName Is Nothing, "", DataBase.ACCOwnerName))

                            End If

                            ' Printing runs off the UI thread, so the form keeps responding;
                            ' PrintFactorFromACC gets the Res(406) value and Remainder joined by
                            ' Res(3485) as its single argument.
                            ostad = New Threading.Thread(AddressOf PrintFactorFromACC)

                            ostad.Start(ACCData2.Rows(0)(Res(406)) & Res(3485) & Remainder)
                        Else

                            If DataBase.Successful Then
                                MsgBox(Language.Messages(71), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Language.Messages(102))

                            End If
                            If Not DataBase.Successful Then
                                MsgBox(Language.Messages(71), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Language.Messages(102))

                            End If
                        End If

                    Else
                        ' In SerialMODE the user must answer Yes, otherwise the handler returns
                        ' with text and focus unchanged.
                        If DataBase.Default_Database = DataSource.SerialMODE Then
                            If MsgBox(Res(16608), MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Res(11931)) <> MsgBoxResult.Yes Then
                                Exit Sub
                            End If
                        End If

                        ' CInt throws on a non-numeric part, which lands in the Catch and clears
                        ' the box.
                        FactorText = Driver.PrintFactorArchive(CInt(ServiceCode), CInt(sender.Text.Substring(8, 4)), CInt(dateINT))
                    End If

                    ' Leaves only the service code in the box before Reset_Click runs.
                    sender.Text = sender.Text.Substring(12)

                    Reset_Click()


                ElseIf sender.Text.Length > 12 Then

                    ' Reached for long entries whose prefix matches neither resource string; the
                    ' text is then cleared.
                    If DataBase.Successful Then
                        MsgBox(Language.Messages(74), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Language.Messages(102))
                    End If
                    If Not DataBase.Successful Then
                        MsgBox(Language.Messages(74), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Language.Messages(102))
                    End If
                    sender.Text = ""


                Else
                    ' Entries of 12 characters or fewer are treated as a bare service code dated
                    ' by the date controls.
                    PrintFactor()
                End If

                SearchNumber.Focus()

            Catch x As Exception

                ' Any exception above ends here; Exit Sub skips the SearchNumber.Focus call.
                If DataBase.Successful Then
                    MsgBox(Language.Messages(75), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Language.Messages(102))
                End If
                If Not DataBase.Successful Then
                    MsgBox(Language.Messages(75), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Language.Messages(102))
                End If
                sender.Text = ""


                Exit Sub

            End Try

        End If

    End Sub
    ''' <summary>
    ''' Prints from the archive, using SearchNumber as the service code and a date taken from today
    ''' or from the year, month and day combos.
    ''' </summary>
    Private Sub PrintFactor()
        Dim SERV As Integer
        Dim KODDATE As Integer

        Try
            If CBNowDate.Checked Then

                ' Today_Date passes through Shamsi8 while Now_Date is below DataBase.Date_Factor ×
                ' 100, and is otherwise used as is.
                KODDATE = CInt(If(Now_Date < (DataBase.Date_Factor * 100), Shamsi8(Today_Date), Today_Date))

                ' When the combos no longer show today's date, Reset_Click is called.
                If Today_Date <> YEARCOMBOS.SelectedItem & MONTHCOMBOS.SelectedItem & DAYCOMBOS.SelectedItem Then

                    Reset_Click()
                End If

            Else
                Try
                    Dim YEARCOMBOSvalue As Integer = YEARCOMBOS.SelectedItem
                    ' The combo items are joined as text before conversion, so "1402", "05" and
                    ' "09" give 14020509; a failure here is swallowed and leaves KODDATE at 0.
                    KODDATE = CInt(YEARCOMBOS.SelectedItem & MONTHCOMBOS.SelectedItem & DAYCOMBOS.SelectedItem)
                Catch ex As Exception

                End Try

            End If

            ' Non-numeric text or a value outside Integer range throws and reaches the Catch
            ' below.
            SERV = Convert.ToInt64(SearchNumber.Text)


            ' A zero KODDATE counts as False, so nothing prints when no date could be built.
            If KODDATE Then PrintFactorArchive(SERV, KODDATE)


        Catch x As Exception

            If DataBase.Successful Then
                MsgBox(Language.Messages(75), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Language.Messages(102))

            End If
            If Not DataBase.Successful Then
                MsgBox(Language.Messages(75), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Language.Messages(102))

            End If
            Exit Sub

        End Try

        ' Focus moves to DGVSelectedGoods only after a run that did not throw.
        Dim ostad As Boolean = DGVSelectedGoods.Focus()

    End Sub

End Class
End Namespace
