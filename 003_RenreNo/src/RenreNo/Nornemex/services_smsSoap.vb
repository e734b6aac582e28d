' Declares the client-side WCF contract for a SOAP SMS service. It offers two single-send forms,
' status, inbox and delivery-status queries, OTPGenerate and reference-number lookup. Each
' operation exchanges one request and one response message type defined elsewhere in this
' namespace, and accepts any reply action.
Option Strict On
Option Explicit On


Namespace RenreNo.Nornemex
    
    ''' <summary>
    ''' The contract namespace begins with a capital H, and every Action repeats that prefix. XML
    ''' namespaces and actions compare as exact strings, so this casing must stay as the service
    ''' expects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(Namespace:="Http://services.shahrenovin.com", ConfigurationName:="Nornemex.services_smsSoap")>  _
    Public Interface services_smsSoap
        
        <System.ServiceModel.OperationContractAttribute(Action:="Http://services.shahrenovin.com/singleSMS", ReplyAction:="*")>  _
        Function singleSMS(ByVal request As singleSMSRequest) As singleSMSResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="Http://services.shahrenovin.com/singleSMS_FULL", ReplyAction:="*")>  _
        Function singleSMS_FULL(ByVal request As singleSMS_FULLRequest) As singleSMS_FULLResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="Http://services.shahrenovin.com/getStatus", ReplyAction:="*")>  _
        Function getStatus(ByVal request As getStatusRequest) As getStatusResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="Http://services.shahrenovin.com/getInbox", ReplyAction:="*")>  _
        Function getInbox(ByVal request As getInboxRequest) As getInboxResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="Http://services.shahrenovin.com/getDeliveryStatus", ReplyAction:="*")>  _
        Function getDeliveryStatus(ByVal request As getDeliveryStatusRequest) As getDeliveryStatusResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="Http://services.shahrenovin.com/OTPGenerate", ReplyAction:="*")>  _
        Function OTPGenerate(ByVal request As OTPGenerateRequest) As OTPGenerateResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="Http://services.shahrenovin.com/getReferenceNumbers", ReplyAction:="*")>  _
        Function getReferenceNumbers(ByVal request As getReferenceNumbersRequest) As getReferenceNumbersResponse
        
    End Interface
    
End Namespace
