' Declares the client-side WCF contract for a SOAP SMS service that is serialized with
' XmlSerializer rather than the data contract serializer. Most operations take plain values
' directly as parameters, often a username and password. Only SendSms, GetMultiDelivery and
' SendSms2 wrap their inputs in request and response message types. Sending, pricing, credit,
' delivery lookup, inbox counting and message listing are separate SOAP actions, often in numbered
' variants that differ in parameter or return types. All actions sit in the default tempuri
' namespace because the contract names none.
Option Strict On
Option Explicit On


Namespace RenreNo.Razpayamak
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="Razpayamak.SendSoap")>  _
    Public Interface SendSoap

        ''' <summary>
        ''' XmlSerializerFormat makes WCF use XmlSerializer for this call, and SupportFaults lets
        ''' SOAP faults from the service be read with it too. Because the parameters are not
        ''' wrapped, each parameter name becomes an XML element name, so renaming username, [to] or
        ''' from changes the wire format. [to] is bracketed only because To is a VB keyword; the
        ''' element is still named to.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendSimpleSMS", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function SendSimpleSMS(ByVal username As String, ByVal password As String, ByVal [to]() As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean) As String()
        ''' <summary>
        ''' Singular counterpart of SendSimpleSMS: one recipient string goes in and one string comes
        ''' back, whereas SendSimpleSMS takes and returns arrays.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendSimpleSMS2", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function SendSimpleSMS2(ByVal username As String, ByVal password As String, ByVal [to] As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean) As String
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendSms", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function SendSms(ByVal request As Razpayamak.SendSmsRequest) As Razpayamak.SendSmsResponse
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendWithDomain", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function SendWithDomain(ByVal username As String, ByVal password As String, ByVal [to] As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean, ByVal domainName As String) As String
        ''' <summary>
        ''' Returns a Double that the service computes from two integer counts, the sender and the
        ''' text; the parameter names are the element names the service reads.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetSmsPrice", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function GetSmsPrice(ByVal username As String, ByVal password As String, ByVal irancellCount As Integer, ByVal mtnCount As Integer, ByVal from As String, ByVal text As String) As Double
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetCredit", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function GetCredit(ByVal username As String, ByVal password As String) As Double

        ''' <summary>
        ''' GetDelivery and GetDelivery2 differ only in the identifier's type, Long versus String,
        ''' and neither sends a username or password.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDelivery", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function GetDelivery(ByVal recId As Long) As Integer
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDelivery2", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function GetDelivery2(ByVal recId As String) As Integer

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetMultiDelivery", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function GetMultiDelivery(ByVal request As Razpayamak.GetMultiDeliveryRequest) As Razpayamak.GetMultiDeliveryResponse
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetMultiDelivery2", ReplyAction:="*"),
        System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function GetMultiDelivery2(ByVal recId As String) As String()
        ''' <summary>
        ''' Batch form: an array of Long ids plus credentials yields an Integer array, while
        ''' GetDeliveries3 has the same shape with String ids.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDeliveries", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function GetDeliveries(ByVal recIds() As Long, ByVal username As String, ByVal password As String) As Integer()
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDeliveries2", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function GetDeliveries2(ByVal recId As String) As Integer
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDeliveries3", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function GetDeliveries3(ByVal recId() As String, ByVal username As String, ByVal password As String) As Integer()


        ''' <summary>
        ''' isRead is passed through unchanged as a flag, and the service returns the resulting
        ''' count as an Integer.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetInboxCount", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function GetInboxCount(ByVal username As String, ByVal password As String, ByVal isRead As Boolean) As Integer

        ''' <summary>
        ''' ServiceKnownType adds BaseBL to the types the serializer accepts for this operation,
        ''' alongside the declared MessagesBL array; location, from, index and count are sent to the
        ''' service unchanged.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/getMessages", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(RenreNo.Razpayamak.BaseBL))>
        Function getMessages(ByVal username As String, ByVal password As String, ByVal location As Integer, ByVal from As String, ByVal index As Integer, ByVal count As Integer) As RenreNo.Razpayamak.MessagesBL()

        ''' <summary>
        ''' The three SendByBaseNumber variants differ in whether text is an array or a single
        ''' string and in whether bodyId is sent; SendByBaseNumber3 omits bodyId.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendByBaseNumber", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(RenreNo.Razpayamak.BaseBL))>
        Function SendByBaseNumber(ByVal username As String, ByVal password As String, ByVal text() As String, ByVal [to] As String, ByVal bodyId As Integer) As String
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendByBaseNumber2", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(RenreNo.Razpayamak.BaseBL))>
        Function SendByBaseNumber2(ByVal username As String, ByVal password As String, ByVal text As String, ByVal [to] As String, ByVal bodyId As Integer) As String
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendByBaseNumber3", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(RenreNo.Razpayamak.BaseBL))>
        Function SendByBaseNumber3(ByVal username As String, ByVal password As String, ByVal text As String, ByVal [to] As String) As String

        ''' <summary>
        ''' Like SendSms, this operation takes and returns message types instead of loose
        ''' parameters, so its element names come from SendSms2Request and SendSms2Response rather
        ''' than from parameter names.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendSms2", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(RenreNo.Razpayamak.BaseBL))>
        Function SendSms2(ByVal request As Razpayamak.SendSms2Request) As Razpayamak.SendSms2Response

    End Interface
End Namespace
