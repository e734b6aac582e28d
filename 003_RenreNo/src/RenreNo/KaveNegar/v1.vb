' Declares the client-side WCF service contract for a remote SMS web service, with one synchronous
' operation per SOAP action. The operations come in pairs that differ only in how the caller
' authenticates, by API key or by login info. The pairs cover remaining credit, simple and array
' sending, status lookup and receiving. Each operation takes one request message type and returns
' one response message type, both defined elsewhere in this namespace. A proxy or channel factory
' built on this interface finds its endpoint settings through the configuration name.
Option Strict On
Option Explicit On


Namespace RenreNo.KaveNegar
    
    ''' <summary>
    ''' ConfigurationName must match the contract attribute of a client endpoint in configuration,
    ''' and Namespace fixes the XML namespace of every message body; changing either breaks the
    ''' binding to the service.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(Namespace:="http://api.kavenegar.com/", ConfigurationName:="KaveNegar.v1")>  _
    Public Interface v1
        
        ''' <summary>
        ''' ReplyAction "*" on every operation here means the client accepts a reply whatever its
        ''' action header says, so only the request Action has to match the service exactly.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.kavenegar.com/v1/RemainCreditByApiKey", ReplyAction:="*")>  _
        Function RemainCreditByApiKey(ByVal request As RemainCreditByApiKeyRequest) As RemainCreditByApiKeyResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.kavenegar.com/v1/RemainCreditByLoginInfo", ReplyAction:="*")>  _
        Function RemainCreditByLoginInfo(ByVal request As RemainCreditByLoginInfoRequest) As RemainCreditByLoginInfoResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.kavenegar.com/v1/SendSimpleByApikey", ReplyAction:="*")>  _
        Function SendSimpleByApikey(ByVal request As SendSimpleByApikeyRequest) As SendSimpleByApikeyResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.kavenegar.com/v1/SendSimpleByLoginInfo", ReplyAction:="*")>  _
        Function SendSimpleByLoginInfo(ByVal request As SendSimpleByLoginInfoRequest) As SendSimpleByLoginInfoResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.kavenegar.com/v1/SendArrayByLoginInfo", ReplyAction:="*")>  _
        Function SendArrayByLoginInfo(ByVal request As SendArrayByLoginInfoRequest) As SendArrayByLoginInfoResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.kavenegar.com/v1/SendArrayByApikey", ReplyAction:="*")>  _
        Function SendArrayByApikey(ByVal request As SendArrayByApikeyRequest) As SendArrayByApikeyResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.kavenegar.com/v1/GetStatusByApikey", ReplyAction:="*")>  _
        Function GetStatusByApikey(ByVal request As GetStatusByApikeyRequest) As GetStatusByApikeyResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.kavenegar.com/v1/GetStatusByLoginInfo", ReplyAction:="*")>  _
        Function GetStatusByLoginInfo(ByVal request As GetStatusByLoginInfoRequest) As GetStatusByLoginInfoResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.kavenegar.com/v1/ReceiveByApikey", ReplyAction:="*")>  _
        Function ReceiveByApikey(ByVal request As ReceiveByApikeyRequest) As ReceiveByApikeyResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.kavenegar.com/v1/ReceiveByLoginInfo", ReplyAction:="*")>  _
        Function ReceiveByLoginInfo(ByVal request As ReceiveByLoginInfoRequest) As ReceiveByLoginInfoResponse
        
    End Interface
    
End Namespace
