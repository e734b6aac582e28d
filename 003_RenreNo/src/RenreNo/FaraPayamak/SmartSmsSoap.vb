Option Strict On
Option Explicit On


Namespace RenreNo.FaraPayamak
    
    ''' <summary>
    ''' Declares the client contract for an SMS web service, with each operation in a blocking form
    ''' and a Task form that share one SOAP Action. A caller sends one message and gets a String
    ''' back, or sends a batch and gets Long IDs back. Those IDs are then passed to the delivery and
    ''' detail lookups. Every operation takes the username and password on each call, so the
    ''' contract keeps no session between calls.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="FaraPayamak.SmartSmsSoap")>  _
    Public Interface SmartSmsSoap
        
        ''' <summary>
        ''' The recipient parameter is written as [to] because To is a Visual Basic keyword.
        ''' ReplyAction "*" lets the reply arrive with any action, and SupportFaults lets SOAP
        ''' faults from the service surface as faults on this call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendSmartSMS", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SendSmartSMS(ByVal username As String, ByVal password As String, ByVal [to] As String, ByVal text As String, ByVal from As String, ByVal fromSupportOne As String, ByVal fromSupportTwo As String) As String
        
        ''' <summary>
        ''' This method shares its Action with SendSmartSMS, so WCF treats the two as one operation.
        ''' The Task form changes only how the caller waits, not the message sent.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendSmartSMS", ReplyAction:="*")>  _
        Function SendSmartSMSAsync(ByVal username As String, ByVal password As String, ByVal [to] As String, ByVal text As String, ByVal from As String, ByVal fromSupportOne As String, ByVal fromSupportTwo As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' The returned Long values have the same type that GetSmartSMSDeliveries and
        ''' GetSmartSMSDetails take as Id.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendMultipleSmartSMS", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SendMultipleSmartSMS(ByVal username As String, ByVal password As String, ByVal [to]() As String, ByVal text() As String, ByVal from As String, ByVal fromSupportOne As String, ByVal fromSupportTwo As String) As Long()
        
        ''' <summary>
        ''' Task form of the batch send, with the same parameters and the same Action as
        ''' SendMultipleSmartSMS.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendMultipleSmartSMS", ReplyAction:="*")>  _
        Function SendMultipleSmartSMSAsync(ByVal username As String, ByVal password As String, ByVal [to]() As String, ByVal text() As String, ByVal from As String, ByVal fromSupportOne As String, ByVal fromSupportTwo As String) As System.Threading.Tasks.Task(Of Long())
        
        ''' <summary>
        ''' Takes a whole array of IDs in one call and returns an Integer array. The Id array comes
        ''' before the credentials here, while GetSmartSMSDetails puts its single Id last, so
        ''' callers must keep each method's own argument order.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetSmartSMSDeliveries", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetSmartSMSDeliveries(ByVal Id() As Long, ByVal username As String, ByVal password As String) As Integer()
        
        ''' <summary>
        ''' Task form of the delivery lookup, sharing its Action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetSmartSMSDeliveries", ReplyAction:="*")>  _
        Function GetSmartSMSDeliveriesAsync(ByVal Id() As Long, ByVal username As String, ByVal password As String) As System.Threading.Tasks.Task(Of Integer())
        
        ''' <summary>
        ''' Looks up one ID per call and returns an SmsQueueList.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetSmartSMSDetails", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetSmartSMSDetails(ByVal username As String, ByVal password As String, ByVal Id As Long) As SmsQueueList
        
        ''' <summary>
        ''' Task form of the detail lookup, with the same argument order of username, password, then
        ''' Id.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetSmartSMSDetails", ReplyAction:="*")>  _
        Function GetSmartSMSDetailsAsync(ByVal username As String, ByVal password As String, ByVal Id As Long) As System.Threading.Tasks.Task(Of SmsQueueList)
        
    End Interface
    
End Namespace
