' Shared kiosk helpers: deleting files, loading images localised and scaled to the screen, sending
' an SMS through whichever provider the configuration selects, and turning result codes into text.
' The public fields ScreenScale and Config are shared state that LoadImage and SendSms read, so
' both must be assigned before those methods run. Each helper catches its own exceptions and logs
' them through KioskModule.LogError (or drops them) instead of passing them to the caller.
Imports System
Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Namespace A
Partial Module Module1

	''' <summary>
	''' LoadImage multiplies each image's pixel size by the width and height ratios held here.
	''' </summary>
	Public ScreenScale As Module1.ScaleInfo
	''' <summary>
	''' LoadImage reads Language from this to pick a localised file, and SendSms reads the Sms
	''' settings.
	''' </summary>
	Public Config As Module1.ConfigInfo

	''' <summary>
	''' Deleting a missing file is a no-op; any failure is logged, not rethrown, so callers cannot
	''' tell whether the file is gone.
	''' </summary>
	Public Sub DeleteFileIfExists(ByVal filePath As String)

        Try
            If Microsoft.VisualBasic.FileIO.FileSystem.FileExists(filePath) = True Then
                ' The file is removed permanently rather than sent to the recycle bin; an error
                ' dialog may still appear, and a cancel from that dialog is ignored.
                Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(filePath, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
            End If
        Catch ex As Exception
            ex.Source = "Module1.vb,DeleteFileIfExists"
            KioskModule.LogError(ex, False)
        End Try

	End Sub

    ''' <summary>
    ''' Returns Nothing when neither the localised nor the plain file exists, or when any step
    ''' throws.
    ''' </summary>
    Public Function LoadImage(ByVal imageName As String, Optional ByVal rotation As System.Windows.Media.Imaging.Rotation = System.Windows.Media.Imaging.Rotation.Rotate0) As System.Windows.Media.Imaging.BitmapImage
        Try
            ' Leading slashes are removed from local names so they append cleanly to the base
            ' directory; names containing "http" are left as they are.
            If Not (imageName.Contains("http")) Then
                imageName = imageName.TrimStart("/"c, "\"c)
            End If
            ' This first bitmap is decoded only to learn the image's natural pixel size, which the
            ' second load needs.
            Dim img = New System.Windows.Media.Imaging.BitmapImage()
            img.BeginInit()
            img.Rotation = rotation
            ' OnLoad reads the whole file during EndInit, so the file is not held open afterwards.
            img.CacheOption = System.Windows.Media.Imaging.BitmapCacheOption.OnLoad
            ' The localised name is tried first: for "img/logo.png" with language L it checks
            ' "img/logo-L.png" and falls back to "img/logo.png". Only the first two dot-separated
            ' parts are used; a name with no dot fails at Split(".")(1) and ends in the Catch.
            If (IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & imageName.Split(".")(0) & "-" & Config.Language.ToString & "." & imageName.Split(".")(1))) Then
                img.UriSource = New Uri(AppDomain.CurrentDomain.BaseDirectory & imageName.Split(".")(0) & "-" & Config.Language.ToString & "." & imageName.Split(".")(1))
            ElseIf (IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & imageName)) Then
                img.UriSource = New Uri(AppDomain.CurrentDomain.BaseDirectory & imageName)
            Else
                Dim ex = New Exception(imageName)
                ex.Source = "Module1.vb,LoadImage,1"
                KioskModule.LogError(ex, False)
                Return Nothing
            End If
            ' IgnoreImageCache forces a fresh read, so a file replaced on disk is picked up.
            img.CreateOptions = System.Windows.Media.Imaging.BitmapCreateOptions.IgnoreImageCache
            img.EndInit()
            ' The same file is loaded again, this time decoded straight at the scaled size.
            Dim rst = New System.Windows.Media.Imaging.BitmapImage()
            rst.BeginInit()
            rst.CacheOption = System.Windows.Media.Imaging.BitmapCacheOption.OnLoad
            If (IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & imageName.Split(".")(0) & "-" & Config.Language.ToString & "." & imageName.Split(".")(1))) Then
                rst.UriSource = New Uri(AppDomain.CurrentDomain.BaseDirectory & imageName.Split(".")(0) & "-" & Config.Language.ToString & "." & imageName.Split(".")(1))
            ElseIf (IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & imageName)) Then
                rst.UriSource = New Uri(AppDomain.CurrentDomain.BaseDirectory & imageName)
            Else
                Dim ex = New Exception(imageName)
                ex.Source = "Module1.vb,LoadImage,2"
                KioskModule.LogError(ex, False)
                Return Nothing
            End If
            rst.CreateOptions = System.Windows.Media.Imaging.BitmapCreateOptions.IgnoreImageCache
            ' For a 200x100 source with WidthRatio 2 and HeightRatio 1.5, the decode size is 400
            ' wide by 150 high.
            rst.DecodePixelHeight = img.PixelHeight * ScreenScale.HeightRatio
            rst.DecodePixelWidth = img.PixelWidth * ScreenScale.WidthRatio
            rst.EndInit()
            Return rst
        Catch ex As Exception
            ex.Source = "Module1.vb,LoadImage---" & imageName
            ' Failures for names containing "bas" or "System" are not logged, but Nothing is still
            ' returned.
            If Not (imageName.Contains("bas") Or imageName.Contains("System")) Then
                KioskModule.LogError(ex, False)
            End If
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The argument must be "mobile,message". Only the text between the first and second comma is
    ''' sent, and input with no comma throws inside the branch, ending in the outer Catch.
    ''' </summary>
    Public Sub SendSms(ByVal mobileAndMessage As String)
        Try
            ' Credentials count as missing when the username or password is empty once every "pec"
            ' is removed, so a value of just "pec" also skips sending without any log entry.
            Dim missingCredentials As Boolean = (Config.Sms.Username.Replace("pec", "") = "") Or (Config.Sms.Password.Replace("pec", "") = "")
            If missingCredentials Then
                Exit Sub
            End If
            If Config.Sms.Provider = SmsProvider.Razpayamak Then
                Dim mob = mobileAndMessage.Split(",")(0)
                Dim msg = mobileAndMessage.Split(",")(1)

                Dim client = New LanriFen.Razpayamak.SendSoapClient
                client.Open()
                Dim result As String = ""
                Try
                    ' The mobile is prefixed with "98", so it is passed without that country
                    ' prefix (for example "912..." becomes "98912...").
                    result = client.SendSimpleSMS2(Config.Sms.Username, Config.Sms.Password, "98" & mob, Config.Sms.SenderNumber, msg, False)
                Catch ex As Exception
                    ex.Source = "Module1.vb,SendSms,Razpayamak"
                    KioskModule.LogError(ex, False)
                End Try
                ' Close runs even if the send threw, because the inner Catch handles that error
                ' first.
                client.Close()
                ' Only this provider branch shows a result to the user: a reply longer than three
                ' characters counts as success, and anything else is looked up in
                ' GetServiceResultMessage, which may return Nothing.
                LanriFen.MainWindow.MsgShow(If(result.Length > 3, "Sent SMS", GetServiceResultMessage(result)), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "SMS")
            ElseIf Config.Sms.Provider = SmsProvider.SmsNegin Then
                Dim mob = mobileAndMessage.Split(",")(0)
                Dim msg = mobileAndMessage.Split(",")(1)

                Dim client As New LanriFen.SMSNegin.SendSMSSoapClient
                client.Open()
                Try
                    client.SingleSMSEngine(Config.Sms.SenderNumber, Config.Sms.Username, Config.Sms.Password, "98" & mob, msg, _
                    False, Config.Sms.MessageCode)
                Catch ex As Exception
                    ex.Source = "Module1.vb,SendSms,SMSNegin"
                    KioskModule.LogError(ex, False)
                End Try
                client.Close()
            ElseIf Config.Sms.Provider = SmsProvider.Nornemex Then
                Dim mob = mobileAndMessage.Split(",")(0)
                Dim msg = mobileAndMessage.Split(",")(1)

                Dim client As New LanriFen.Nornemex.services_smsSoapClient
                client.Open()
                Try
                    client.singleSMS(Config.Sms.SenderNumber, Config.Sms.Username, Config.Sms.Password, "98" & mob, msg, _
                    100)
                Catch ex As Exception
                    ex.Source = "Module1.vb,SendSms,Nornemex"
                    KioskModule.LogError(ex, False)
                End Try
                client.Close()
            ElseIf Config.Sms.Provider = SmsProvider.NikSms Then
                Dim mob = mobileAndMessage.Split(",")(0)
                Dim msg = mobileAndMessage.Split(",")(1)


                Dim NiksmsWebserviceClient As New LanriFen.NikSMS.NiksmsWebserviceClient()

                Dim user As New LanriFen.NikSMS.AuthenticationModel
                user.Username = Config.Sms.Username
                user.Password = Config.Sms.Password
                Dim x As New LanriFen.NikSMS.PtpSmsModel
                Dim v As New LanriFen.NikSMS.ArrayOfString
                v.Add(msg)
                x.Message = v
                v = New LanriFen.NikSMS.ArrayOfString
                v.Add("98" & mob)
                x.Numbers = v
                Dim m As New LanriFen.NikSMS.ArrayOfLong
                ' A single message id of 1 is sent with each request.
                m.Add(1)
                x.YourMessageId = m
                x.SendOn = Now
                x.SenderNumber = Config.Sms.SenderNumber
                x.SendType = LanriFen.NikSMS.OperatorSmsSendType.Normal
                x.SendOn = Now
                Dim NiksmsWebserviceClient_PtpSmsResult As LanriFen.NikSMS.ReturnSmsResult = NiksmsWebserviceClient.PtpSms(user, x)
                NiksmsWebserviceClient.Close()


            End If


        Catch ex As Exception
            ex.Source = "Module1.vb,SendSms"
            KioskModule.LogError(ex, False)
        End Try

    End Sub

    ''' <summary>
    ''' Maps an order result code to text by exact match; an empty code means "Long error", and any
    ''' unlisted code returns Nothing.
    ''' </summary>
    Public Function GetOrderResultMessage(ByVal code As String) As String
        If code = "" Then
            Return "Long error"
        ElseIf code = "|" Then
            Return "Wrong data"
        ElseIf code = "2" Then
            Return "OK"
        ElseIf code = "3" Then
            Return "NO Item By Barcode"
        ElseIf code = "4" Then
            Return "Short Products"
        ElseIf code = "5" Then
            Return "Order Success"
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Maps a service reply to text by exact string match, so case matters; "Repeatedly" and any
    ''' unknown code both return Nothing.
    ''' </summary>
    Public Function GetServiceResultMessage(ByVal code As String) As String
        If code = "ok" Then
            Return "Your Plan Activated"
        ElseIf code = "NoLicense" Then
            Return "No License Please Contact Agency"
        ElseIf code = "NoOrder" Then
            Return "Order Not Found"
        ElseIf code = "AlreadyActivated" Then
            Return "Your plan before activated"
        ElseIf code = "LessRial" Then
            Return "The rial balance IS not enough"
        ElseIf code = "NoCity" Then
            Return "No City Found"
        ElseIf code = "LessInternet" Then
            Return "The internet balance IS not enough"
        ElseIf code = "NotAllow" Then
            Return "Your request was denied"
        ElseIf code = "BadRequest" Then
            Return "Bad Request"
        ElseIf code = "Repeatedly" Then
            Return Nothing
        ElseIf code = "NoItem" Then
            Return "No Item Found"
        ElseIf code = "ShortInMarket" Then
            Return "Shortage In Market"
        ElseIf code = "NotExists" Then
            Return "Not Exists"
        Else
            Return Nothing
        End If
    End Function


End Module
End Namespace
