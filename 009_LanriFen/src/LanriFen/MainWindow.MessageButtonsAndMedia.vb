Imports System.Windows.Threading
Imports System.Windows.Media
Imports Microsoft.Expression.Encoder
Imports Microsoft.Expression.Encoder.Devices
Imports Microsoft.Expression.Encoder.Live

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' The idle timer's counters (tim_Elapsed): Timer_g halves the 500 ms ticks, Timer_i counts
    ''' the seconds on the page shown, Timer_Count all ticks.
    ''' </summary>
    Dim Timer_Count As Integer
    Dim Timer_g As Integer
    Dim Timer_i As Integer

    ''' <summary>
    ''' What the main page has open, which decides the wait tim_Elapsed applies to it: the
    ''' number chooser, the basket's line, its description, the exit menu, goods just added, the
    ''' automatic exit, or nothing ordered yet.
    ''' </summary>
    Dim isNum As Boolean
    Dim isAdd As Boolean
    Dim isMainOrderPos As Boolean
    Dim isMainOrderDescPos As Boolean
    Dim isUserExit As Boolean
    Dim isGoodAdded As Boolean
    Dim AddedGoodsCount As Integer
    Dim isAutoExit As Boolean
    Dim thenoMainOrders As Boolean

    Private Delegate Sub TimerHandlerDelegate(ByVal _TimerValue As Integer, ByVal _Page As Page)

    Private Delegate Sub BtnDelegate(ByVal _State As Integer)

    Private Enum YesBtnState
        Hide
        Show
    End Enum

    Private Enum NoBtnState
        Hide
        Show
    End Enum

    ''' <summary>
    ''' Shows or hides the exit question's Yes and No buttons (ExiteIma_Down).
    ''' </summary>
    Private Sub SetYesBtn(ByVal _State As Integer)
        SetMsgButton("ImgYes_a", _State = YesBtnState.Show)
    End Sub

    Private Sub SetNoBtn(ByVal _State As Integer)
        SetMsgButton("ImgNo_a", _State = NoBtnState.Show)
    End Sub

    Private Sub SetMsgButton(ByVal _Name As String, ByVal _Show As Boolean)
        If imgMsg Is Nothing Then Return
        For Each button As Image In imgMsg.Children.OfType(Of Image)()
            If button.Name = _Name Then button.Visibility = If(_Show, Visibility.Visible, Visibility.Hidden)
        Next
    End Sub

    ''' <summary>
    ''' The films played in the advertisement corner: the list is emptied and the one playing
    ''' forgotten when the kiosk starts over.
    ''' </summary>
    Private Class Comedy_Type
        Public FilmName As String
    End Class
    Dim comedy As New List(Of Comedy_Type)
    Dim CurrentComedy As New Comedy_Type

    ''' <summary>
    ''' Whether the server's date is no longer the one the kiosk started on; leaving the exit
    ''' menu then starts the program again.
    ''' </summary>
    Private Class DateState
        Private firstDate As Integer
        Public ReadOnly Property UpdateDate As Boolean
            Get
                If firstDate = 0 Then firstDate = Globals.ServerDateInt
                Return Globals.ServerDateInt <> firstDate
            End Get
        End Property
    End Class
    Private ReadOnly My_Date As New DateState

    ''' <summary>
    ''' Plays the background film (clock) full screen behind the page.
    ''' </summary>
    Private Sub IniMediaElement()
        Dim film As New MediaElement With {.Name = "BackgroundFilm", .Stretch = Stretch.Fill, .Width = ScreenWidth, .Height = ScreenHeight}
        film.Clock = clock
        Panel.SetZIndex(film, 0)
        MainCanvas.Children.Add(film)
        clock.Controller.Begin()
    End Sub

    ''' <summary>
    ''' The server's date and time, from the date record the database gives (struct AA).
    ''' </summary>
    Private Function getServerInfo() As Globals.ServerInfo
        Dim today As KioskModule.DateRecord = KioskData.ReadServerDate()
        Return New Globals.ServerInfo With {
            .ServerShortDate = today.ShortDate,
            .ServerDateTime = today.FullDateTime,
            .ServerTime = today.ClockText,
            .ServerTDay = today.DayName,
            .ServerLongdate = today.DayNumberText & " " & today.MonthTitle & " " & today.c32b4d87cc5d6cc0da410e96f02abfe8b,
            .SDate = today.ShortDate}
    End Function

    ''' <summary>
    ''' The waiting-customer service (Circle_Down): whether it is on, the channel the customer
    ''' chose, the reservation and number of each channel, and the camera recording.
    ''' </summary>
    Private Enum ChannelStates
        Fa
        En
        Ar
    End Enum

    Private Class Cfg
        Public Shared IdleWaiterEnabled As Boolean
        Public Shared VidRECEnabled As Boolean
        Public Shared ChannelState2 As ChannelStates
        Public Shared CReserve As Integer
        Public Shared CReserve2 As Integer
        Public Shared CReserve3 As Integer
        Public Shared CNumber As Integer
        Public Shared CNumber2 As Integer
        Public Shared CNumber3 As Integer
    End Class

    Private Class WaiterApi
        ''' <summary>
        ''' The reservation of the channel the customer chose.
        ''' </summary>
        Public Shared Function LoadCReserve() As Integer
            Return Cfg.CReserve
        End Function
    End Class

    Dim nCReserve As Integer
    Dim VidRECThread As Threading.Thread

    Private Function CheckIdleWaiter() As Boolean
        Return Cfg.IdleWaiterEnabled
    End Function

    ''' <summary>
    ''' Gives the channel the reservation just loaded as its number.
    ''' </summary>
    Private Sub ReloadWaiterMenu()
        Cfg.CNumber = nCReserve
    End Sub

    ''' <summary>
    ''' Records the customer from the kiosk's camera to Video\yyyyMMddHHmmss.wmv while RecordVal
    ''' stays set; closing the window or leaving the order ends it.
    ''' </summary>
    Private Sub RecThread()
        Try
            Dim camera As EncoderDevice = EncoderDevices.FindDevices(EncoderDeviceType.Video).FirstOrDefault()
            If camera Is Nothing Then Return
            Dim job As New LiveJob()
            ReadCode = job
            Dim source As LiveDeviceSource = job.AddDeviceSource(camera, EncoderDevices.FindDevices(EncoderDeviceType.Audio).FirstOrDefault())
            job.ActivateSource(source)
            IO.Directory.CreateDirectory(AppDomain.CurrentDomain.BaseDirectory & "Video")
            job.PublishFormats.Add(New FileArchivePublishFormat(AppDomain.CurrentDomain.BaseDirectory & "Video\" & Now.ToString("yyyyMMddHHmmss") & ".wmv"))
            RecordVal = True
            job.StartEncoding()
            While RecordVal
                Threading.Thread.Sleep(500)
            End While
            job.StopEncoding()
        Catch ex As Exception
            ex.Source = "RecThread"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

End Class
End Namespace
