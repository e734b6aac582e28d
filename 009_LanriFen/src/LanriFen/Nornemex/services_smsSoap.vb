Option Strict Off
Option Explicit On

Namespace LanriFen.Nornemex

    ''' <summary>
    ''' The service contract of the Nornemex sender that services_smsSoapClient talks through.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="Http://services.shahrenovin.com", ConfigurationName:="Nornemex.services_smsSoap")>  _
    Public Interface services_smsSoap

        <System.ServiceModel.OperationContractAttribute(Action:="Http://services.shahrenovin.com/singleSMS", ReplyAction:="*")>  _
        Function singleSMS(ByVal request As singleSMSRequest) As singleSMSResponse

    End Interface

End Namespace
