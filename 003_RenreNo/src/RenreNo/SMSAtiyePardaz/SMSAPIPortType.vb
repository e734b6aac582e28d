' Declares a SOAP service contract for an SMS service. Its operations send messages singly or in
' batches, read received messages, query and acknowledge delivery statuses, and read the account
' balance. Each synchronous operation is serialized with XmlSerializer in RPC/encoded style and is
' paired with a Task-returning variant that uses the same SOAP action. Every call sends the
' organization, username and password again, so no login state is kept between calls. Results come
' back as arrays of the four result types registered as known types, or as plain strings.
Imports System.CodeDom.Compiler
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.Xml.Serialization

Namespace RenreNo.SMSAtiyePardaz
    
    ''' <summary>
    ''' ConfigurationName is the contract name a configured client endpoint must use to bind to this
    ''' interface. Namespace sets urn:SMSAPIwsdl as the XML namespace of the operation and message
    ''' elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="SMSAtiyePardaz.SMSAPIPortType", Namespace:="urn:SMSAPIwsdl")>  _
    Public Interface SMSAPIPortType
        
        ''' <summary>
        ''' Sends a batch in one call as four separate arrays. The contract sets no length or
        ''' pairing rule between srcNumbers, bodys, destNos and checkingMessageIds, so how their
        ''' entries line up is left to the service. ServiceKnownType registers all four result types
        ''' with the serializer. A ReplyAction of star accepts a reply with any action, and the
        ''' element named return maps to the MultipleSendResult array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:SMSAPIwsdl#Send", ReplyAction:="*"), _
         System.ServiceModel.XmlSerializerFormatAttribute(Style:=System.ServiceModel.OperationFormatStyle.Rpc, SupportFaults:=true, Use:=System.ServiceModel.OperationFormatUse.Encoded), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(DeliveryResult)), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ReceiveResult)), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(MultipleSendResult)), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(SendResult))> _
        Function SendMultiple( _
                    ByVal organization As String, _
                    ByVal username As String, _
                    ByVal password As String, _
                    ByVal srcNumbers() As String, _
                    ByVal bodys() As String, _
                    ByVal destNos() As String, _
                    ByVal checkingMessageIds() As Long) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> MultipleSendResult()

        ''' <summary>
        ''' Task-based counterpart of SendMultiple with the same parameters and action string.
        ''' Awaiting the task yields the MultipleSendResult array, and a SOAP fault surfaces as an
        ''' exception at the await.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:SMSAPIwsdl#Send", ReplyAction:="*")>  _
        Function SendMultipleAsync( _
                    ByVal organization As String,  _
                    ByVal username As String,  _
                    ByVal password As String,  _
                    ByVal srcNumbers() As String,  _
                    ByVal bodys() As String,  _
                    ByVal destNos() As String,  _
                    ByVal checkingMessageIds() As Long) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> System.Threading.Tasks.Task(Of MultipleSendResult())

        ''' <summary>
        ''' Takes one source number and one body but an array of destinations, and returns a
        ''' SendResult array. It shares the action string with SendMultiple, so the action header
        ''' alone does not distinguish the two requests. In RPC style, the body wrapper element
        ''' named after the operation does.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:SMSAPIwsdl#Send", ReplyAction:="*"), _
         System.ServiceModel.XmlSerializerFormatAttribute(Style:=System.ServiceModel.OperationFormatStyle.Rpc, SupportFaults:=true, Use:=System.ServiceModel.OperationFormatUse.Encoded), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(SendResult)), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(MultipleSendResult)), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(DeliveryResult)), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ReceiveResult))>  _
        Function Send( _
                    ByVal organization As String, _
                    ByVal username As String, _
                    ByVal password As String, _
                    ByVal srcNumber As String, _
                    ByVal body As String, _
                    ByVal destNo() As String) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> SendResult()

        ''' <summary>
        ''' Task-based form of Send; the destNo array is sent as given, and the SendResult array is
        ''' available once the task completes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:SMSAPIwsdl#Send", ReplyAction:="*")>  _
        Function SendAsync( _
                    ByVal organization As String,  _
                    ByVal username As String,  _
                    ByVal password As String,  _
                    ByVal srcNumber As String,  _
                    ByVal body As String,  _
                    ByVal destNo() As String) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> System.Threading.Tasks.Task(Of SendResult())

        ''' <summary>
        ''' Queries received messages with a number and an id, both passed as strings, and returns a
        ''' ReceiveResult array. What an empty or unknown id means is decided by the service, not by
        ''' this contract.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:SMSAPIwsdl#ViewReceive", ReplyAction:="*"), _
         System.ServiceModel.XmlSerializerFormatAttribute(Style:=System.ServiceModel.OperationFormatStyle.Rpc, SupportFaults:=true, Use:=System.ServiceModel.OperationFormatUse.Encoded), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(SendResult)), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(MultipleSendResult)), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ReceiveResult)), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(DeliveryResult))>  _
        Function ViewReceive( _
                ByVal organization As String,  _
                ByVal username As String,  _
                ByVal password As String,  _
                ByVal number As String,  _
                ByVal id As String) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> ReceiveResult()
        
        ''' <summary>
        ''' Task-based form of ViewReceive with the same action. Number and id are not checked or
        ''' converted on the client side, so they must already be in the form the service expects.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:SMSAPIwsdl#ViewReceive", ReplyAction:="*")>  _
        Function ViewReceiveAsync( _
                    ByVal organization As String,  _
                    ByVal username As String,  _
                    ByVal password As String,  _
                    ByVal number As String,  _
                    ByVal id As String) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> System.Threading.Tasks.Task(Of ReceiveResult())

        ''' <summary>
        ''' Looks up delivery status for the checking ids passed as Long values and returns a single
        ''' DeliveryResult array for the whole request.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:SMSAPIwsdl#getStatuses", ReplyAction:="*"), _
         System.ServiceModel.XmlSerializerFormatAttribute(Style:=System.ServiceModel.OperationFormatStyle.Rpc, SupportFaults:=true, Use:=System.ServiceModel.OperationFormatUse.Encoded), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(MultipleSendResult)), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(DeliveryResult)), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(SendResult)), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ReceiveResult))>  _
        Function getStatuses( _
                        ByVal organization As String,  _
                        ByVal username As String,  _
                        ByVal password As String,  _
                        ByVal checkingIds() As Long) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> DeliveryResult()

        ''' <summary>
        ''' Task-based form of getStatuses with the same action and parameters.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:SMSAPIwsdl#getStatuses", ReplyAction:="*")>  _
        Function getStatusesAsync( _
                    ByVal organization As String,  _
                    ByVal username As String,  _
                    ByVal password As String,  _
                    ByVal checkingIds() As Long) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> System.Threading.Tasks.Task(Of DeliveryResult())

        ''' <summary>
        ''' Acknowledges the given checking ids and returns a String array. Nothing here parses
        ''' those strings, so callers interpret them.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:SMSAPIwsdl#Acknowledge", ReplyAction:="*"), _
         System.ServiceModel.XmlSerializerFormatAttribute(Style:=System.ServiceModel.OperationFormatStyle.Rpc, SupportFaults:=true, Use:=System.ServiceModel.OperationFormatUse.Encoded), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(MultipleSendResult)), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(SendResult)), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ReceiveResult)), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(DeliveryResult))>  _
        Function Acknowledge( _
                    ByVal organization As String,  _
                    ByVal username As String,  _
                    ByVal password As String,  _
                    ByVal checkingIds() As Long) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> String()
        
        ''' <summary>
        ''' Task-based form of Acknowledge; it uses the Acknowledge action and returns the same
        ''' untyped String array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:SMSAPIwsdl#Acknowledge", ReplyAction:="*")>  _
        Function AcknowledgeAsync( _
                    ByVal organization As String,  _
                    ByVal username As String,  _
                    ByVal password As String,  _
                    ByVal checkingIds() As Long) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> System.Threading.Tasks.Task(Of String())
        
        ''' <summary>
        ''' Uses the same getStatuses action as getStatuses but takes a parameter named Ids. On the
        ''' wire, only the operation's wrapper element and the parameter name tell this request
        ''' apart. Both operations return DeliveryResult arrays.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:SMSAPIwsdl#getStatuses", ReplyAction:="*"), _
         System.ServiceModel.XmlSerializerFormatAttribute(Style:=System.ServiceModel.OperationFormatStyle.Rpc, SupportFaults:=true, Use:=System.ServiceModel.OperationFormatUse.Encoded), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ReceiveResult)), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(DeliveryResult)), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(MultipleSendResult)), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(SendResult))>  _
        Function getStatuses_OriginalID( _
                ByVal organization As String,  _
                ByVal username As String,  _
                ByVal password As String,  _
                ByVal Ids() As Long) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> DeliveryResult()

        ''' <summary>
        ''' Task-based form of getStatuses_OriginalID, also sent with the getStatuses action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:SMSAPIwsdl#getStatuses", ReplyAction:="*")>  _
        Function getStatuses_OriginalIDAsync( _
                    ByVal organization As String,  _
                    ByVal username As String,  _
                    ByVal password As String,  _
                    ByVal Ids() As Long) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> System.Threading.Tasks.Task(Of DeliveryResult())
        
        ''' <summary>
        ''' Needs only the three credentials. The action string contains spaces, and the balance
        ''' comes back as a String, so any numeric use requires the caller to parse it.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:SMSAPIwsdl#return account balance", ReplyAction:="*"), _
         System.ServiceModel.XmlSerializerFormatAttribute(Style:=System.ServiceModel.OperationFormatStyle.Rpc, SupportFaults:=true, Use:=System.ServiceModel.OperationFormatUse.Encoded), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ReceiveResult)), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(SendResult)), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(MultipleSendResult)), _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(DeliveryResult))>  _
        Function Balance( _
                        ByVal organization As String,  _
                        ByVal username As String,  _
                        ByVal password As String) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> String
        
        ''' <summary>
        ''' Task-based form of Balance; its String result is the same unparsed balance text.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:SMSAPIwsdl#return account balance", ReplyAction:="*")>  _
        Function BalanceAsync( _
                    ByVal organization As String,  _
                    ByVal username As String,  _
                    ByVal password As String) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> System.Threading.Tasks.Task(Of String)

    End Interface
    
End Namespace
