Imports System.ServiceModel

Imports Newtonsoft.Json
Imports System.IO.Ports
Imports System.Text
Imports System.Net.Sockets
Imports System.Net

Namespace LanriFen
Partial Public Class POSSaman

    ''' <summary>
    ''' Only ever set to LAN here, so code that branches on the port type takes the network path for
    ''' objects built by this constructor.
    ''' </summary>
    Private SelectedPort As _PortType
    Private PosData As POS.POS.POSResponseData
    Dim payStr As String = ""
    ''' <summary>
    ''' Rebuilt by the constructor with one Tag per entry of ProductCodes, in array order.
    ''' </summary>
    Dim Tags As List(Of Tag)
    Dim CMDS As List(Of CMD) = New List(Of CMD)
    ''' <summary>
    ''' Code page 65001 is UTF-8.
    ''' </summary>
    Dim _encoderCurrent As Encoding = Encoding.GetEncoding(65001)
    Dim _encoder_IR As Encoding = Encoding.GetEncoding("")
    Dim ProductCodes As Integer()
    Dim ProductNames As String()
    Dim ProductNamesX As String()

    Dim responseSend() As Byte = {&H23, &HAB, &HE1, &H82, &HCA, &HB5, &H64, &H7D}
    Dim RemoteEP As System.Net.EndPoint
    Dim FirstBarcode As Boolean = False
    Dim PurchaseID As String


    ''' <summary>
    ''' Builds the product tag table from the parallel arrays, creates an empty response holder,
    ''' resolves the network endpoint from the IP text and port, then copies the remaining arguments
    ''' onto the instance.
    ''' </summary>
    Public Sub New(ByVal _IP As String, _Port As Integer, _PurchaseID As String, _NewVerification As Boolean, _Barcode As String, _Line_QR As Boolean)

        ' The codes are not in ascending order (79 sits at index 13, between 13 and 14), so a code
        ' is matched to its title by array position, not by its numeric value.
        ProductCodes = New Integer() {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 12, 13, 79, 14, 20, 26, 35, 27, 28, 30, 33, 34, 63, 43, 38, 51, 55, 57, 58, 61, 68, 69, 75, 78, 80, 84, 91, 92, 96, 97, 98, 99, 105}
        ProductNames = New String() {"نیسان", "خاور", "کروک", "کمر شکن", "میکرو بوس", "اتوبوس", "میکرو لیزینگ", "اتوبوس لیزینگ", "دربست بزرگ", "اتوبوس تهران", "اتوبوس شهری", "سفر", "اسکوتر", "اسکوتر", "بالگرد", "اتوبوس بزرگ (جاده اهواز)", "تریلی", "اتوبوس بزرگ (جاده اصفهان)", "اتوبوس بزرگ", "میکروبوس", "اتوبوس شهری (جاده اهواز)", "ترجیهی", "اس یو وی(شیراز)", "اس یو وی(شیراز)", "اس یو وی(شیراز)", "سواری (دستگاه دوم)", "سواری", "آمبولانس فوریت پزشکی", "اتوبوس بزرگ (خط عادی)", "اتوبوس شماره (فرودگاه مشهد)", "اتوبوس اقماری (تهران سرویس)", "میکروبوس (مشهد شیراز)", "میکروبوس مشهد شیراز با کولر", "میکروبوس مشهد شیراز با کولر", "میکروبوس شهرکرد", "میکروبوس شیراز", "میکروبوس شیراز", "میکروبوس شیراز", "اسپرینتر شیراز", "اسپرینتر کرمان", "اتوبوس سعادت آباد - آذران", "مسافربرمشهد - چالوس", "مسافربر مشهد - چالوس-کولر", "مسافربر مشهد - شیراز"}
        ' Holds 22 entries against 44 codes, so only tags at indexes 0 to 21 (codes 0 through 33
        ' in array order) receive a TitleX.
        ProductNamesX = New String() {"صندوق عقب فعال", "صندوق عقب غیر فعال", "بالابر فعال", "بالابر غیر فعال", "چرخ های فلزی", "چرخ های فلزی", "هیدرولیک غیر فعال", "لاستیک فلزی", "قفل / دنده", "کرسی و گلگیر فلزی", " کمک فعال ", " کمک غیر فعال", " صندوق عقب دارد ", " صندوق عقب ندارد", "صندوق عقب غیر فعال", " بالا بر ندارد", " فیلتر ", " متالیک ", " سایپا", " اتوماتیک", " ایرانی", " خارجی"}

        Tags = New List(Of Tag)


        ' ProductCodes and ProductNames are parallel by index, so ProductNames must have at least
        ' as many entries, or the loop throws. Some titles repeat, so only Code tells entries
        ' apart.
        For _Index As Integer = 0 To ProductCodes.Length - 1
            Dim _Tag As New Tag
            _Tag.Code = ProductCodes(_Index)
            _Tag.Title = Me.ProductNames(_Index)
            ' ProductNamesX is shorter, so later tags keep TitleX unset.
            If ProductNamesX.Length > _Index Then
                _Tag.TitleX = ProductNamesX(_Index)
            End If
            Tags.Add(_Tag)
        Next

        ' Each instance starts with its own empty response object.
        PosData = New POS.POS.POSResponseData
        ' This constructor always selects LAN and never opens SamanPort.
        SelectedPort = _PortType.LAN

        RemoteEP = New IPEndPoint(New System.Net.IPAddress(New Byte() {CByte(_IP.Split(".")(0)), CByte(_IP.Split(".")(1)), CByte(_IP.Split(".")(2)), CByte(_IP.Split(".")(3))}), _Port)

        Me.Barcode = _Barcode
        Me.Line_QR = _Line_QR
        Me.PurchaseID = _PurchaseID
        Me.NewVerification = _NewVerification
    End Sub

End Class
End Namespace
