Option Strict On
Option Explicit On


Namespace RenreNo.NegareshPayamak

    ' The service contract its SendSoapClient (Reference.SoapClient.vb) implements: the same contract as
    ' Razpayamak.SendSoap, under this provider's configuration name and message types.
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="NegareshPayamak.SendSoap")>  _
    Public Interface SendSoap

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendSimpleSMS", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function SendSimpleSMS(ByVal username As String, ByVal password As String, ByVal [to]() As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean) As String()
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendSimpleSMS2", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function SendSimpleSMS2(ByVal username As String, ByVal password As String, ByVal [to] As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean) As String
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendSms", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function SendSms(ByVal request As NegareshPayamak.SendSmsRequest) As NegareshPayamak.SendSmsResponse
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendWithDomain", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function SendWithDomain(ByVal username As String, ByVal password As String, ByVal [to] As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean, ByVal domainName As String) As String
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetSmsPrice", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function GetSmsPrice(ByVal username As String, ByVal password As String, ByVal irancellCount As Integer, ByVal mtnCount As Integer, ByVal from As String, ByVal text As String) As Double
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetCredit", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function GetCredit(ByVal username As String, ByVal password As String) As Double

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDelivery", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function GetDelivery(ByVal recId As Long) As Integer
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDelivery2", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function GetDelivery2(ByVal recId As String) As Integer

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetMultiDelivery", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function GetMultiDelivery(ByVal request As NegareshPayamak.GetMultiDeliveryRequest) As NegareshPayamak.GetMultiDeliveryResponse
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetMultiDelivery2", ReplyAction:="*"),
        System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function GetMultiDelivery2(ByVal recId As String) As String()
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDeliveries", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function GetDeliveries(ByVal recIds() As Long, ByVal username As String, ByVal password As String) As Integer()
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDeliveries2", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function GetDeliveries2(ByVal recId As String) As Integer
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDeliveries3", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function GetDeliveries3(ByVal recId() As String, ByVal username As String, ByVal password As String) As Integer()


        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetInboxCount", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>
        Function GetInboxCount(ByVal username As String, ByVal password As String, ByVal isRead As Boolean) As Integer

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/getMessages", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(RenreNo.NegareshPayamak.BaseBL))>
        Function getMessages(ByVal username As String, ByVal password As String, ByVal location As Integer, ByVal from As String, ByVal index As Integer, ByVal count As Integer) As RenreNo.NegareshPayamak.MessagesBL()

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendByBaseNumber", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(RenreNo.NegareshPayamak.BaseBL))>
        Function SendByBaseNumber(ByVal username As String, ByVal password As String, ByVal text() As String, ByVal [to] As String, ByVal bodyId As Integer) As String
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendByBaseNumber2", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(RenreNo.NegareshPayamak.BaseBL))>
        Function SendByBaseNumber2(ByVal username As String, ByVal password As String, ByVal text As String, ByVal [to] As String, ByVal bodyId As Integer) As String
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendByBaseNumber3", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(RenreNo.NegareshPayamak.BaseBL))>
        Function SendByBaseNumber3(ByVal username As String, ByVal password As String, ByVal text As String, ByVal [to] As String) As String

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SendSms2", ReplyAction:="*"),
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(RenreNo.NegareshPayamak.BaseBL))>
        Function SendSms2(ByVal request As NegareshPayamak.SendSms2Request) As NegareshPayamak.SendSms2Response

    End Interface
End Namespace
