' Turns a tap on either of two weight number pickers into one of the preset WeightSteps values,
' stores it in TempItem.WeightAmount and slides a marker onto the tapped slot. It relies on state
' held elsewhere in the partial class: WeightSteps, TempItem, mldatanew, SelectedNumberMarker and
' the ScreenScale ratios. If the row list mldatanew is empty, the gift combo and a first row are
' set up before the weight is stored. Errors are logged and never passed to the caller.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media.Animation
Imports System.Security.Cryptography
Imports System.Threading.WaitHandle
Imports System.ServiceModel
Imports System.Net.NetworkInformation
Imports System.Windows.Threading
Imports System.Data.SqlClient
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports LanriFen.SadadServiceReference
Imports LanriFen.HermesAPIServiceReference
Imports System.Globalization.CultureInfo
Imports LanriFen.NimkatServiceReference
Imports OnBarcode.Barcode
Imports System.Drawing.Printing
Imports System.Drawing
#Disable Warning BC42358 ' Because this call is not awaited, execution of the current method continues before the call is completed
#Disable Warning BC42358 ' Because this call is not awaited, execution of the current method continues before the call is completed

Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window


    ''' <summary>
    ''' Maps the tap's height on one of two number pickers to a slot. The _kg picker uses
    ''' WeightSteps(0–3) and the _Kiso picker uses (4–8), so WeightSteps needs at least nine
    ''' entries.
    ''' </summary>
    Private Sub GoodSelecteNumber_kg_Down(ByVal sender As Controls.Image, ByVal e As EventArgs)
        Dim margin_Number As Integer
        Dim NumberSelecteName As Decimal
        Dim margin_Name As Integer
        Try
            Dim st As Double
            ' Y is measured against windowContent, not the tapped image, so the band limits below
            ' are window coordinates.
            st = Mouse.GetPosition(windowContent).Y
            ' Every band limit is scaled by HeightRatio and shifted down by this scaled 120. For
            ' example, at HeightRatio 1, a tap at Y=200 fails the first test (below 195) and
            ' passes the second (below 275), so it picks slot 1 with marker top 187.
            Dim top_Add As Integer = 120 * ScreenScale.HeightRatio

            If sender.Name = "GoodSelecteNumber_kg" Then
                ' Horizontal marker position for this picker's column; the _Kiso picker uses 47
                ' instead.
                margin_Number = 174 * ScreenScale.WidthRatio
                If st < 75 * ScreenScale.HeightRatio + top_Add Then
                    NumberSelecteName = WeightSteps(0)
                    margin_Name = 108 * ScreenScale.HeightRatio
                ElseIf st < 155 * ScreenScale.HeightRatio + top_Add Then
                    NumberSelecteName = WeightSteps(1)
                    margin_Name = 187 * ScreenScale.HeightRatio
                ElseIf st < 235 * ScreenScale.HeightRatio + top_Add Then
                    NumberSelecteName = WeightSteps(2)
                    margin_Name = 266 * ScreenScale.HeightRatio
                ElseIf st < 310 * ScreenScale.HeightRatio + top_Add Then
                    NumberSelecteName = WeightSteps(3)
                    margin_Name = 345 * ScreenScale.HeightRatio
                Else
                    ' A tap below the last band on the _kg picker selects no weight. It reveals
                    ' GoodNumberImage and its shadow, and only when they are hidden, so repeat
                    ' taps do not restart the animation.
                    If GoodNumberImage.Visibility = Visibility.Hidden Then
                        GoodNumberImage.Visibility = Visibility.Visible
                        CustomAnimation(GoodNumberImage, GoodNumberImage.Margin.Left, GoodNumberImage.Margin.Top, 1, 70, 0, 0.2, Canvas.LeftProperty, False, Nothing, 0D, -1, -1.0, True)
                        CustomAnimation(GoodNumberShadow, GoodNumberShadow.Margin.Left, GoodNumberShadow.Margin.Top, 1, 70, 0, 0.2, Canvas.LeftProperty, False, Nothing, 0D, -1, -1.0, True)
                    End If
                    ' Leaves before TempItem and the marker are touched, so the current weight
                    ' stays as it was.
                    Exit Sub
                End If

            ElseIf sender.Name = "GoodSelecteNumber_Kiso" Then
                margin_Number = 47 * ScreenScale.WidthRatio
                If st < 75 * ScreenScale.HeightRatio + top_Add Then
                    NumberSelecteName = WeightSteps(4)
                    margin_Name = 108 * ScreenScale.HeightRatio
                ElseIf st < 155 * ScreenScale.HeightRatio + top_Add Then
                    NumberSelecteName = WeightSteps(5)
                    margin_Name = 187 * ScreenScale.HeightRatio
                ElseIf st < 235 * ScreenScale.HeightRatio + top_Add Then
                    NumberSelecteName = WeightSteps(6)
                    margin_Name = 266 * ScreenScale.HeightRatio
                ElseIf st < 310 * ScreenScale.HeightRatio + top_Add Then
                    NumberSelecteName = WeightSteps(7)
                    margin_Name = 345 * ScreenScale.HeightRatio
                Else
                    ' On this picker, anything below the fourth band counts as the fifth slot.
                    NumberSelecteName = WeightSteps(8)
                    margin_Name = 424 * ScreenScale.HeightRatio
                End If
            End If
            ' Dispatcher.Invoke blocks until each delegate runs, so the combo and the first row
            ' exist before the weight is written to TempItem.
            If mldatanew.Count = 0 Then
                MyDispatcher.Invoke(DispatcherPriority.Background, New MakeWorkingClick(AddressOf ComboID_Gift), GiftComboState.Initial)
                MyDispatcher.Invoke(DispatcherPriority.Background, New MakeWorkingClick(AddressOf addNewRow_ToList), RowListState.Initial)
            End If
            SelectedNumberMarker.Name = "number_One"
            TempItem.WeightAmount = NumberSelecteName
            ' Moves the marker to the chosen column and row top along Canvas.TopProperty.
            CustomAnimation(SelectedNumberMarker, margin_Number, margin_Name, 1, -margin_Name + SelectedNumberMarker.Margin.Top, 0, 0.5, Canvas.TopProperty, False, Nothing, 0D, -1, -1.0, True)
        Catch ex As Exception
            ' Tags the exception so the log shows it came from this handler; the error is logged
            ' and the handler simply returns.
            ex.Source = "Mousedown  N="
            KioskModule.LogError(ex, False)

        End Try
    End Sub

End Class
End Namespace
