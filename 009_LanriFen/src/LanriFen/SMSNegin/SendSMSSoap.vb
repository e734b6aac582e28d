' Declares the client contract for a third SMS web service with three operations, each sending one
' request object and returning one response object.
Imports System.ServiceModel

Namespace LanriFen.SMSNegin
    
    ''' <summary>
    ''' Namespace sets the contract's XML namespace to MessagingWS. Each action below repeats it as
    ''' a prefix, so the two must change together.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="MessagingWS", ConfigurationName:="SMSNegin.SendSMSSoap")>  _
    Public Interface SendSMSSoap
        
        <System.ServiceModel.OperationContractAttribute(Action:="MessagingWS/GetSystemCredit", ReplyAction:="*")>  _
        Function GetSystemCredit(ByVal request As LanriFen.SMSNegin.GetSystemCreditRequest) As LanriFen.SMSNegin.GetSystemCreditResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="MessagingWS/SingleSMSEngine", ReplyAction:="*")>  _
        Function SingleSMSEngine(ByVal request As LanriFen.SMSNegin.SingleSMSEngineRequest) As LanriFen.SMSNegin.SingleSMSEngineResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="MessagingWS/MultiSMSEngine", ReplyAction:="*")>  _
        Function MultiSMSEngine(ByVal request As LanriFen.SMSNegin.MultiSMSEngineRequest) As LanriFen.SMSNegin.MultiSMSEngineResponse
    End Interface
End Namespace
