' Stand-in for Microsoft.Expression.Encoder (not to be had here), with the members the kiosk calls
' to record from its camera. This machine has no capture devices: FindDevices finds none, and a
' job with no source records nothing.
Imports System.Collections.Generic
Imports System.Collections.ObjectModel

Namespace Microsoft.Expression.Encoder.Devices

    Public Enum EncoderDeviceType
        Video
        Audio
    End Enum

    Public Class EncoderDevice
        Public Property Name As String
        Public Property Category As EncoderDeviceType
    End Class

    Public NotInheritable Class EncoderDevices
        Private Sub New()
        End Sub

        ''' <summary>
        ''' The capture devices of the kind asked for that this machine has: none here.
        ''' </summary>
        Public Shared Function FindDevices(ByVal category As EncoderDeviceType) As ReadOnlyCollection(Of EncoderDevice)
            Return New ReadOnlyCollection(Of EncoderDevice)(New List(Of EncoderDevice)())
        End Function
    End Class

End Namespace

Namespace Microsoft.Expression.Encoder.Live

    Public Class LiveDeviceSource
        Public ReadOnly Property VideoDevice As Devices.EncoderDevice
        Public ReadOnly Property AudioDevice As Devices.EncoderDevice

        Friend Sub New(ByVal video As Devices.EncoderDevice, ByVal audio As Devices.EncoderDevice)
            VideoDevice = video
            AudioDevice = audio
        End Sub
    End Class

    Public Class FileArchivePublishFormat
        Public Property OutputFileName As String

        Public Sub New(ByVal fileName As String)
            OutputFileName = fileName
        End Sub
    End Class

    ''' <summary>
    ''' A recording: its sources, the active one, and the files it writes to while encoding.
    ''' </summary>
    Public Class LiveJob
        Implements IDisposable

        Public ReadOnly Property DeviceSources As New List(Of LiveDeviceSource)
        Public ReadOnly Property PublishFormats As New List(Of FileArchivePublishFormat)
        Public Property ActiveSource As LiveDeviceSource
        Public Property IsEncoding As Boolean

        Public Function AddDeviceSource(ByVal video As Devices.EncoderDevice, ByVal audio As Devices.EncoderDevice) As LiveDeviceSource
            Dim source As New LiveDeviceSource(video, audio)
            DeviceSources.Add(source)
            Return source
        End Function

        Public Sub ActivateSource(ByVal source As LiveDeviceSource)
            ActiveSource = source
        End Sub

        Public Sub StartEncoding()
            IsEncoding = ActiveSource IsNot Nothing AndAlso ActiveSource.VideoDevice IsNot Nothing
        End Sub

        Public Sub StopEncoding()
            IsEncoding = False
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            StopEncoding()
            DeviceSources.Clear()
        End Sub
    End Class

End Namespace
