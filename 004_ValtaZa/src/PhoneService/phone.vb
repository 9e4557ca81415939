' Declares the enumerations and completion-event delegate types for the phone web service client,
' with every enum bound through SoapType to the phone types XML namespace.
' RallarexForwardTargetType, RallarexForwardType and RallarexOverflowType repeat the OxoService
' enums of the same names member for member, but they are separate types in a different XML
' namespace, so values move between them only by casting. NomadMode matches OxoService.NomadicMode
' by number but not by name. Each delegate is the handler signature for one operation's completed
' event and takes the sender and the matching event-args object.
Namespace PhoneService

    '''<remarks/>
    <System.Serializable(),
     System.Xml.Serialization.SoapType([Namespace]:="http://xmlapi.alcatel.com/phone/types"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")>
    Public Enum RallarexForwardTargetType
        ''' <summary>
        ''' Equal member for member to OxoService.RallarexForwardTargetType (NONE 0 to TEXT_MESSAGE
        ''' 3), so CType(x, PhoneService.RallarexForwardTargetType) keeps the meaning.
        ''' </summary>
        NONE = 0
        NUMBER = 1
        VOICE_MAIL = 2
        TEXT_MESSAGE = 3
    End Enum

    '''<remarks/>
    <System.Serializable(),
     System.Xml.Serialization.SoapType([Namespace]:="http://xmlapi.alcatel.com/phone/types"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")>
    Public Enum RallarexForwardType
        ''' <summary>
        ''' This is the twin of OxoService.RallarexForwardType, with the same values and a different
        ''' namespace.
        ''' </summary>
        NO_FORWARD = 0
        IMMEDIATE = 1
        ON_BUSY = 2
        ON_NO_ANSWER = 3
    End Enum

    '''<remarks/>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233"),
     System.Xml.Serialization.SoapType([Namespace]:="http://xmlapi.alcatel.com/phone/types")>
    Public Enum RallarexOverflowType
        ''' <summary>
        ''' NO_OVERFLOW, at 0, is the only defined value. This type and
        ''' OxoService.RallarexOverflowType are identical in content but distinct as types.
        ''' </summary>
        NO_OVERFLOW = 0
    End Enum

    '''<remarks/>
    <System.Serializable(),
     System.Xml.Serialization.SoapType([Namespace]:="http://xmlapi.alcatel.com/phone/types"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")>
    Public Enum CallCause
        ''' <summary>
        ''' Causes run with no gaps from none (0) to singleStepTransfer (30), so a number v maps to
        ''' a member only when 0 &lt;= v &lt;= 30. none, at 0, is also the value of an unset field.
        ''' </summary>
        none = 0
        busy = 1
        destNotObtainable = 2
        dnd = 3
        maintenance = 4
        notAnswered = 5
        overflow = 6
        pickupIncoming = 7
        pickupOutgoing = 8
        pickupVictim = 9
        ''' <summary>
        ''' The redirected causes form a block: redirectedIncoming 10, redirectedOutgoing 11 and
        ''' redirectedTo 12. The plain redirected cause sits apart at 27, so a range test such as 10
        ''' &lt;= v &lt;= 12 misses it.
        ''' </summary>
        redirectedIncoming = 10
        redirectedOutgoing = 11
        redirectedTo = 12
        transfer = 13
        trunksBusy = 14
        blocked = 15
        newCall = 16
        recall = 17
        makecall = 18
        callBack = 19
        callCancelled = 20
        ''' <summary>
        ''' Causes 21 to 24 cover forwardAlways, forwardBusy, forwardNoAnswer and forward. This
        ''' includes a no-answer case that ForwardType below lacks.
        ''' </summary>
        forwardAlways = 21
        forwardBusy = 22
        forwardNoAnswer = 23
        forward = 24
        campOn = 25
        incompatibleDestination = 26
        redirected = 27
        consultation = 28
        singleStepConference = 29
        singleStepTransfer = 30
    End Enum

    '''<remarks/>
    <System.Serializable(),
     System.Xml.Serialization.SoapType([Namespace]:="http://xmlapi.alcatel.com/phone/types"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")>
    Public Enum CallMode
        ''' <summary>
        ''' normal is the single member, so 0 is both the default and the only defined value of
        ''' CallMode.
        ''' </summary>
        normal = 0
    End Enum

    '''<remarks/>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233"),
     System.Xml.Serialization.SoapType([Namespace]:="http://xmlapi.alcatel.com/phone/types")>
    Public Enum CallState
        ''' <summary>
        ''' Eleven states run from init (0) to unknown (10). unknown is an ordinary last member, not
        ''' the zero value, so an unset field reads as init rather than unknown.
        ''' </summary>
        init = 0
        dialing = 1
        ringingIncoming = 2
        ringingOutgoing = 3
        active = 4
        ''' <summary>
        ''' Serialization goes by name, but any cast between these states and integers goes by
        ''' number. Reordering or inserting members would change those numbers; for example, held
        ''' would stop being 5.
        ''' </summary>
        held = 5
        conferenced = 6
        recording = 7
        waiting = 8
        releasing = 9
        unknown = 10
    End Enum

    '''<remarks/>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233"),
     System.Xml.Serialization.SoapType([Namespace]:="http://xmlapi.alcatel.com/phone/types")>
    Public Enum ForwardType
        ''' <summary>
        ''' There are only three members, and none is for forwarding on no answer. Casting
        ''' OxoService.RallarexForwardType.ON_NO_ANSWER (3) here gives an undefined value that
        ''' serialization rejects.
        ''' </summary>
        cancelForward = 0
        immediate = 1
        onBusy = 2
    End Enum

    '''<remarks/>
    <System.Serializable(),
     System.Xml.Serialization.SoapType([Namespace]:="http://xmlapi.alcatel.com/phone/types"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")>
    Public Enum NomadMode
        ''' <summary>
        ''' Numbers match OxoService.NomadicMode, but the names do not, so values must move between
        ''' the two by casting, not by name. For example, [Enum].Parse of "PRIVATE_PHONE" into this
        ''' type fails.
        ''' </summary>
        privatePhone = 0
        local = 1
    End Enum

    '''<remarks/>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233"),
     System.Xml.Serialization.SoapType([Namespace]:="http://xmlapi.alcatel.com/phone/types")>
    Public Enum NumberType
        ''' <summary>
        ''' none is 0 and is the default. The seven members run 0 to 6 with no gaps.
        ''' </summary>
        none = 0
        boss = 1
        secretary = 2
        group = 3
        associate = 4
        voiceMail = 5
        voiceMailConsult = 6
    End Enum

    '''<remarks/>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233"),
     System.Xml.Serialization.SoapType([Namespace]:="http://xmlapi.alcatel.com/phone/types")>
    Public Enum RecordState
        ''' <summary>
        ''' enable is 0 and disable is 1, so an unset RecordState reads as enable. The two
        ''' in-progress states are 2 and 3.
        ''' </summary>
        enable = 0
        disable = 1
        inProgress = 2
        inProgressPause = 3
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub activateDoNotDisturbCompletedEventHandler(ByVal sender As Object, ByVal e As activateDoNotDisturbCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub activateDynamicRoutingCompletedEventHandler(ByVal sender As Object, ByVal e As activateDynamicRoutingCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub activateForwardCompletedEventHandler(ByVal sender As Object, ByVal e As activateForwardCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub activatePersonalAttendantCompletedEventHandler(ByVal sender As Object, ByVal e As activatePersonalAttendantCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub blindTransferCurrentCallCompletedEventHandler(ByVal sender As Object, ByVal e As blindTransferCurrentCallCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub cancelDoNotDisturbCompletedEventHandler(ByVal sender As Object, ByVal e As cancelDoNotDisturbCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub cancelDynamicRoutingCompletedEventHandler(ByVal sender As Object, ByVal e As cancelDynamicRoutingCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub cancelForwardCompletedEventHandler(ByVal sender As Object, ByVal e As cancelForwardCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub cancelPersonalAttendantCompletedEventHandler(ByVal sender As Object, ByVal e As cancelPersonalAttendantCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub cancelRecordCompletedEventHandler(ByVal sender As Object, ByVal e As cancelRecordCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub changePasswordCompletedEventHandler(ByVal sender As Object, ByVal e As changePasswordCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub clearCallCompletedEventHandler(ByVal sender As Object, ByVal e As clearCallCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub clearCurrentCallCompletedEventHandler(ByVal sender As Object, ByVal e As clearCurrentCallCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub conferenceCallCompletedEventHandler(ByVal sender As Object, ByVal e As conferenceCallCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub conferenceCurrentCallCompletedEventHandler(ByVal sender As Object, ByVal e As conferenceCurrentCallCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub continueRecordCompletedEventHandler(ByVal sender As Object, ByVal e As continueRecordCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub createSDKCompletedEventHandler(ByVal sender As Object, ByVal e As createSDKCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub deflectCallCompletedEventHandler(ByVal sender As Object, ByVal e As deflectCallCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub deleteAllCallLogCompletedEventHandler(ByVal sender As Object, ByVal e As deleteAllCallLogCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub deleteCallLogCompletedEventHandler(ByVal sender As Object, ByVal e As deleteCallLogCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub deleteSDKCompletedEventHandler(ByVal sender As Object, ByVal e As deleteSDKCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub e_callChangeCompletedEventHandler(ByVal sender As Object, ByVal e As e_callChangeCompletedEventArgs)

End Namespace
