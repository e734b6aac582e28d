' Declares, within the SelectedOrder form, the Facture_Type enumeration with six members.
Imports Microsoft.VisualBasic.PowerPacks

Imports System.Data.SqlClient
Imports RenreNo
Imports LanviRa.Printer_.ThermalPrinter
Imports LanviRa.Printer_.Devices.ClsOnBarcode
Imports LanviRa.Printer_.Devices.clsValtetecQRcode
Imports LanviRa.Printer_.Convertion
Imports System.Drawing.Drawing2D
Imports RenreNo.ExtensionMethods
Imports TaxCollectData.Library
Imports TaxCollectData
Imports LanviRa.Printer_
Imports SergeUtils
Imports RenreNo.ValtetecDateFormat
Imports System.Windows.Forms.DataVisualization.Charting
Imports LanviRa.Printer_.Devices
Imports Newtonsoft.Json
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Data.OleDb
Imports LanviRa
Imports System.ServiceModel

Namespace RenreNo
Partial Public Class SelectedOrder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only Order is given a number; each later member is one more than the one before, so
    ''' reordering or inserting members changes the numbers of those after it.
    ''' </summary>
    Public Enum Facture_Type
        Order = 0
        Purchase
        Waste
        Invoice
        ''' <summary>
        ''' Counting up from Order = 0 gives OfficialInvoice 4 and Contract 5.
        ''' </summary>
        OfficialInvoice
        Contract
    End Enum

End Class
End Namespace
