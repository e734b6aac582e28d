' Adds to the TouchView form a nested enumeration of press states.
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Math
Imports System.Data.SqlClient
Imports OnBarcode.Barcode.ASPNET
Imports System.Data.SqlTypes

Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form

    Public Enum PressStatuse
        ''' <summary>
        ''' Zero value, so an unassigned PressStatuse field defaults to Non.
        ''' </summary>
        Non = 0
        GoodID = 1
        Number = 2
        Discount = 3
    End Enum

End Class
End Namespace
