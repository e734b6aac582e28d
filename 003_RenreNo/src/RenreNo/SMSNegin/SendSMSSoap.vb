' Declares a SOAP service contract in the MessagingWS namespace for sending single or batched SMS,
' checking delivery status, reading the inbox and reading credit. Every operation takes an integer
' PortalCode plus a username and password. XmlSerializerFormat without a Style gives the default
' document/literal form. Only synchronous methods are declared, so each call blocks until the
' reply arrives.
Imports System.CodeDom.Compiler
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.Xml.Serialization

Namespace RenreNo.SMSNegin
    
    ''' <summary>
    ''' ConfigurationName SMSNegin.SendSMSSoap is the contract name a configured client endpoint
    ''' must give to use this interface.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="SMSNegin.SendSMSSoap", Namespace:="MessagingWS")>  _
    Public Interface SendSMSSoap
        
        ''' <summary>
        ''' The credit comes back as a Long, so no parsing is needed on the client side.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="MessagingWS/GetSystemCredit", ReplyAction:="*"), _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)> _
        Function GetSystemCredit(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String) As Long
        
        ''' <summary>
        ''' Returns an Integer array for the Long ids under the given serverType. Nothing here maps
        ''' those integers to meanings.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="MessagingWS/getDeliverystatus", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)> _
        Function getDeliverystatus(ByVal PortalCode As Integer, ByVal UserName As String, ByVal password As String, ByVal serverType As Integer, ByVal ids As Long()) As Integer()
        
        <System.ServiceModel.OperationContractAttribute(Action:="MessagingWS/SingleSMSEngine", ReplyAction:="*"), _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)> _
        Function SingleSMSEngine(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal Mobile As String, ByVal Message As String, ByVal FlashSMS As Boolean, ByVal ServerType As Integer) As Long
        
        <System.ServiceModel.OperationContractAttribute(Action:="MessagingWS/singleSMS", ReplyAction:="*"), _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)> _
        Function singleSMS(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal Mobile As String, ByVal Message As String, ByVal ServerType As Integer) As Long
        
        ''' <summary>
        ''' Mobiles and Messages are separate arrays, and the contract sets no length rule between
        ''' them. The ByRef retCode is filled from the response message, so the caller reads it
        ''' after the call along with the returned Long array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="MessagingWS/MultiSMSEngine", ReplyAction:="*"), _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)> _
        Function MultiSMSEngine(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal Mobiles As String(), ByVal Messages As String(), ByVal FlashSMS As Boolean, ByVal ServerType As Integer, ByRef retCode As Integer) As Long()
        
        ''' <summary>
        ''' Takes latestCount as an Integer, while getInbox below takes a Long count and a startID.
        ''' Both return a DataTable and report status through the ByRef returnStatus.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="MessagingWS/readInbox", ReplyAction:="*"), _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)> _
        Function readInbox(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal latestCount As Integer, ByRef returnStatus As Integer) As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="MessagingWS/getInbox", ReplyAction:="*"), _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)> _
        Function getInbox(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal latestCount As Long, ByVal startID As Long, ByRef returnStatus As Integer) As System.Data.DataTable
        
    End Interface
    
End Namespace
