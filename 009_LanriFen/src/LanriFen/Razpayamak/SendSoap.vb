' Declares the client contract for a second SMS web service whose operations mostly pass
' credentials and message fields as separate parameters rather than one request object. Every
' operation carries XmlSerializerFormat with SupportFaults, so parameters, results and SOAP faults
' are written and read with XmlSerializer instead of the data contract serializer. ReplyAction "*"
' on each operation means the client does not require a particular action on replies. Credentials
' travel with each call that takes them, and no login or session step is declared.
Imports System.ServiceModel

Namespace LanriFen.Razpayamak
    
    ''' <summary>
    ''' ConfigurationName must equal the contract attribute of the matching client endpoint in
    ''' configuration.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="Razpayamak.SendSoap")>  _
    Public Interface SendSoap
        
        ''' <summary>
        ''' The recipient parameter is written [to] because To is a Visual Basic keyword. The
        ''' brackets are not part of the parameter name sent on the wire. This overload sends to an
        ''' array of recipients and returns an array of strings.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendSimpleSMS", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SendSimpleSMS(ByVal username As String, ByVal password As String, ByVal [to]() As String,  _
                    ByVal from As String, ByVal text As String, ByVal isflash As Boolean) As String()
        
        ''' <summary>
        ''' SendSimpleSMS2 takes a single recipient string and returns a single string, unlike the
        ''' array form above.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendSimpleSMS2", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SendSimpleSMS2(ByVal username As String, ByVal password As String, ByVal [to] As String,  _
                    ByVal from As String, ByVal text As String, ByVal isflash As Boolean) As String
        
        ''' <summary>
        ''' SendSms is one of only two operations here that use request and response wrapper types.
        ''' Its fields are set on SendSmsRequest, not passed as arguments.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendSms", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SendSms(ByVal request As LanriFen.Razpayamak.SendSmsRequest) As LanriFen.Razpayamak.SendSmsResponse
        
        ''' <summary>
        ''' SendWithDomain takes the same parameters as SendSimpleSMS2, plus domainName as the last
        ''' argument.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendWithDomain", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SendWithDomain(ByVal username As String, ByVal password As String, ByVal [to] As String,  _
                    ByVal from As String, ByVal text As String, ByVal isflash As Boolean, ByVal domainName As String) As String
        
        ''' <summary>
        ''' GetSmsPrice returns a Double. The two Integer counts are passed separately alongside the
        ''' sender and text.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetSmsPrice", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetSmsPrice(ByVal username As String, ByVal password As String, ByVal irancellCount As Integer,  _
                    ByVal mtnCount As Integer, ByVal from As String, ByVal text As String) As Double
        
        ''' <summary>
        ''' GetCredit takes only the credentials and returns a Double.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetCredit", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetCredit(ByVal username As String, ByVal password As String) As Double
        
        ''' <summary>
        ''' GetDelivery takes no credentials, only a numeric recId. GetDelivery2 below takes the
        ''' same kind of id as a string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDelivery", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetDelivery(ByVal recId As Long) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDelivery2", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetDelivery2(ByVal recId As String) As Integer
        
        ''' <summary>
        ''' GetMultiDelivery uses wrapper message types, whereas GetMultiDelivery2 takes a recId
        ''' string and returns a string array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetMultiDelivery", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetMultiDelivery(ByVal request As LanriFen.Razpayamak.GetMultiDeliveryRequest) As LanriFen.Razpayamak.GetMultiDeliveryResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetMultiDelivery2", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetMultiDelivery2(ByVal recId As String) As String()
        
        ''' <summary>
        ''' GetDeliveries takes an array of Long ids plus credentials and returns an Integer array.
        ''' GetDeliveries3 does the same with string ids, while GetDeliveries2 takes one string and
        ''' returns one Integer.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDeliveries", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetDeliveries(ByVal recIds() As Long, ByVal username As String, ByVal password As String) As Integer()
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDeliveries2", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetDeliveries2(ByVal recId As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDeliveries3", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetDeliveries3(ByVal recId() As String, ByVal username As String, ByVal password As String) As Integer()
        
        ''' <summary>
        ''' GetInboxCount filters by the isRead flag and returns a single Integer count.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetInboxCount", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetInboxCount(ByVal username As String, ByVal password As String, ByVal isRead As Boolean) As Integer
        
        ''' <summary>
        ''' No Name is set, so the lowercase method name is the operation name on the wire; renaming
        ''' the method changes the message. ServiceKnownType registers BaseBL with the serializer so
        ''' it can read that type when deserializing the returned MessagesBL array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/getMessages", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(LanriFen.Razpayamak.BaseBL))>  _
        Function getMessages(ByVal username As String, ByVal password As String, ByVal location As Integer, ByVal from As String, ByVal index As Integer, ByVal count As Integer) As LanriFen.Razpayamak.MessagesBL()
    End Interface
End Namespace
