' Runs one of three SQL Server stored procedures for summary or detail benefit data with a fixed
' set of filter parameters and returns the rows as a DataTable. Module-level fields hold the
' connection string, the selected group and a message title, text and style that the function
' fills only when the connection cannot be opened. It also sets the shared b_Connected flag and
' reads b_AlleGruppen. Failures are logged through LogError and reported by returning Nothing
' instead of throwing.
Imports System.Data.SqlClient

Namespace A
Partial Friend Module Module1
    ''' <summary>
    ''' Read from the application settings once, when the module is first used.
    ''' </summary>
    Public localDBServerConnectonString As String = My.Settings.ConnectionString
    ''' <summary>
    ''' Together with MsgBoxText and MsgBoxStyle, these are filled only by the connection-failure
    ''' branch, so callers can read them after a Nothing result.
    ''' </summary>
    Public MsgBoxTitle As String
    Public MsgBoxText As String
    Public MsgBoxStyle As MsgBoxStyle
    ''' <summary>
    ''' Its ID_Gruppe is sent as the group filter whenever b_AlleGruppen is False.
    ''' </summary>
    Public ReturnWerteGruppe As GruppenWert

    ''' <summary>
    ''' Every parameter is sent on each call, whichever procedure is chosen. Three outcomes are
    ''' possible: a filled table, Nothing with a message set (no connection), or Nothing with
    ''' MsgBoxText empty (any other error).
    ''' </summary>
    Public Function GetResumenData(ByVal getFullResume As Boolean, ByVal ID_MasterWaehrung As Integer, _
                                   ByVal ID_Benutzer As Integer, ByVal ID_Abrechnungstyp As Integer, _
                                   ByVal ID_Mitarbeiter As Integer, ByVal ID_Waehrung As Integer, _
                                   ByVal useDateRange As Boolean, ByVal getOnlyOnePeriode As Boolean, _
                                   ByVal ignore_Anzahlung_Teilzahlung As Boolean, _
                                   ByVal DateTimePicker1_Value As Object, ByVal iMonthPeriode As Integer, _
                                   ByVal iYearPeriode As Integer, ByVal iWeekPeriode As Integer, ByVal iDayPeriode As Integer, _
                                   ByVal iPeriodeTypeTolalOrBruto As Integer, ByVal filterNoRessources As Integer, _
                                   ByVal printErgebniss As Boolean, ByVal getFacturaNumber As Integer, ByVal maxFacturaNumber As Integer, _
                                   ByVal filterTage As Integer, ByVal getDetailWithDateRange As Boolean) As DataTable
        Try
            ' Clearing this first lets a caller tell a connection failure apart from a later
            ' error, which leaves the text empty.
            MsgBoxText = ""
            Dim retDT As New DataTable
            ' Appending "" turns a Nothing connection string into an empty string before it
            ' reaches SqlConnection.
            Using oConn As New SqlConnection(localDBServerConnectonString & "")
                Dim oCmd = New SqlCommand
                oCmd.Connection = oConn
                oCmd.CommandType = CommandType.StoredProcedure
                Dim oDataAdapter = New SqlDataAdapter(oCmd)
                Try
                    oConn.Open()

                Catch ex As Exception
                    ' The connection failure is handled on its own path: it marks the program
                    ' disconnected, fills the message fields and returns early, while Using still
                    ' disposes the connection.
                    ex.Source = "GetResumenData"
                    LogError(ex, False)
                    b_Connected = False
                    MsgBoxTitle = "Fehler"
                    MsgBoxText = "Keine Verbindung zur Datenbank."
                    MsgBoxStyle = MsgBoxStyle.Critical
                    Return Nothing
                End Try
                '********************************************************************************************
                b_Connected = True
                oCmd.Parameters.Clear()

                'ID_MasterWaehrung
                oCmd.Parameters.Add("@ID_MasterWaehrung", SqlDbType.Int)
                oCmd.Parameters("@ID_MasterWaehrung").Value = ID_MasterWaehrung

                oCmd.Parameters.Add("@id_User", SqlDbType.Int)
                oCmd.Parameters("@id_User").Value = ID_Benutzer

                'Abrechnungstyp
                oCmd.Parameters.Add("@abrechnungstyp", SqlDbType.Int)
                oCmd.Parameters("@abrechnungstyp").Value = ID_Abrechnungstyp

                'm_ID_Mitarbeiter
                oCmd.Parameters.Add("@m_ID_Mitarbeiter", SqlDbType.Int)
                oCmd.Parameters("@m_ID_Mitarbeiter").Value = ID_Mitarbeiter

                'ID_Waehrung
                oCmd.Parameters.Add("@ID_Waehrung", SqlDbType.Int)
                oCmd.Parameters("@ID_Waehrung").Value = ID_Waehrung

                oCmd.Parameters.Add("@useDateRange", SqlDbType.Bit)
                oCmd.Parameters("@useDateRange").Value = useDateRange

                oCmd.Parameters.Add("@getOnlyOnePeriode", SqlDbType.Bit)
                oCmd.Parameters("@getOnlyOnePeriode").Value = getOnlyOnePeriode

                'ignore_Anzahlung_Teilzahlung
                oCmd.Parameters.Add("@ignore_Anzahlung_Teilzahlung", SqlDbType.Bit)
                oCmd.Parameters("@ignore_Anzahlung_Teilzahlung").Value = ignore_Anzahlung_Teilzahlung

                'vonDate
                oCmd.Parameters.Add("@vonDate", SqlDbType.Int)
                oCmd.Parameters("@vonDate").Value = DateTimePicker1_Value

                'getYear
                oCmd.Parameters.Add("@getJahr", SqlDbType.Int)
                oCmd.Parameters("@getJahr").Value = iYearPeriode

                'getWoche
                oCmd.Parameters.Add("@getWoche", SqlDbType.Int)
                oCmd.Parameters("@getWoche").Value = iWeekPeriode

                'getAnzahl Tage
                oCmd.Parameters.Add("@getAnzahlTage", SqlDbType.Int)
                oCmd.Parameters("@getAnzahlTage").Value = iDayPeriode

                oCmd.Parameters.Add("@ID_Gruppe", SqlDbType.Int)
                ' A group ID of 0 is sent when all groups are selected.
                If Not b_AlleGruppen Then oCmd.Parameters("@ID_Gruppe").Value = ReturnWerteGruppe.ID_Gruppe Else oCmd.Parameters("@ID_Gruppe").Value = 0

                'getMonth
                oCmd.Parameters.Add("@getMonat", SqlDbType.Int)
                oCmd.Parameters("@getMonat").Value = iMonthPeriode

                'PeriodeType Tage oder Monate
                oCmd.Parameters.Add("@periodeType", SqlDbType.Int)
                oCmd.Parameters("@periodeType").Value = iPeriodeTypeTolalOrBruto

                oCmd.Parameters.Add("@printErgebniss", SqlDbType.Bit)
                oCmd.Parameters("@printErgebniss").Value = printErgebniss
                '**********************************************
                oCmd.Parameters.Add("@facture", SqlDbType.Int)
                ' Zero means no filter here: for example, 0 sends SQL NULL and 1234 sends 1234.
                ' The two limits below follow the same rule.
                oCmd.Parameters("@facture").Value = IIf(getFacturaNumber = 0, DBNull.Value, getFacturaNumber)

                oCmd.Parameters.Add("@maxfacture", SqlDbType.Int)
                oCmd.Parameters("@maxfacture").Value = IIf(maxFacturaNumber = 0, DBNull.Value, maxFacturaNumber)

                oCmd.Parameters.Add("@filterTagID", SqlDbType.Int)
                oCmd.Parameters("@filterTagID").Value = IIf(filterTage = 0, DBNull.Value, filterTage)
                '*********************************************

                oCmd.CommandTimeout = 120

                ' The order sets priority. If getDetailWithDateRange and getFullResume are both
                ' True, the detail procedure runs and getFullResume is ignored.
                If getDetailWithDateRange Then
                    oCmd.CommandText = "[dbo].[LabGetDetailBenefitWithDateRange3Sp]"
                ElseIf getFullResume Then
                    oCmd.CommandText = "[dbo].[LabGetResumenBenefitFacturaSp]"
                Else
                    oCmd.CommandText = "[dbo].[LabGetResumenBenefitByUserSp]"
                End If

                ' The connection is already open, so Fill leaves it open and it is closed
                ' explicitly on the next line. The command timeout of 120 seconds applies to this
                ' call.
                oDataAdapter.Fill(retDT)
                oConn.Close()
            End Using
            ' If the procedure finds no matching rows, an empty table is returned, not Nothing.
            Return retDT

        Catch ex As Exception
            ' This catches errors from building parameters, running the procedure or a timeout,
            ' and it leaves the message fields unset.
            ex.Source = "GetResumenData"
            LogError(ex, True)
            Return Nothing
        End Try
    End Function

End Module

End Namespace
