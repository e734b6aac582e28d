' Filters the good-group list to a single good type, applying the filter later through the
' window's dispatcher and logging any failure.
#Region " Imports "

Imports System
Imports System.Reflection
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media.Effects
Imports System.Windows.Threading
Imports System.Runtime.Remoting.Contexts
Imports System.Timers
Imports Newtonsoft.Json


Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary

Imports System.ServiceModel
Imports System.ServiceModel.Description

Imports LanriFen.PrinterHelper
Imports System.IO.Ports

Imports KICCCPCPOSDLLTotal
Imports KICCCPCPOSDLLTotal.KICCCPCPOSDLLTotal_1

Imports Sadad.PcPos.Core
Imports OnBarcode.Barcode.ASPNET
Imports OnBarcode.Barcode

Imports PecPos
Imports System.Drawing.Printing

#End Region


Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

#Region " Good "

    Sub Good_Load(ByVal IndexGoodType As Integer)

        Try
            ' BeginInvoke returns at once and the filter runs later at Background priority, so
            ' exceptions thrown inside the lambda are not caught by this Try.
            Me.MyDispatcher.BeginInvoke(DispatcherPriority.Background, Sub()
                                                                           ' Keeps items whose GoodType equals IndexGoodType,
                                                                           ' so 2 shows only type-2 groups; a non-GoodGroup
                                                                           ' item makes the cast throw.
                                                                           FltGoodGroup.Items.Filter = Function(item) DirectCast(item, GoodGroup).GoodType = IndexGoodType
                                                                           FltGoodGroup.Items.Refresh()

                                                                       End Sub)
        Catch ex As Exception
            ' Source is replaced with this method's name before the error is logged.
            ex.Source = System.Reflection.MethodInfo.GetCurrentMethod.Name
            KioskModule.LogError(ex, False)
        End Try


    End Sub

#End Region

End Class
End Namespace
