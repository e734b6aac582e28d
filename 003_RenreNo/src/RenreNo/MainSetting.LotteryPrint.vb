' Prints the lottery report grid with a header line built from the two selected date ranges and
' two running totals; when the grid is empty it shows a message instead, and any exception is
' tagged and logged.
Imports LanviRa
Imports System.Drawing.Printing
Imports System.IO.Ports
Imports CalraRel
Imports System.Security.Cryptography
Imports System.Drawing.Imaging
Imports System.Net.NetworkInformation
Imports OnBarcode.Barcode
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports TaxCollectData.Library
Imports SergeUtils

Imports System.Data.SqlClient
Imports System.Xml.XPath

Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Net.Mail
Imports Newtonsoft.Json
Namespace RenreNo
Partial Public Class MainSetting
    Inherits System.Windows.Forms.Form

    Private Sub PrintButt_Click(sender As Object, e As EventArgs) Handles PrintButt.Click
        Try
            If DGVLotteryReport.RowCount > 0 Then
                Dim MyPrint As PrintDGVCopy
                MyPrint = New PrintDGVCopy("Lottery", "Lottery", Company)
                MyPrint.FastPrint = EnableFastPrint
                MyPrint.PrintTitle = Lang(511)  'List Lottery
                ' Adding 100 and dropping the first character gives each part two digits, so
                ' CurrentTotal 705 prints "07.05". CurrentCountTotal is split into three parts by
                ' dividing by 10000 and 100: 1020304 prints "102/3/4".
                MyPrint.PrintTextRight = Lang(512) + " : " + CBIYear.Text + "/" + CBIMonth.Text + "/" + CBIDay.Text + "  " + Lang(513) + " : " + CBDYear.Text + "/" + CBDMonth.Text + "/" + CBDDay.Text + "  " + Lang(514) + " : " + ((Math.Floor(CurrentTotal / 100)) + 100).ToString.Substring(1) + "." + (CurrentTotal Mod 100 + 100).ToString.Substring(1) + "  -  " & Math.Floor(CurrentCountTotal / 10000) & "/" & Math.Floor(CurrentCountTotal / 100) Mod 100 & "/" & CurrentCountTotal Mod 100
                MyPrint.PrintTheDataGridView(DGVLotteryReport, Nothing)
            Else
                MsgBox(Lang(88), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, Lang(102))

            End If
        Catch ex As Exception
            ' The handler name is set as the source so the log entry shows where the exception
            ' came from.
            ex.Source = "PrintButtonClick"
            LogExceptionWriter(ex, True)
        End Try
    End Sub
End Class
End Namespace
