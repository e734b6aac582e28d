' Wraps a SOAP SMS service in a WCF client where each method passes its arguments to the
' ClientBase channel and returns the result unchanged. Every operation takes PortalCode, a user
' name and a password first. The ByRef retCode and returnStatus parameters are set by the channel
' call itself, alongside the return value.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace RenreNo.SMSNegin
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SendSMSSoapClient
        Inherits System.ServiceModel.ClientBase(Of RenreNo.SMSNegin.SendSMSSoap)
        Implements RenreNo.SMSNegin.SendSMSSoap
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Uses the named endpoint configuration entry for both binding and address.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client from an explicit binding and address, without reading any
        ''' configuration.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        Public Function GetSystemCredit(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String) As Long Implements RenreNo.SMSNegin.SendSMSSoap.GetSystemCredit
            Return MyBase.Channel.GetSystemCredit(PortalCode, UserName, PassWord)
        End Function
        
        ''' <summary>
        ''' Forwards serverType and the ids array unchanged and returns the service's Integer array
        ''' as received.
        ''' </summary>
        Public Function getDeliverystatus(ByVal PortalCode As Integer, ByVal UserName As String, ByVal password As String, ByVal serverType As Integer, ByVal ids() As Long) As Integer() Implements RenreNo.SMSNegin.SendSMSSoap.getDeliverystatus
            Return MyBase.Channel.getDeliverystatus(PortalCode, UserName, password, serverType, ids)
        End Function
        
        ''' <summary>
        ''' Unlike singleSMS, this also passes a FlashSMS flag. Both return the service's Long
        ''' result.
        ''' </summary>
        Public Function SingleSMSEngine(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal Mobile As String, ByVal Message As String, ByVal FlashSMS As Boolean, ByVal ServerType As Integer) As Long Implements RenreNo.SMSNegin.SendSMSSoap.SingleSMSEngine
            Return MyBase.Channel.SingleSMSEngine(PortalCode, UserName, PassWord, Mobile, Message, FlashSMS, ServerType)
        End Function
        
        Public Function singleSMS(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal Mobile As String, ByVal Message As String, ByVal ServerType As Integer) As Long Implements RenreNo.SMSNegin.SendSMSSoap.singleSMS
            Return MyBase.Channel.singleSMS(PortalCode, UserName, PassWord, Mobile, Message, ServerType)
        End Function
        
        ''' <summary>
        ''' Mobiles and Messages are sent as two separate arrays without any length check here.
        ''' After the call, retCode holds the service's code, separate from the returned Long array.
        ''' </summary>
        Public Function MultiSMSEngine(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal Mobiles() As String, ByVal Messages() As String, ByVal FlashSMS As Boolean, ByVal ServerType As Integer, ByRef retCode As Integer) As Long() Implements RenreNo.SMSNegin.SendSMSSoap.MultiSMSEngine
            Return MyBase.Channel.MultiSMSEngine(PortalCode, UserName, PassWord, Mobiles, Messages, FlashSMS, ServerType, retCode)
        End Function
        
        ''' <summary>
        ''' Returns a DataTable deserialized from the response, with returnStatus set through ByRef.
        ''' latestCount is an Integer here, but getInbox takes it as a Long together with a startID.
        ''' </summary>
        Public Function readInbox(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal latestCount As Integer, ByRef returnStatus As Integer) As System.Data.DataTable Implements RenreNo.SMSNegin.SendSMSSoap.readInbox
            Return MyBase.Channel.readInbox(PortalCode, UserName, PassWord, latestCount, returnStatus)
        End Function
        
        Public Function getInbox(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal latestCount As Long, ByVal startID As Long, ByRef returnStatus As Integer) As System.Data.DataTable Implements RenreNo.SMSNegin.SendSMSSoap.getInbox
            Return MyBase.Channel.getInbox(PortalCode, UserName, PassWord, latestCount, startID, returnStatus)
        End Function
    End Class
End Namespace
