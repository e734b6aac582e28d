Imports System.IO
Imports System.Windows.Media

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Enabled.txt while the start reads and rewrites it.
    ''' </summary>
    Dim fs As FileStream
    ''' <summary>
    ''' A code reader the window holds open; closing the window disposes it.
    ''' </summary>
    Dim ReadCode As IDisposable

    ''' <summary>
    ''' The names and font of the message box's card, title and close button.
    ''' </summary>
    Private Const backgroundOFCard As String = "MsgBackground"
    Private Const Orangecolor As String = "MsgClose"
    Private Const CardMainFontColor As String = ""
    Private Const BackOfText As String = "MsgText"
    Private Const TitleBackColor As String = "MsgTitle"
    Private Class MyFonts
        Public Const MainFont As String = "Tahoma"
    End Class

    ''' <summary>
    ''' True when the database knows this machine (its product UUID) as one of the kiosk's
    ''' devices; any failure, or a machine without an id, is not authorised.
    ''' </summary>
    Private Function IsDeviceAuthorized() As Boolean
        Try
            Return CBool(KioskData.cf88d3d7a781e9368e6c3d0d21b464c71(New Guid(StaticMemberSite.SysInfo.SystemId)))
        Catch ex As Exception
            ex.Source = "IsDeviceAuthorized"
            KioskModule.LogError(ex, False)
            Return False
        End Try
    End Function

    Private Sub SetLangEn()
        Config.Language = Languages.En
        Me.FlowDirection = Windows.FlowDirection.LeftToRight
    End Sub

    Private Sub SetLangFa()
        Config.Language = Languages.Fa
        Me.FlowDirection = Windows.FlowDirection.LeftToRight
    End Sub

    ''' <summary>
    ''' Asks the kiosk server for the newest version of the program. When it is newer than this
    ''' one, the error text says so and the start ends; a server that cannot be reached leaves
    ''' the start going.
    ''' </summary>
    Private Sub CheckApplicationUpdate()
        Dim answer As String = KioskData.SendReq("/version/", False, 10)
        KioskModule.ErrorText = ""
        Dim newest As Version = Nothing
        If answer IsNot Nothing AndAlso Version.TryParse(answer.Trim(), newest) AndAlso newest > My.Application.Info.Version Then
            KioskModule.ErrorText = "نسخه جدید برنامه " & newest.ToString() & " آماده است، لطفا برنامه را به روز کنید"
        End If
    End Sub

    ''' <summary>
    ''' The support line's number at the foot of the screen.
    ''' </summary>
    Private Function CreateCustomerCare(ByVal left As Integer, ByVal top As Integer, ByVal phone As String) As UIElement
        Dim phoneText As TextBox = KioskModule.MakeLabelBox(left, ScreenHeight / ScreenScale.HeightRatio - top, 300, 40, phone, "CustomerCare", MyFonts.MainFont, 20, TextAlignment.Center, Brushes.Gray, True)
        Panel.SetZIndex(phoneText, 11)
        Return phoneText
    End Function

    ''' <summary>
    ''' The hint's canvas ends its animation: the hint layer is put away, as Hint_DA_Completed
    ''' does for the hint image.
    ''' </summary>
    Private Sub HideHintLayer()
        HintCan.Visibility = Visibility.Hidden
    End Sub

    ''' <summary>
    ''' A product the barcode scanner can add: its barcode (Gtin), the codes it is sold under and
    ''' its price and weight limits.
    ''' </summary>
    Public Structure ScanProduct
        Public Id As Integer
        Public Gtin As String
        Public itmSerialExtract As List(Of String)
        Public itmGtin As List(Of String)
        Public Description As String
        Public itmName As String
        Public itmPOSTitle As String
        Public Price As Decimal
        Public itmDate As String
        Public itmCode As String
        Public itmCodeApiKey As String
        Public CurrentBrand As String
        Public itmType As Integer
        Public WeightTitle As String
        Public Quantity As Decimal
        Public MaxWeight As Decimal
        Public MinWeight As Decimal
        Public DiscountRate As Decimal
        Public ClaimCode As String
        Public ApiKey As String
    End Structure

    Public Structure ProductOption
        Public Id As Integer
        Public Title As String
        Public Price As Decimal
    End Structure

    ''' <summary>
    ''' A scanned product in the order, with the weight its barcode carries.
    ''' </summary>
    Public Structure OrderProduct
        Public ProductId As Integer
        Public Options As List(Of ProductOption)
        Public itmSerialExtract As String()
        Public itmGtin As String()
        Public Description As String
        Public itmTitle As String
        Public itmPOSTitle As String
        Public itmPrice As Decimal
        Public itmDate As String
        Public itmCode As String
        Public itmCodeApiKey As String
        Public CurrentBrand As String
        Public itmType As Integer
        Public WeightTitle As String
        Public Quantity As Decimal
        Public MaxWeight As Decimal
        Public MinWeight As Decimal
        Public Weight As Decimal
        Public DiscountRate As Decimal
        Public ClaimCode As String
        Public ApiKey As String
    End Structure

    ''' <summary>
    ''' The products the scanner knows, and the scanned products of the order.
    ''' </summary>
    Dim DiscountCnf As New List(Of ScanProduct)
    Dim pohCnf As New List(Of OrderProduct)
    Dim PohProductCurrent As OrderProduct

    ''' <summary>
    ''' Puts the product just scanned into the order.
    ''' </summary>
    Private Sub PohProductsAdd()
        pohCnf.Add(PohProductCurrent)
    End Sub

End Class
End Namespace
