' Declares a private value-type record nested in the SelectedFacture form, grouping eleven string
' fields and one Boolean flag into a single line's data.
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Printing
Imports System.ServiceModel
Imports OnBarcode.Barcode.ASPNET
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Drawing2D
Imports OnBarcode
Imports ThoughtWorks.QRCode
Imports Newtonsoft.Json

Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits Form

    ''' <summary>
    ''' As a Structure, each assignment copies the whole record, so editing a copy's fields leaves
    ''' the original unchanged.
    ''' </summary>
    Private Structure InfosLigne
        Public Champ1 As String
        Public Champ2 As String
        Public Champ3 As String
        Public Champ4 As String
        Public Champ5 As String
        Public Champ6 As String
        Public Champ7 As String
        Public Champ8 As String
        Public Champ9 As String
        Public Champ10 As String
        Public Champ11 As String
        ''' <summary>
        ''' In a freshly declared instance, Coche starts as False and every Champ field starts as
        ''' Nothing until set.
        ''' </summary>
        Public Coche As Boolean
    End Structure

End Class

End Namespace
