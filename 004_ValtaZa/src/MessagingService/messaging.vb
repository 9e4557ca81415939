' Declares the enumerations and completion-event delegate types for a messaging web service
' client. Each enum has a SoapType attribute that places it in the messaging types XML namespace,
' so the serializer reads and writes members by name, and renaming a member changes the text on
' the wire. Each delegate is the handler signature for one operation's completed event and takes
' the sender and an event-args object. deleteAllMessages, deleteMessages and logout use the plain
' AsyncCompletedEventArgs, so they carry no result. The logoutCompletedEventHandler here takes a
' different argument type from the one in AppService, and the two namespaces keep them apart.
Namespace MessagingService

    ''' <remarks/>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233"),
     System.Xml.Serialization.SoapType([Namespace]:="http://xmlapi.alcatel.com/messaging/types")>
    Public Enum ChangeVoiceMailState
        ''' <summary>
        ''' [new] is bracketed because New is a VB keyword, and the serializer writes the plain name
        ''' new. As member 0 it is also the value of an unset ChangeVoiceMailState field, so a field
        ''' that is never assigned is sent as new, not read.
        ''' </summary>
        [new] = 0
        read = 1
    End Enum

    ''' <remarks/>
    <System.Serializable(),
     System.Xml.Serialization.SoapType([Namespace]:="http://xmlapi.alcatel.com/messaging/types"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")>
    Public Enum IMForwardNoHeaderResultCause
        ''' <summary>
        ''' Names and values match IMSendResultCause one for one, from DND 0 to PARTIAL 6, so a
        ''' CType between the two keeps the meaning. They are still distinct types, so under Option
        ''' Strict On a value of one must be cast before it can be stored as the other.
        ''' </summary>
        DND = 0
        FULL = 1
        UNKNOWN = 2
        SMTP = 3
        DUPLICATE = 4
        OTHER = 5
        ''' <summary>
        ''' [PARTIAL] escapes the Partial keyword and reads PARTIAL on the wire. Cause text outside
        ''' these seven names makes deserialization fail; it does not fall back to OTHER.
        ''' </summary>
        [PARTIAL] = 6
    End Enum

    ''' <remarks/>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233"),
     System.Xml.Serialization.SoapType([Namespace]:="http://xmlapi.alcatel.com/messaging/types")>
    Public Enum IMMsgPriority
        ''' <summary>
        ''' LOW is 0, so an unassigned priority is sent as LOW, not NORMAL. A caller that wants
        ''' NORMAL must set it.
        ''' </summary>
        LOW = 0
        NORMAL = 1
        ''' <summary>
        ''' Values rise with the level, so a numeric comparison orders priorities: priority &gt;=
        ''' NORMAL holds only for NORMAL (1) and HIGH (2).
        ''' </summary>
        HIGH = 2
    End Enum

    ''' <remarks/>
    <System.Serializable(),
     System.Xml.Serialization.SoapType([Namespace]:="http://xmlapi.alcatel.com/messaging/types"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")>
    Public Enum IMMsgSensitivity
        ''' <summary>
        ''' [PUBLIC] and [PRIVATE] are bracketed keywords and serialize as PUBLIC and PRIVATE.
        ''' PUBLIC, at 0, is what an unset sensitivity field holds.
        ''' </summary>
        [PUBLIC] = 0
        ORGANIZATION = 1
        [PRIVATE] = 2
    End Enum

    ''' <remarks/>
    <System.Serializable(),
     System.Xml.Serialization.SoapType([Namespace]:="http://xmlapi.alcatel.com/messaging/types"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")>
    Public Enum IMMsgType
        ''' <summary>
        ''' VOICE at 0 is the default, and the five types run 0 to 4 with no gaps. A value v is
        ''' defined only when 0 &lt;= v &lt;= 4; for example, 5 cast to IMMsgType is undefined and
        ''' cannot be serialized.
        ''' </summary>
        VOICE = 0
        FAX = 1
        EMAIL = 2
        RECORDONLINE = 3
        TEXT = 4
    End Enum

    ''' <remarks/>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233"),
     System.Xml.Serialization.SoapType([Namespace]:="http://xmlapi.alcatel.com/messaging/types")>
    Public Enum IMSendResultCause
        ''' <summary>
        ''' Has the same seven names and numbers as IMForwardNoHeaderResultCause. Adding or
        ''' renumbering a member in one without the other breaks the one-to-one cast between them.
        ''' </summary>
        DND = 0
        FULL = 1
        UNKNOWN = 2
        SMTP = 3
        DUPLICATE = 4
        OTHER = 5
        [PARTIAL] = 6
    End Enum

    ''' <remarks/>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233"),
     System.Xml.Serialization.SoapType([Namespace]:="http://xmlapi.alcatel.com/messaging/types")>
    Public Enum IMState
        ''' <summary>
        ''' Twelve states are numbered 0 to 11 in a single sequence. UNLOGGED is 0, so an unassigned
        ''' state reads as UNLOGGED.
        ''' </summary>
        UNLOGGED = 0
        LOGGED = 1
        DIAL = 2
        SESSION = 3
        PLAY = 4
        ''' <summary>
        ''' Most paused states sit right after their running state (PLAY 4 then PLAY_PAUSED 5,
        ''' PLAYREC 10 then PLAYREC_PAUSED 11). REC_PAUSED (9) follows RECORD_IDLE (8), not RECORD
        ''' (7), so adding 1 to get the paused state does not work in every case.
        ''' </summary>
        PLAY_PAUSED = 5
        CALLBACK = 6
        RECORD = 7
        RECORD_IDLE = 8
        REC_PAUSED = 9
        PLAYREC = 10
        PLAYREC_PAUSED = 11
    End Enum

    ''' <remarks/>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233"),
     System.Xml.Serialization.SoapType([Namespace]:="http://xmlapi.alcatel.com/messaging/types")>
    Public Enum MailBoxMode
        ''' <summary>
        ''' simple is 0 and is the mode of an unset field. none is 3, not 0, so an unset MailBoxMode
        ''' does not mean none.
        ''' </summary>
        simple = 0
        record = 1
        guest = 2
        none = 3
    End Enum

    ''' <remarks/>
    <System.Serializable(),
     System.Xml.Serialization.SoapType([Namespace]:="http://xmlapi.alcatel.com/messaging/types"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")>
    Public Enum VMCallType
        ''' <summary>
        ''' internal is 0 and is the default, and external is 1. The lowercase names are written to
        ''' the XML exactly as declared, so renaming either changes the text sent.
        ''' </summary>
        internal = 0
        external = 1
    End Enum

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub appendCompletedEventHandler(ByVal sender As Object, ByVal e As appendCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub callbackCompletedEventHandler(ByVal sender As Object, ByVal e As callbackCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub cancelCompletedEventHandler(ByVal sender As Object, ByVal e As cancelCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub deleteAllMessagesCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub deleteMessagesCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub e_MailBoxStateCompletedEventHandler(ByVal sender As Object, ByVal e As e_MailBoxStateCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub e_MailNotifCompletedEventHandler(ByVal sender As Object, ByVal e As e_MailNotifCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub fastbackwardCompletedEventHandler(ByVal sender As Object, ByVal e As fastbackwardCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub fastforwardCompletedEventHandler(ByVal sender As Object, ByVal e As fastforwardCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub forwardCompletedEventHandler(ByVal sender As Object, ByVal e As forwardCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub forwardNoHeaderCompletedEventHandler(ByVal sender As Object, ByVal e As forwardNoHeaderCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getCapabilitiesCompletedEventHandler(ByVal sender As Object, ByVal e As getCapabilitiesCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getCountersCompletedEventHandler(ByVal sender As Object, ByVal e As getCountersCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getDraftUrlCompletedEventHandler(ByVal sender As Object, ByVal e As getDraftUrlCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getMailBoxCompletedEventHandler(ByVal sender As Object, ByVal e As getMailBoxCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getMessageUrlCompletedEventHandler(ByVal sender As Object, ByVal e As getMessageUrlCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getMessagesCompletedEventHandler(ByVal sender As Object, ByVal e As getMessagesCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getStatusCompletedEventHandler(ByVal sender As Object, ByVal e As getStatusCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub hangupCompletedEventHandler(ByVal sender As Object, ByVal e As hangupCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub loadMessagesCompletedEventHandler(ByVal sender As Object, ByVal e As loadMessagesCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub loginCompletedEventHandler(ByVal sender As Object, ByVal e As loginCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub logoutCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub modifyVoiceMailCompletedEventHandler(ByVal sender As Object, ByVal e As modifyVoiceMailCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub notifyVoiceMailCompletedEventHandler(ByVal sender As Object, ByVal e As notifyVoiceMailCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub pauseCompletedEventHandler(ByVal sender As Object, ByVal e As pauseCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub playCompletedEventHandler(ByVal sender As Object, ByVal e As playCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub recordCompletedEventHandler(ByVal sender As Object, ByVal e As recordCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub sendCompletedEventHandler(ByVal sender As Object, ByVal e As sendCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub setMailBoxCompletedEventHandler(ByVal sender As Object, ByVal e As setMailBoxCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub stopCompletedEventHandler(ByVal sender As Object, ByVal e As stopCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub subscribeCompletedEventHandler(ByVal sender As Object, ByVal e As subscribeCompletedEventArgs)

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub unsubscribeCompletedEventHandler(ByVal sender As Object, ByVal e As unsubscribeCompletedEventArgs)

End Namespace
