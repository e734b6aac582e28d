' Declares the client-side WCF contract for another SMS web service, together with the three
' enumerations its messages carry. The interface offers group, pattern-based and point-to-point
' sending, plus credit and panel queries, inbox reading, delivery lookup, server time and sender
' numbers. Each of these is one request/response message pair. The contract names no namespace, so
' the default tempuri namespace used in every Action also qualifies the message bodies. The
' enumerations are data contracts: the data contract serializer maps them to and from the wire by
' member name, while code sees their integer values.
Option Strict On
Option Explicit On


Namespace RenreNo.NikSMS

    ''' <summary>
    ''' Unlike the contracts in the other files, every operation here names an explicit ReplyAction,
    ''' so the service's reply is expected to carry the matching Response action rather than any
    ''' action at all.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="NikSMS.INiksmsWebservice")>  _
    Public Interface INiksmsWebservice

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/GroupSms", ReplyAction:="http://tempuri.org/INiksmsWebservice/GroupSmsResponse")>
        Function GroupSms(ByVal request As NikSMS.GroupSmsRequest) As NikSMS.GroupSmsResponse

        ''' <summary>
        ''' Despite the Async prefix this is an ordinary blocking call that returns once the reply
        ''' arrives; it is a distinct SOAP action on the service, not a task-based wrapper around
        ''' GroupSms.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/AsyncGroupSms", ReplyAction:="http://tempuri.org/INiksmsWebservice/AsyncGroupSmsResponse")>
        Function AsyncGroupSms(ByVal request As NikSMS.AsyncGroupSmsRequest) As NikSMS.AsyncGroupSmsResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/GroupSmsWithPattern", ReplyAction:="http://tempuri.org/INiksmsWebservice/GroupSmsWithPatternResponse")>
        Function GroupSmsWithPattern(ByVal request As NikSMS.GroupSmsWithPatternRequest) As NikSMS.GroupSmsWithPatternResponse

        ''' <summary>
        ''' Also a separate synchronous action, not an asynchronous form of GroupSmsWithPattern; its
        ''' request and response types are its own.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/AsyncGroupSmsWithPattern", ReplyAction:="http://tempuri.org/INiksmsWebservice/AsyncGroupSmsWithPatternResponse")>
        Function AsyncGroupSmsWithPattern(ByVal request As NikSMS.AsyncGroupSmsWithPatternRequest) As NikSMS.AsyncGroupSmsWithPatternResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/PtpSms", ReplyAction:="http://tempuri.org/INiksmsWebservice/PtpSmsResponse")>
        Function PtpSms(ByVal request As NikSMS.PtpSmsRequest) As NikSMS.PtpSmsResponse

        ''' <summary>
        ''' Same pattern again: a blocking call to its own action, independent of PtpSms apart from
        ''' the shared service.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/AsyncPtpSms", ReplyAction:="http://tempuri.org/INiksmsWebservice/AsyncPtpSmsResponse")>
        Function AsyncPtpSms(ByVal request As NikSMS.AsyncPtpSmsRequest) As NikSMS.AsyncPtpSmsResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/GetCredit", ReplyAction:="http://tempuri.org/INiksmsWebservice/GetCreditResponse")>
        Function GetCredit(ByVal request As NikSMS.GetCreditRequest) As NikSMS.GetCreditResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/GetDiscountCredit", ReplyAction:="http://tempuri.org/INiksmsWebservice/GetDiscountCreditResponse")>
        Function GetDiscountCredit(ByVal request As NikSMS.GetDiscountCreditRequest) As NikSMS.GetDiscountCreditResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/GetPanelExpireDate", ReplyAction:="http://tempuri.org/INiksmsWebservice/GetPanelExpireDateResponse")>
        Function GetPanelExpireDate(ByVal request As NikSMS.GetPanelExpireDateRequest) As NikSMS.GetPanelExpireDateResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/GetReceiveSms", ReplyAction:="http://tempuri.org/INiksmsWebservice/GetReceiveSmsResponse")>
        Function GetReceiveSms(ByVal request As NikSMS.GetReceiveSmsRequest) As NikSMS.GetReceiveSmsResponse

        ''' <summary>
        ''' A separate action from GetReceiveSms with its own request type; nothing on the client
        ''' side keeps the visited state, so any change it makes lives only on the service.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/ResetReceiveSmsVisitedStatus", ReplyAction:="http://tempuri.org/INiksmsWebservice/ResetReceiveSmsVisitedStatusResponse")>
        Function ResetReceiveSmsVisitedStatus(ByVal request As NikSMS.ResetReceiveSmsVisitedStatusRequest) As NikSMS.ResetReceiveSmsVisitedStatusResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/GetSmsDelivery", ReplyAction:="http://tempuri.org/INiksmsWebservice/GetSmsDeliveryResponse")>
        Function GetSmsDelivery(ByVal request As NikSMS.GetSmsDeliveryRequest) As NikSMS.GetSmsDeliveryResponse

        ''' <summary>
        ''' Takes its own request type, distinct from GetSmsDelivery's, so the two delivery lookups
        ''' cannot share request objects.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/GetSmsDeliveryWithClientId", ReplyAction:="http://tempuri.org/INiksmsWebservice/GetSmsDeliveryWithClientIdResponse")>
        Function GetSmsDeliveryWithClientId(ByVal request As NikSMS.GetSmsDeliveryWithClientIdRequest) As NikSMS.GetSmsDeliveryWithClientIdResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/GetServertime", ReplyAction:="http://tempuri.org/INiksmsWebservice/GetServertimeResponse")>
        Function GetServertime(ByVal request As NikSMS.GetServertimeRequest) As NikSMS.GetServertimeResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/INiksmsWebservice/GetSenderNumbers", ReplyAction:="http://tempuri.org/INiksmsWebservice/GetSenderNumbersResponse")>
        Function GetSenderNumbers(ByVal request As NikSMS.GetSenderNumbersRequest) As NikSMS.GetSenderNumbersResponse

    End Interface

    ''' <summary>
    ''' Each member carries EnumMember without a Value, so it is written on the wire as its member
    ''' name, not its number. Renaming a member, or correcting a spelling such as AudioMessageSecod,
    ''' changes the wire text and stops it matching the service.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/", [Name]:="OperatorSmsSendType")>
    Public Enum OperatorSmsSendType As Integer

        ''' <summary>
        ''' Normal is zero, so it is also the value of any OperatorSmsSendType field that was never
        ''' assigned.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>
        Normal = 0

        <System.Runtime.Serialization.EnumMemberAttribute()>
        AudioMessageMinute = 1

        <System.Runtime.Serialization.EnumMemberAttribute()>
        AudioMessageSecod = 2
    End Enum

    ''' <summary>
    ''' Results arrive as names. If the service sends a name that is missing here, deserializing the
    ''' whole reply fails; the code never receives an unrecognised number instead.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/", [Name]:="SmsReturn")>
    Public Enum SmsReturn As Integer

        ''' <summary>
        ''' Successful is zero and therefore also the type's default, so an SmsReturn that was never
        ''' filled from a reply reads exactly like a real success.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>
        Successful = 0

        <System.Runtime.Serialization.EnumMemberAttribute()>
        UnknownError = 1

        <System.Runtime.Serialization.EnumMemberAttribute()>
        InsufficientCredit = 2

        <System.Runtime.Serialization.EnumMemberAttribute()>
        ForbiddenHours = 3

        <System.Runtime.Serialization.EnumMemberAttribute()>
        Filtered = 4

        <System.Runtime.Serialization.EnumMemberAttribute()>
        NoFilters = 5

        <System.Runtime.Serialization.EnumMemberAttribute()>
        PrivateNumberIsDisable = 6

        <System.Runtime.Serialization.EnumMemberAttribute()>
        ArgumentIsNullOrIncorrect = 7

        <System.Runtime.Serialization.EnumMemberAttribute()>
        MessageBodyIsNullOrEmpty = 8

        <System.Runtime.Serialization.EnumMemberAttribute()>
        PrivateNumberIsIncorrect = 9

        <System.Runtime.Serialization.EnumMemberAttribute()>
        ReceptionNumberIsIncorrect = 10

        <System.Runtime.Serialization.EnumMemberAttribute()>
        SentTypeIsIncorrect = 11

        ''' <summary>
        ''' Warning is a distinct nonzero code, so a test for success has to compare with Successful
        ''' alone; a warning will not pass as zero.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>
        Warning = 12

        <System.Runtime.Serialization.EnumMemberAttribute()>
        PanelIsBlocked = 13

        <System.Runtime.Serialization.EnumMemberAttribute()>
        SiteUpdating = 14

        <System.Runtime.Serialization.EnumMemberAttribute()>
        AudioMessageNotAllowed = 15

        <System.Runtime.Serialization.EnumMemberAttribute()>
        AudioMessageFileSizeNotAllowed = 16

        <System.Runtime.Serialization.EnumMemberAttribute()>
        PanelExpired = 17

        <System.Runtime.Serialization.EnumMemberAttribute()>
        InvalidUserNameOrPass = 18

        <System.Runtime.Serialization.EnumMemberAttribute()>
        UserIsWaitForApprove = 19
    End Enum

    ''' <summary>
    ''' Delivery states are also exchanged by member name, so names such as NotDeliverdDelay,
    ''' WaitingForRecheckInOprator and OpratorFault must keep their exact spelling to match the
    ''' service's text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/", [Name]:="SmsStatus")>
    Public Enum SmsStatus As Integer

        ''' <summary>
        ''' NotFound is zero, so an SmsStatus that was never assigned reads as NotFound.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>
        NotFound = 0

        <System.Runtime.Serialization.EnumMemberAttribute()>
        DoNotSend = 1

        <System.Runtime.Serialization.EnumMemberAttribute()>
        InQueue = 2

        <System.Runtime.Serialization.EnumMemberAttribute()>
        Sent = 3

        <System.Runtime.Serialization.EnumMemberAttribute()>
        InsufficientCredit = 4

        <System.Runtime.Serialization.EnumMemberAttribute()>
        Block = 5

        <System.Runtime.Serialization.EnumMemberAttribute()>
        NotDeliverdSmsAdvertisingBlock = 6

        <System.Runtime.Serialization.EnumMemberAttribute()>
        NotDeliverdBlackList = 7

        <System.Runtime.Serialization.EnumMemberAttribute()>
        NotDeliverdDelay = 8

        <System.Runtime.Serialization.EnumMemberAttribute()>
        NotDeliverdCanceled = 9

        <System.Runtime.Serialization.EnumMemberAttribute()>
        NotDeliverdNoViber = 10

        <System.Runtime.Serialization.EnumMemberAttribute()>
        NotDeliverdFiltering = 11

        <System.Runtime.Serialization.EnumMemberAttribute()>
        WaitingForRecheckInOprator = 12

        <System.Runtime.Serialization.EnumMemberAttribute()>
        OpratorFault = 13

        <System.Runtime.Serialization.EnumMemberAttribute()>
        NotDeliveredBlocked = 14

        <System.Runtime.Serialization.EnumMemberAttribute()>
        SendedButStatusNotUpdated = 15

        <System.Runtime.Serialization.EnumMemberAttribute()>
        NotDeliveredDuplicate = 16

        <System.Runtime.Serialization.EnumMemberAttribute()>
        NotDeliveredBlockPanel = 17

        <System.Runtime.Serialization.EnumMemberAttribute()>
        NotDeliveredUnknownNumber = 18

        <System.Runtime.Serialization.EnumMemberAttribute()>
        WaitingForDeliveryBeforeSend = 19

        <System.Runtime.Serialization.EnumMemberAttribute()>
        NotDeliveredUnAccessible = 20

        <System.Runtime.Serialization.EnumMemberAttribute()>
        NotDeliveredNotAnswered = 21

        ''' <summary>
        ''' The highest value is 22. A status added on the service side needs a new member here
        ''' before replies that contain it can be deserialized.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>
        NotDeliveredLineIsBusy = 22
    End Enum

End Namespace
