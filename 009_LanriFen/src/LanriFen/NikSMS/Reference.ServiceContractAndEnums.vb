' Declares the client-side WCF contract for an SMS web service, together with the three enums its
' messages carry. A caller builds one request object, calls the matching method through a WCF
' channel or generated client, and gets back one response object once the reply arrives. WCF sends
' each request under the operation's SOAP action and reads the reply into the response type. The
' enums are data contracts in the tempuri namespace. Each member has EnumMember, so values travel
' as member names, not numbers. A name the service returns that is not listed here fails
' deserialization, and renaming any member, however slightly, breaks the match with the service.
' The contract itself holds no state and declares no required order of calls.
Imports System.Runtime.Serialization
Imports System.ServiceModel

Namespace LanriFen.NikSMS
    
    ''' <summary>
    ''' ConfigurationName must equal the contract attribute of the client endpoint in the
    ''' application's configuration. If it is changed here but not there, WCF cannot find an
    ''' endpoint when a client is built from configuration. Every operation takes exactly one
    ''' request object and returns one response object, so adding or removing fields means changing
    ''' those types, not these signatures.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="NikSMS.INiksmsWebservice")>  _
    Public Interface INiksmsWebservice
        
        ''' <summary>
        ''' Action is the SOAP action header WCF puts on the outgoing message and the service
        ''' dispatches on. ReplyAction is the action expected on the reply. Both strings must match
        ''' the service's description exactly; editing either one breaks the call even though the
        ''' code still compiles.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/GroupSms", ReplyAction:="http://tempuri.org/INiksmsWebservice/GroupSmsResponse")>  _
        Function GroupSms(ByVal request As LanriFen.NikSMS.GroupSmsRequest) As LanriFen.NikSMS.GroupSmsResponse
        
        ''' <summary>
        ''' Despite its name, AsyncGroupSms is an ordinary synchronous operation with its own
        ''' action, not the .NET asynchronous pattern. The call blocks until the response arrives,
        ''' just as GroupSms does. On the client it differs from GroupSms only in its action and its
        ''' request and response types.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/AsyncGroupSms", ReplyAction:="http://tempuri.org/INiksmsWebservice/AsyncGroupSmsResponse")>  _
        Function AsyncGroupSms(ByVal request As LanriFen.NikSMS.AsyncGroupSmsRequest) As LanriFen.NikSMS.AsyncGroupSmsResponse
        
        ''' <summary>
        ''' GroupSmsWithPattern has its own request type, separate from GroupSms. A request built
        ''' for one operation cannot be passed to the other; the caller has to fill in the type this
        ''' signature names.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/GroupSmsWithPattern", ReplyAction:="http://tempuri.org/INiksmsWebservice/GroupSmsWithPatternResponse")>  _
        Function GroupSmsWithPattern(ByVal request As LanriFen.NikSMS.GroupSmsWithPatternRequest) As LanriFen.NikSMS.GroupSmsWithPatternResponse
        
        ''' <summary>
        ''' Like the other Async-prefixed operations, this call is synchronous and blocks until its
        ''' response arrives. It pairs with GroupSmsWithPattern in the same way AsyncGroupSms pairs
        ''' with GroupSms.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/AsyncGroupSmsWithPattern", ReplyAction:="http://tempuri.org/INiksmsWebservice/AsyncGroupSmsWithPatternResponse")>  _
        Function AsyncGroupSmsWithPattern(ByVal request As LanriFen.NikSMS.AsyncGroupSmsWithPatternRequest) As LanriFen.NikSMS.AsyncGroupSmsWithPatternResponse
        
        ''' <summary>
        ''' PtpSms follows the same single-request, single-response shape as the group operations.
        ''' It has its own action pair, so the service tells it apart from them by the action
        ''' header, not by message content.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/PtpSms", ReplyAction:="http://tempuri.org/INiksmsWebservice/PtpSmsResponse")>  _
        Function PtpSms(ByVal request As LanriFen.NikSMS.PtpSmsRequest) As LanriFen.NikSMS.PtpSmsResponse
        
        ''' <summary>
        ''' This call is also synchronous despite the prefix. The caller waits for
        ''' AsyncPtpSmsResponse exactly as it would for PtpSmsResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/AsyncPtpSms", ReplyAction:="http://tempuri.org/INiksmsWebservice/AsyncPtpSmsResponse")>  _
        Function AsyncPtpSms(ByVal request As LanriFen.NikSMS.AsyncPtpSmsRequest) As LanriFen.NikSMS.AsyncPtpSmsResponse
        
        ''' <summary>
        ''' Even this query takes a request object, which keeps one message shape across the whole
        ''' contract. The result is read from the returned GetCreditResponse, not from a plain
        ''' return value.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/GetCredit", ReplyAction:="http://tempuri.org/INiksmsWebservice/GetCreditResponse")>  _
        Function GetCredit(ByVal request As LanriFen.NikSMS.GetCreditRequest) As LanriFen.NikSMS.GetCreditResponse
        
        ''' <summary>
        ''' GetDiscountCredit is a separate operation from GetCredit, with its own action and
        ''' message types. Reading one gives no value for the other.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/GetDiscountCredit", ReplyAction:="http://tempuri.org/INiksmsWebservice/GetDiscountCreditResponse")>  _
        Function GetDiscountCredit(ByVal request As LanriFen.NikSMS.GetDiscountCreditRequest) As LanriFen.NikSMS.GetDiscountCreditResponse
        
        ''' <summary>
        ''' GetPanelExpireDate follows the same pattern: the caller fills a request object and reads
        ''' the returned response.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/GetPanelExpireDate", ReplyAction:="http://tempuri.org/INiksmsWebservice/GetPanelExpireDateResponse")>  _
        Function GetPanelExpireDate(ByVal request As LanriFen.NikSMS.GetPanelExpireDateRequest) As LanriFen.NikSMS.GetPanelExpireDateResponse
        
        ''' <summary>
        ''' GetReceiveSms is paired on the client with ResetReceiveSmsVisitedStatus below. The two
        ''' are independent operations, and the contract does not make either one call the other.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/GetReceiveSms", ReplyAction:="http://tempuri.org/INiksmsWebservice/GetReceiveSmsResponse")>  _
        Function GetReceiveSms(ByVal request As LanriFen.NikSMS.GetReceiveSmsRequest) As LanriFen.NikSMS.GetReceiveSmsResponse
        
        ''' <summary>
        ''' This is a separate round trip from GetReceiveSms. Any state it changes lives on the
        ''' service side, because the client contract keeps none.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/ResetReceiveSmsVisitedStatus", ReplyAction:="http://tempuri.org/INiksmsWebservice/ResetReceiveSmsVisitedStatusResponse")>  _
        Function ResetReceiveSmsVisitedStatus(ByVal request As LanriFen.NikSMS.ResetReceiveSmsVisitedStatusRequest) As LanriFen.NikSMS.ResetReceiveSmsVisitedStatusResponse
        
        ''' <summary>
        ''' GetSmsDelivery and GetSmsDeliveryWithClientId are distinct operations with different
        ''' request types. Choosing between them means building the matching request object.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/GetSmsDelivery", ReplyAction:="http://tempuri.org/INiksmsWebservice/GetSmsDeliveryResponse")>  _
        Function GetSmsDelivery(ByVal request As LanriFen.NikSMS.GetSmsDeliveryRequest) As LanriFen.NikSMS.GetSmsDeliveryResponse
        
        ''' <summary>
        ''' This operation has its own action pair, so it cannot be reached by sending a
        ''' GetSmsDeliveryRequest.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/GetSmsDeliveryWithClientId", ReplyAction:="http://tempuri.org/INiksmsWebservice/GetSmsDeliveryWithClientIdResponse")>  _
        Function GetSmsDeliveryWithClientId(ByVal request As LanriFen.NikSMS.GetSmsDeliveryWithClientIdRequest) As LanriFen.NikSMS.GetSmsDeliveryWithClientIdResponse
        
        ''' <summary>
        ''' GetServertime returns its result inside GetServertimeResponse. Like every operation
        ''' here, it blocks the caller until the reply arrives or the binding's timeout ends the
        ''' call with an exception.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/GetServertime", ReplyAction:="http://tempuri.org/INiksmsWebservice/GetServertimeResponse")>  _
        Function GetServertime(ByVal request As LanriFen.NikSMS.GetServertimeRequest) As LanriFen.NikSMS.GetServertimeResponse
        
        ''' <summary>
        ''' GetSenderNumbers is the last operation of the contract. A new operation needs its own
        ''' Action and ReplyAction strings matching the service, plus request and response types.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/GetSenderNumbers", ReplyAction:="http://tempuri.org/INiksmsWebservice/GetSenderNumbersResponse")>  _
        Function GetSenderNumbers(ByVal request As LanriFen.NikSMS.GetSenderNumbersRequest) As LanriFen.NikSMS.GetSenderNumbersResponse
    End Interface
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="SmsReturn", [Namespace]:="http://tempuri.org/")>  _
    Public Enum SmsReturn
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Successful = 0
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        UnknownError = 1
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        InsufficientCredit = 2
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        ForbiddenHours = 3
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Filtered = 4
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NoFilters = 5
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        PrivateNumberIsDisable = 6
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        ArgumentIsNullOrIncorrect = 7
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        MessageBodyIsNullOrEmpty = 8
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        PrivateNumberIsIncorrect = 9
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        ReceptionNumberIsIncorrect = 10
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        SentTypeIsIncorrect = 11
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Warning = 12
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        PanelIsBlocked = 13
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        SiteUpdating = 14
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        AudioMessageNotAllowed = 15
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        AudioMessageFileSizeNotAllowed = 16
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        PanelExpired = 17
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        InvalidUserNameOrPass = 18
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        UserIsWaitForApprove = 19
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="SmsStatus", [Namespace]:="http://tempuri.org/")>  _
    Public Enum SmsStatus
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NotFound = 0
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        DoNotSend = 1
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        InQueue = 2
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Sent = 3
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        InsufficientCredit = 4
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Block = 5
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NotDeliverdSmsAdvertisingBlock = 6
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NotDeliverdBlackList = 7
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NotDeliverdDelay = 8
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NotDeliverdCanceled = 9
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NotDeliverdNoViber = 10
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NotDeliverdFiltering = 11
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        WaitingForRecheckInOprator = 12
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        OpratorFault = 13
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NotDeliveredBlocked = 14
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        SendedButStatusNotUpdated = 15
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NotDeliveredDuplicate = 16
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NotDeliveredBlockPanel = 17
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NotDeliveredUnknownNumber = 18
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        WaitingForDeliveryBeforeSend = 19
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NotDeliveredUnAccessible = 20
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NotDeliveredNotAnswered = 21
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NotDeliveredLineIsBusy = 22
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="OperatorSmsSendType", [Namespace]:="http://tempuri.org/")>  _
    Public Enum OperatorSmsSendType
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Normal = 0
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        AudioMessageMinute = 1
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        AudioMessageSecod = 2
    End Enum
End Namespace
