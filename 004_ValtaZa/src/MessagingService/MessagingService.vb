' Defines the data objects exchanged with a SOAP messaging service: invocation bodies such as
' SetMailBoxInvoke, ModifyVoiceMail, NotifyVoiceMail and SubscribeInvoke, a family of results
' rooted at IMResult, event bodies, and records for message headers, counters, destinations and
' capabilities. Each class only holds private backing fields behind public properties, with no
' logic, so all behaviour on the wire comes from the XML serializer reading the SoapType,
' SoapInclude and SoapElement attributes. Results travel as IMResult or a subclass, and each
' carries a commands object and an optional state next to its own payload. Nested objects and
' arrays are held by reference, so whoever builds or deserializes a parent also owns what hangs
' below it. Every class is partial, Serializable and DebuggerStepThrough, so the debugger steps
' over these accessors and other partial declarations can add members without editing this file.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace MessagingService

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class RallarexSessionResult
        Inherits IMResult

        ''' <summary>
        ''' Adds a session identifier to the commands and state inherited from IMResult. Because
        ''' IMResult's SoapInclude list names this class, a member declared as IMResult can hold an
        ''' instance of it, and the receiver gets back a RallarexSessionResult with sessionId intact
        ''' rather than a bare IMResult.
        ''' </summary>
        Private sessionIdField As String

        ''' <summary>
        ''' IsNullable makes a Nothing sessionId go out as an element flagged nil rather than being
        ''' dropped, so the receiver can tell Nothing from String.Empty: Nothing comes back as
        ''' Nothing, and an empty string comes back as an empty element.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set(ByVal value As String)
                ' The setter stores the value exactly as given, with no trimming or check; only
                ' the IsNullable flag above changes how Nothing is written.
                Me.sessionIdField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(IMFastBackwardResult)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(IMPauseResult)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(IMFastForwardResult)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(IMGetResult)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(IMForwardNoHeaderResult)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(RallarexSessionResult)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(IMPlayResult)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(IMSendResult)),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class IMResult

        ''' <summary>
        ''' Base of every result class here; subclasses add only their own payload and inherit
        ''' commands and state. The SoapInclude attributes on this class list the subclasses the
        ''' serializer may write in place of IMResult. A new subclass left off that list cannot be
        ''' sent through an IMResult-typed member, and the serializer raises an
        ''' InvalidOperationException about an unexpected type instead of writing it.
        ''' </summary>
        Private commandsField As IMCommands

        ''' <summary>
        ''' state is Nullable so a result can leave it out. With IsNullable on the property,
        ''' HasValue False is written as a nil element and read back as Nothing, not as the zero
        ''' value of IMState, so readers must check HasValue before using .Value.
        ''' </summary>
        Private stateField As System.Nullable(Of IMState)

        ''' <summary>
        ''' commands is a reference that may be Nothing. With IsNullable the receiver sees nil, not
        ''' an IMCommands whose flags all read False, so "no commands object" stays distinct from
        ''' "every flag False". Two results given the same IMCommands instance share it, and a
        ''' change through one shows in the other.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property commands() As IMCommands
            Get
                Return Me.commandsField
            End Get
            Set(ByVal value As IMCommands)
                Me.commandsField = value
            End Set
        End Property

        ''' <summary>
        ''' This is the only member that names its type with the full ValtaZa.MessagingService
        ''' prefix, while the enclosing block declares just MessagingService. The path therefore
        ''' resolves through the project's root namespace. Renaming either namespace means updating
        ''' this path too, whereas the bare type names elsewhere in the file would follow on their
        ''' own.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property state() As System.Nullable(Of ValtaZa.MessagingService.IMState)
            Get
                Return Me.stateField
            End Get
            Set(ByVal value As System.Nullable(Of ValtaZa.MessagingService.IMState))
                Me.stateField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class IMCommands

        ''' <summary>
        ''' Holds one flag per named command: fourteen plain Booleans that are always serialized and
        ''' default to False, plus abort, fastforward, fastbackward and forwardNoHeader as
        ''' Nullable(Of Boolean), which can also be absent. Element names come from the property
        ''' names, so the XML keeps the lower-case spelling seen here.
        ''' </summary>
        Private abortField As System.Nullable(Of Boolean)

        ''' <summary>
        ''' A new IMCommands has every plain flag False, so the producer must turn on each flag it
        ''' wants. A flag left untouched is sent as an explicit false, not left out.
        ''' </summary>
        Private appendField As Boolean

        Private callbackField As Boolean

        Private cancelField As Boolean

        Private dialField As Boolean

        Private forwardField As Boolean

        Private getDraftField As Boolean

        Private hangupField As Boolean

        Private loginField As Boolean

        Private logoutField As Boolean

        Private pauseField As Boolean

        Private playField As Boolean

        Private recordField As Boolean

        Private sendField As Boolean

        Private stopField As Boolean

        ''' <summary>
        ''' The nullable flags have three states: Nothing, True and False. In Visual Basic, If
        ''' cmds.fastforward Then skips the body for both Nothing and False. Only False has HasValue
        ''' True, so test HasValue first wherever an absent flag must be handled apart from a false
        ''' one.
        ''' </summary>
        Private fastforwardField As System.Nullable(Of Boolean)

        Private fastbackwardField As System.Nullable(Of Boolean)

        Private forwardNoHeaderField As System.Nullable(Of Boolean)

        ''' <summary>
        ''' IsNullable makes a Nothing abort go out as nil, so a peer reading it back gets Nothing
        ''' rather than False, which keeps the three-state meaning across the wire.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property abort() As System.Nullable(Of Boolean)
            Get
                Return Me.abortField
            End Get
            Set(ByVal value As System.Nullable(Of Boolean))
                Me.abortField = value
            End Set
        End Property

        ''' <summary>
        ''' No SoapElement attribute here, so the element takes the property name as written,
        ''' including its lower-case first letter. Renaming append, or any other property in this
        ''' file, changes the name on the wire and breaks peers that expect the old name.
        ''' </summary>
        Public Property append() As Boolean
            Get
                Return Me.appendField
            End Get
            Set(ByVal value As Boolean)
                Me.appendField = value
            End Set
        End Property

        ''' <summary>
        ''' Spelled callback here but callBack in IMCapabilities. XML names are case-sensitive, so
        ''' these are two different element names, and renaming one to match the other changes what
        ''' peers receive.
        ''' </summary>
        Public Property callback() As Boolean
            Get
                Return Me.callbackField
            End Get
            Set(ByVal value As Boolean)
                Me.callbackField = value
            End Set
        End Property

        Public Property cancel() As Boolean
            Get
                Return Me.cancelField
            End Get
            Set(ByVal value As Boolean)
                Me.cancelField = value
            End Set
        End Property

        Public Property dial() As Boolean
            Get
                Return Me.dialField
            End Get
            Set(ByVal value As Boolean)
                Me.dialField = value
            End Set
        End Property

        Public Property forward() As Boolean
            Get
                Return Me.forwardField
            End Get
            Set(ByVal value As Boolean)
                Me.forwardField = value
            End Set
        End Property

        Public Property getDraft() As Boolean
            Get
                Return Me.getDraftField
            End Get
            Set(ByVal value As Boolean)
                Me.getDraftField = value
            End Set
        End Property

        Public Property hangup() As Boolean
            Get
                Return Me.hangupField
            End Get
            Set(ByVal value As Boolean)
                Me.hangupField = value
            End Set
        End Property

        Public Property login() As Boolean
            Get
                Return Me.loginField
            End Get
            Set(ByVal value As Boolean)
                Me.loginField = value
            End Set
        End Property

        Public Property logout() As Boolean
            Get
                Return Me.logoutField
            End Get
            Set(ByVal value As Boolean)
                Me.logoutField = value
            End Set
        End Property

        Public Property pause() As Boolean
            Get
                Return Me.pauseField
            End Get
            Set(ByVal value As Boolean)
                Me.pauseField = value
            End Set
        End Property

        Public Property play() As Boolean
            Get
                Return Me.playField
            End Get
            Set(ByVal value As Boolean)
                Me.playField = value
            End Set
        End Property

        Public Property record() As Boolean
            Get
                Return Me.recordField
            End Get
            Set(ByVal value As Boolean)
                Me.recordField = value
            End Set
        End Property

        Public Property send() As Boolean
            Get
                Return Me.sendField
            End Get
            Set(ByVal value As Boolean)
                Me.sendField = value
            End Set
        End Property

        ''' <summary>
        ''' The brackets only escape the Visual Basic keyword Stop, so the property and its element
        ''' are both named stop. The same holds for date in IMMsgHeader and get in IMCapabilities.
        ''' </summary>
        Public Property [stop]() As Boolean
            Get
                Return Me.stopField
            End Get
            Set(ByVal value As Boolean)
                Me.stopField = value
            End Set
        End Property

        ''' <summary>
        ''' fastforward, fastbackward and forwardNoHeader follow the same nullable pattern as abort.
        ''' A producer that never assigns them sends nil, and the reader gets Nothing back, not
        ''' False.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property fastforward() As System.Nullable(Of Boolean)
            Get
                Return Me.fastforwardField
            End Get
            Set(ByVal value As System.Nullable(Of Boolean))
                Me.fastforwardField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property fastbackward() As System.Nullable(Of Boolean)
            Get
                Return Me.fastbackwardField
            End Get
            Set(ByVal value As System.Nullable(Of Boolean))
                Me.fastbackwardField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property forwardNoHeader() As System.Nullable(Of Boolean)
            Get
                Return Me.forwardNoHeaderField
            End Get
            Set(ByVal value As System.Nullable(Of Boolean))
                Me.forwardNoHeaderField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class SetMailBoxInvoke

        ''' <summary>
        ''' Pairs a session identifier with a MailBoxMode. Neither property is marked IsNullable.
        ''' mode is a non-nullable enum and is always sent, so an instance whose mode was never
        ''' assigned sends the enum's zero value.
        ''' </summary>
        Private sessionIdField As String

        ''' <summary>
        ''' mode has the same type as GetMailBoxResult.mode, so a value read from that result can be
        ''' assigned here directly, with no conversion.
        ''' </summary>
        Private modeField As MailBoxMode

        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set(ByVal value As String)
                Me.sessionIdField = value
            End Set
        End Property

        Public Property mode() As MailBoxMode
            Get
                Return Me.modeField
            End Get
            Set(ByVal value As MailBoxMode)
                Me.modeField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class GetMailBoxResult

        ''' <summary>
        ''' Does not inherit IMResult, so it carries no commands or state and is outside IMResult's
        ''' SoapInclude list. Its status is a separate RallarexStatus object holding a code and a
        ''' label.
        ''' </summary>
        Private statusField As RallarexStatus

        ''' <summary>
        ''' mbxNumber is an Integer, while the similarly named IMDestination.mailboxNumber is a
        ''' String. Moving a value from that String into this Integer needs a conversion such as
        ''' Integer.Parse, which throws a FormatException on text like "12a".
        ''' </summary>
        Private mbxNumberField As Integer

        Private modeField As MailBoxMode

        ''' <summary>
        ''' status is a reference without IsNullable. A result built without assigning it holds
        ''' Nothing, so check status for Nothing before reading code or label.
        ''' </summary>
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set(ByVal value As RallarexStatus)
                Me.statusField = value
            End Set
        End Property

        Public Property mbxNumber() As Integer
            Get
                Return Me.mbxNumberField
            End Get
            Set(ByVal value As Integer)
                Me.mbxNumberField = value
            End Set
        End Property

        Public Property mode() As MailBoxMode
            Get
                Return Me.modeField
            End Get
            Set(ByVal value As MailBoxMode)
                Me.modeField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class RallarexStatus

        ''' <summary>
        ''' An Integer code and a String label with no link enforced between them. The class accepts
        ''' any code with any label, or a label of Nothing, and keeps both exactly as assigned.
        ''' </summary>
        Private codeField As Integer

        Private labelField As String

        Public Property code() As Integer
            Get
                Return Me.codeField
            End Get
            Set(ByVal value As Integer)
                Me.codeField = value
            End Set
        End Property

        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set(ByVal value As String)
                Me.labelField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class NotifyVoiceMailOptions

        ''' <summary>
        ''' Four independent plain Boolean flags, so each is always serialized and a new instance
        ''' sends all four as false. Nothing here rejects any combination; for example, url and
        ''' attachment both True are stored and sent as given.
        ''' </summary>
        Private notifyField As Boolean

        Private urlField As Boolean

        Private attachmentField As Boolean

        Private autodeleteField As Boolean

        Public Property notify() As Boolean
            Get
                Return Me.notifyField
            End Get
            Set(ByVal value As Boolean)
                Me.notifyField = value
            End Set
        End Property

        Public Property url() As Boolean
            Get
                Return Me.urlField
            End Get
            Set(ByVal value As Boolean)
                Me.urlField = value
            End Set
        End Property

        Public Property attachment() As Boolean
            Get
                Return Me.attachmentField
            End Get
            Set(ByVal value As Boolean)
                Me.attachmentField = value
            End Set
        End Property

        Public Property autodelete() As Boolean
            Get
                Return Me.autodeleteField
            End Get
            Set(ByVal value As Boolean)
                Me.autodeleteField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class NotifyVoiceMail

        ''' <summary>
        ''' Groups a session identifier, an address string and a NotifyVoiceMailOptions object. The
        ''' options are held by reference, so if one options instance is reused across several
        ''' NotifyVoiceMail objects, a later change to it shows in all of them.
        ''' </summary>
        Private sessionIdField As String

        ''' <summary>
        ''' eMailAddress is stored exactly as given, with no format check in this class. Its capital
        ''' M differs from IMDestination.emailAddress, and because XML names are case-sensitive, the
        ''' two produce different element names.
        ''' </summary>
        Private eMailAddressField As String

        Private optionsField As NotifyVoiceMailOptions

        ''' <summary>
        ''' Not marked IsNullable, unlike RallarexSessionResult.sessionId.
        ''' </summary>
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set(ByVal value As String)
                Me.sessionIdField = value
            End Set
        End Property

        Public Property eMailAddress() As String
            Get
                Return Me.eMailAddressField
            End Get
            Set(ByVal value As String)
                Me.eMailAddressField = value
            End Set
        End Property

        ''' <summary>
        ''' options has no IsNullable marking. A NotifyVoiceMail built without assigning it holds
        ''' Nothing, and readers should test for Nothing before reading its four flags.
        ''' </summary>
        Public Property options() As NotifyVoiceMailOptions
            Get
                Return Me.optionsField
            End Get
            Set(ByVal value As NotifyVoiceMailOptions)
                Me.optionsField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class ModifyVoiceMail

        ''' <summary>
        ''' Names an item by sessionId and itemId and carries a newState value. newState is a
        ''' non-nullable enum and is always sent, so an instance whose newState was never assigned
        ''' sends the zero value of ChangeVoiceMailState.
        ''' </summary>
        Private sessionIdField As String

        Private itemIdField As String

        Private newStateField As ChangeVoiceMailState

        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set(ByVal value As String)
                Me.sessionIdField = value
            End Set
        End Property

        ''' <summary>
        ''' itemId is an opaque String; this class neither checks its format nor checks that it
        ''' matches anything held elsewhere.
        ''' </summary>
        Public Property itemId() As String
            Get
                Return Me.itemIdField
            End Get
            Set(ByVal value As String)
                Me.itemIdField = value
            End Set
        End Property

        Public Property newState() As ChangeVoiceMailState
            Get
                Return Me.newStateField
            End Get
            Set(ByVal value As ChangeVoiceMailState)
                Me.newStateField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class MailBoxStateEvent

        ''' <summary>
        ''' Uses the same IMState enum as IMResult.state, but as a plain value rather than Nullable,
        ''' so this event always carries a state and cannot express its absence. Copying from
        ''' IMResult.state needs .Value or GetValueOrDefault, and .Value throws
        ''' InvalidOperationException when the source is Nothing.
        ''' </summary>
        Private sessionIdField As String

        Private mailboxStateField As IMState

        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set(ByVal value As String)
                Me.sessionIdField = value
            End Set
        End Property

        Public Property mailboxState() As IMState
            Get
                Return Me.mailboxStateField
            End Get
            Set(ByVal value As IMState)
                Me.mailboxStateField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class MailNotifEvent

        ''' <summary>
        ''' A session identifier plus three independent Integer counts. The Integers default to 0
        ''' and have no range check, so a negative number is stored and sent as given.
        ''' </summary>
        Private sessionIdField As String

        ''' <summary>
        ''' The class keeps no total across the three counts; a reader that wants one adds them
        ''' itself, for example nbVmail 2, nbFax 1 and nbText 4 give 7.
        ''' </summary>
        Private nbVmailField As Integer

        Private nbFaxField As Integer

        Private nbTextField As Integer

        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set(ByVal value As String)
                Me.sessionIdField = value
            End Set
        End Property

        Public Property nbVmail() As Integer
            Get
                Return Me.nbVmailField
            End Get
            Set(ByVal value As Integer)
                Me.nbVmailField = value
            End Set
        End Property

        Public Property nbFax() As Integer
            Get
                Return Me.nbFaxField
            End Get
            Set(ByVal value As Integer)
                Me.nbFaxField = value
            End Set
        End Property

        Public Property nbText() As Integer
            Get
                Return Me.nbTextField
            End Get
            Set(ByVal value As Integer)
                Me.nbTextField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class IMMsgHeader

        ''' <summary>
        ''' Describes one message. Five members are plain values that are always serialized:
        ''' callable, forwardable, length, replyAllowed and unRead. The other ten are Strings or
        ''' Nullable types marked IsNullable, so they can be sent as nil.
        ''' </summary>
        Private callableField As Boolean

        ''' <summary>
        ''' date and expiration are Nullable(Of Date). A header with no expiration keeps Nothing,
        ''' which goes out as nil and not as Date.MinValue. In Visual Basic, comparing Nothing with
        ''' a Date using &lt; gives Nothing, and an If treats that as False, so check HasValue
        ''' before any date comparison.
        ''' </summary>
        Private dateField As System.Nullable(Of Date)

        Private expirationField As System.Nullable(Of Date)

        Private forwardableField As Boolean

        Private fromField As String

        ''' <summary>
        ''' length is a plain Integer, so a header built without it sends 0 instead of leaving the
        ''' value out, and a reader cannot tell that 0 from a real zero.
        ''' </summary>
        Private lengthField As Integer

        Private msgIdField As String

        Private nameField As String

        Private priorityField As System.Nullable(Of IMMsgPriority)

        Private replyAllowedField As Boolean

        Private sensitivityField As System.Nullable(Of IMMsgSensitivity)

        Private subjectField As String

        Private typeField As System.Nullable(Of IMMsgType)

        ''' <summary>
        ''' unRead is a plain Boolean that defaults to False, so a header object created without
        ''' setting it reports False.
        ''' </summary>
        Private unReadField As Boolean

        Private callTypeField As System.Nullable(Of VMCallType)

        Public Property callable() As Boolean
            Get
                Return Me.callableField
            End Get
            Set(ByVal value As Boolean)
                Me.callableField = value
            End Set
        End Property

        ''' <summary>
        ''' The brackets escape the Date keyword, so the element is still named date. Assigning a
        ''' plain Date to this Nullable property wraps it automatically; reading one back needs
        ''' .Value or GetValueOrDefault.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property [date]() As System.Nullable(Of Date)
            Get
                Return Me.dateField
            End Get
            Set(ByVal value As System.Nullable(Of Date))
                Me.dateField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property expiration() As System.Nullable(Of Date)
            Get
                Return Me.expirationField
            End Get
            Set(ByVal value As System.Nullable(Of Date))
                Me.expirationField = value
            End Set
        End Property

        Public Property forwardable() As Boolean
            Get
                Return Me.forwardableField
            End Get
            Set(ByVal value As Boolean)
                Me.forwardableField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property from() As String
            Get
                Return Me.fromField
            End Get
            Set(ByVal value As String)
                Me.fromField = value
            End Set
        End Property

        Public Property length() As Integer
            Get
                Return Me.lengthField
            End Get
            Set(ByVal value As Integer)
                Me.lengthField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property msgId() As String
            Get
                Return Me.msgIdField
            End Get
            Set(ByVal value As String)
                Me.msgIdField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set(ByVal value As String)
                Me.nameField = value
            End Set
        End Property

        ''' <summary>
        ''' priority, sensitivity, type and callType are Nullable enums marked IsNullable. When the
        ''' sender writes nil, each comes back as Nothing rather than as the enum's zero value.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property priority() As System.Nullable(Of IMMsgPriority)
            Get
                Return Me.priorityField
            End Get
            Set(ByVal value As System.Nullable(Of IMMsgPriority))
                Me.priorityField = value
            End Set
        End Property

        Public Property replyAllowed() As Boolean
            Get
                Return Me.replyAllowedField
            End Get
            Set(ByVal value As Boolean)
                Me.replyAllowedField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property sensitivity() As System.Nullable(Of IMMsgSensitivity)
            Get
                Return Me.sensitivityField
            End Get
            Set(ByVal value As System.Nullable(Of IMMsgSensitivity))
                Me.sensitivityField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property subject() As String
            Get
                Return Me.subjectField
            End Get
            Set(ByVal value As String)
                Me.subjectField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property type() As System.Nullable(Of IMMsgType)
            Get
                Return Me.typeField
            End Get
            Set(ByVal value As System.Nullable(Of IMMsgType))
                Me.typeField = value
            End Set
        End Property

        Public Property unRead() As Boolean
            Get
                Return Me.unReadField
            End Get
            Set(ByVal value As Boolean)
                Me.unReadField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property callType() As System.Nullable(Of VMCallType)
            Get
                Return Me.callTypeField
            End Get
            Set(ByVal value As System.Nullable(Of VMCallType))
                Me.callTypeField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class IMMsgCounters

        ''' <summary>
        ''' Six independent Integer counts, in new and total pairs. Nothing enforces newVoice &lt;=
        ''' totalVoice or the matching rule for the other pairs, so newVoice 5 with totalVoice 3 is
        ''' stored and sent as given.
        ''' </summary>
        Private newEmailField As Integer

        Private newFaxField As Integer

        Private newVoiceField As Integer

        ''' <summary>
        ''' The class holds only the six raw values. A reader wanting a difference such as
        ''' totalVoice - newVoice computes it itself, for example 10 - 4 = 6.
        ''' </summary>
        Private totalEmailField As Integer

        Private totalFaxField As Integer

        Private totalVoiceField As Integer

        Public Property newEmail() As Integer
            Get
                Return Me.newEmailField
            End Get
            Set(ByVal value As Integer)
                Me.newEmailField = value
            End Set
        End Property

        Public Property newFax() As Integer
            Get
                Return Me.newFaxField
            End Get
            Set(ByVal value As Integer)
                Me.newFaxField = value
            End Set
        End Property

        Public Property newVoice() As Integer
            Get
                Return Me.newVoiceField
            End Get
            Set(ByVal value As Integer)
                Me.newVoiceField = value
            End Set
        End Property

        Public Property totalEmail() As Integer
            Get
                Return Me.totalEmailField
            End Get
            Set(ByVal value As Integer)
                Me.totalEmailField = value
            End Set
        End Property

        Public Property totalFax() As Integer
            Get
                Return Me.totalFaxField
            End Get
            Set(ByVal value As Integer)
                Me.totalFaxField = value
            End Set
        End Property

        Public Property totalVoice() As Integer
            Get
                Return Me.totalVoiceField
            End Get
            Set(ByVal value As Integer)
                Me.totalVoiceField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class IMSendHeaders

        ''' <summary>
        ''' Carries priority, sensitivity and subject, which may each go out as nil, and a
        ''' readReceipt flag that is a plain Boolean. readReceipt is always sent and is False unless
        ''' it is set.
        ''' </summary>
        Private priorityField As System.Nullable(Of IMMsgPriority)

        Private readReceiptField As Boolean

        ''' <summary>
        ''' priority and sensitivity use the same Nullable enum types as in IMMsgHeader, so values
        ''' read from a received header can be copied straight across, Nothing included.
        ''' </summary>
        Private sensitivityField As System.Nullable(Of IMMsgSensitivity)

        Private subjectField As String

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property priority() As System.Nullable(Of IMMsgPriority)
            Get
                Return Me.priorityField
            End Get
            Set(ByVal value As System.Nullable(Of IMMsgPriority))
                Me.priorityField = value
            End Set
        End Property

        Public Property readReceipt() As Boolean
            Get
                Return Me.readReceiptField
            End Get
            Set(ByVal value As Boolean)
                Me.readReceiptField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property sensitivity() As System.Nullable(Of IMMsgSensitivity)
            Get
                Return Me.sensitivityField
            End Get
            Set(ByVal value As System.Nullable(Of IMMsgSensitivity))
                Me.sensitivityField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property subject() As String
            Get
                Return Me.subjectField
            End Get
            Set(ByVal value As String)
                Me.subjectField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class IMDestination

        ''' <summary>
        ''' Four address strings, each marked IsNullable. The class does not require exactly one to
        ''' be filled in, so an instance with all four Nothing, or with several set, is accepted and
        ''' serialized as is.
        ''' </summary>
        Private emailAddressField As String

        ''' <summary>
        ''' key is an opaque String here. IMSendResultItem and IMForwardNoHeaderResultItem also
        ''' carry a key, but nothing in these classes links them, so any matching between them is up
        ''' to the calling code.
        ''' </summary>
        Private keyField As String

        Private mailboxNumberField As String

        Private vpimAddressField As String

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property emailAddress() As String
            Get
                Return Me.emailAddressField
            End Get
            Set(ByVal value As String)
                Me.emailAddressField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property key() As String
            Get
                Return Me.keyField
            End Get
            Set(ByVal value As String)
                Me.keyField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property mailboxNumber() As String
            Get
                Return Me.mailboxNumberField
            End Get
            Set(ByVal value As String)
                Me.mailboxNumberField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property vpimAddress() As String
            Get
                Return Me.vpimAddressField
            End Get
            Set(ByVal value As String)
                Me.vpimAddressField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class IMCapabilities

        ''' <summary>
        ''' One flag per named capability: 27 plain Booleans that are always serialized and default
        ''' to False, followed by seven Nullable(Of Boolean) members marked IsNullable that may be
        ''' absent. A new instance therefore reports False for every plain flag until it is set.
        ''' </summary>
        Private playField As Boolean

        Private playOffsetAbsoluteField As Boolean

        Private playOffsetRelativeField As Boolean

        Private pauseField As Boolean

        Private recordField As Boolean

        Private recordInterruptibleField As Boolean

        Private hangupField As Boolean

        Private forwardField As Boolean

        Private appendField As Boolean

        Private listField As Boolean

        Private deleteField As Boolean

        Private getField As Boolean

        Private getDraftField As Boolean

        Private nonBlockingDialField As Boolean

        Private dialInterruptibleField As Boolean

        Private callBackField As Boolean

        Private nonBlockingCallBackField As Boolean

        Private callBackInterruptibleField As Boolean

        Private nomadicField As Boolean

        Private eventsField As Boolean

        Private sendByMailboxNumberField As Boolean

        Private sendByVpimAddressField As Boolean

        Private sendByEmailField As Boolean

        Private msgVoiceField As Boolean

        Private msgFaxField As Boolean

        Private msgEmailField As Boolean

        Private msgNotificationsField As Boolean

        ''' <summary>
        ''' A peer that never sets one of the seven nullable flags sends nil. A reader writing If
        ''' caps.getMailBox Then treats that the same as False, so use HasValue where "not reported"
        ''' must be told apart from "reported False".
        ''' </summary>
        Private fastforwardField As System.Nullable(Of Boolean)

        Private fastbackwardField As System.Nullable(Of Boolean)

        Private forwardNoHeaderField As System.Nullable(Of Boolean)

        Private modifyVoiceMailField As System.Nullable(Of Boolean)

        Private notifyVoiceMailField As System.Nullable(Of Boolean)

        Private getMailBoxField As System.Nullable(Of Boolean)

        Private setMailBoxField As System.Nullable(Of Boolean)

        Public Property play() As Boolean
            Get
                Return Me.playField
            End Get
            Set(ByVal value As Boolean)
                Me.playField = value
            End Set
        End Property

        Public Property playOffsetAbsolute() As Boolean
            Get
                Return Me.playOffsetAbsoluteField
            End Get
            Set(ByVal value As Boolean)
                Me.playOffsetAbsoluteField = value
            End Set
        End Property

        Public Property playOffsetRelative() As Boolean
            Get
                Return Me.playOffsetRelativeField
            End Get
            Set(ByVal value As Boolean)
                Me.playOffsetRelativeField = value
            End Set
        End Property

        Public Property pause() As Boolean
            Get
                Return Me.pauseField
            End Get
            Set(ByVal value As Boolean)
                Me.pauseField = value
            End Set
        End Property

        Public Property record() As Boolean
            Get
                Return Me.recordField
            End Get
            Set(ByVal value As Boolean)
                Me.recordField = value
            End Set
        End Property

        Public Property recordInterruptible() As Boolean
            Get
                Return Me.recordInterruptibleField
            End Get
            Set(ByVal value As Boolean)
                Me.recordInterruptibleField = value
            End Set
        End Property

        Public Property hangup() As Boolean
            Get
                Return Me.hangupField
            End Get
            Set(ByVal value As Boolean)
                Me.hangupField = value
            End Set
        End Property

        Public Property forward() As Boolean
            Get
                Return Me.forwardField
            End Get
            Set(ByVal value As Boolean)
                Me.forwardField = value
            End Set
        End Property

        Public Property append() As Boolean
            Get
                Return Me.appendField
            End Get
            Set(ByVal value As Boolean)
                Me.appendField = value
            End Set
        End Property

        Public Property list() As Boolean
            Get
                Return Me.listField
            End Get
            Set(ByVal value As Boolean)
                Me.listField = value
            End Set
        End Property

        ''' <summary>
        ''' delete needs no brackets because it is not a Visual Basic keyword, unlike get and stop.
        ''' </summary>
        Public Property delete() As Boolean
            Get
                Return Me.deleteField
            End Get
            Set(ByVal value As Boolean)
                Me.deleteField = value
            End Set
        End Property

        ''' <summary>
        ''' The brackets escape the Get keyword, so the property and its element are both named get.
        ''' </summary>
        Public Property [get]() As Boolean
            Get
                Return Me.getField
            End Get
            Set(ByVal value As Boolean)
                Me.getField = value
            End Set
        End Property

        Public Property getDraft() As Boolean
            Get
                Return Me.getDraftField
            End Get
            Set(ByVal value As Boolean)
                Me.getDraftField = value
            End Set
        End Property

        Public Property nonBlockingDial() As Boolean
            Get
                Return Me.nonBlockingDialField
            End Get
            Set(ByVal value As Boolean)
                Me.nonBlockingDialField = value
            End Set
        End Property

        Public Property dialInterruptible() As Boolean
            Get
                Return Me.dialInterruptibleField
            End Get
            Set(ByVal value As Boolean)
                Me.dialInterruptibleField = value
            End Set
        End Property

        ''' <summary>
        ''' Spelled callBack here but callback in IMCommands. The two element names differ only by
        ''' case, and XML keeps them apart.
        ''' </summary>
        Public Property callBack() As Boolean
            Get
                Return Me.callBackField
            End Get
            Set(ByVal value As Boolean)
                Me.callBackField = value
            End Set
        End Property

        Public Property nonBlockingCallBack() As Boolean
            Get
                Return Me.nonBlockingCallBackField
            End Get
            Set(ByVal value As Boolean)
                Me.nonBlockingCallBackField = value
            End Set
        End Property

        Public Property callBackInterruptible() As Boolean
            Get
                Return Me.callBackInterruptibleField
            End Get
            Set(ByVal value As Boolean)
                Me.callBackInterruptibleField = value
            End Set
        End Property

        Public Property nomadic() As Boolean
            Get
                Return Me.nomadicField
            End Get
            Set(ByVal value As Boolean)
                Me.nomadicField = value
            End Set
        End Property

        Public Property events() As Boolean
            Get
                Return Me.eventsField
            End Get
            Set(ByVal value As Boolean)
                Me.eventsField = value
            End Set
        End Property

        Public Property sendByMailboxNumber() As Boolean
            Get
                Return Me.sendByMailboxNumberField
            End Get
            Set(ByVal value As Boolean)
                Me.sendByMailboxNumberField = value
            End Set
        End Property

        Public Property sendByVpimAddress() As Boolean
            Get
                Return Me.sendByVpimAddressField
            End Get
            Set(ByVal value As Boolean)
                Me.sendByVpimAddressField = value
            End Set
        End Property

        Public Property sendByEmail() As Boolean
            Get
                Return Me.sendByEmailField
            End Get
            Set(ByVal value As Boolean)
                Me.sendByEmailField = value
            End Set
        End Property

        Public Property msgVoice() As Boolean
            Get
                Return Me.msgVoiceField
            End Get
            Set(ByVal value As Boolean)
                Me.msgVoiceField = value
            End Set
        End Property

        Public Property msgFax() As Boolean
            Get
                Return Me.msgFaxField
            End Get
            Set(ByVal value As Boolean)
                Me.msgFaxField = value
            End Set
        End Property

        Public Property msgEmail() As Boolean
            Get
                Return Me.msgEmailField
            End Get
            Set(ByVal value As Boolean)
                Me.msgEmailField = value
            End Set
        End Property

        Public Property msgNotifications() As Boolean
            Get
                Return Me.msgNotificationsField
            End Get
            Set(ByVal value As Boolean)
                Me.msgNotificationsField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property fastforward() As System.Nullable(Of Boolean)
            Get
                Return Me.fastforwardField
            End Get
            Set(ByVal value As System.Nullable(Of Boolean))
                Me.fastforwardField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property fastbackward() As System.Nullable(Of Boolean)
            Get
                Return Me.fastbackwardField
            End Get
            Set(ByVal value As System.Nullable(Of Boolean))
                Me.fastbackwardField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property forwardNoHeader() As System.Nullable(Of Boolean)
            Get
                Return Me.forwardNoHeaderField
            End Get
            Set(ByVal value As System.Nullable(Of Boolean))
                Me.forwardNoHeaderField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property modifyVoiceMail() As System.Nullable(Of Boolean)
            Get
                Return Me.modifyVoiceMailField
            End Get
            Set(ByVal value As System.Nullable(Of Boolean))
                Me.modifyVoiceMailField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property notifyVoiceMail() As System.Nullable(Of Boolean)
            Get
                Return Me.notifyVoiceMailField
            End Get
            Set(ByVal value As System.Nullable(Of Boolean))
                Me.notifyVoiceMailField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property getMailBox() As System.Nullable(Of Boolean)
            Get
                Return Me.getMailBoxField
            End Get
            Set(ByVal value As System.Nullable(Of Boolean))
                Me.getMailBoxField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property setMailBox() As System.Nullable(Of Boolean)
            Get
                Return Me.setMailBoxField
            End Get
            Set(ByVal value As System.Nullable(Of Boolean))
                Me.setMailBoxField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class SubscribeInvoke

        ''' <summary>
        ''' Pairs a session identifier with a numeric subscription identifier. The identifier is a
        ''' Long, unlike the Integer counts elsewhere in this file.
        ''' </summary>
        Private sessionIdField As String

        ''' <summary>
        ''' subscribeId is a 64-bit Long. Code built with Option Strict On must convert it
        ''' explicitly to store it in an Integer, and CInt throws an OverflowException for any value
        ''' above 2147483647, for example 3000000000.
        ''' </summary>
        Private subscribeIdField As Long

        ''' <summary>
        ''' Not marked IsNullable, unlike RallarexSessionResult.sessionId.
        ''' </summary>
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set(ByVal value As String)
                Me.sessionIdField = value
            End Set
        End Property

        Public Property subscribeId() As Long
            Get
                Return Me.subscribeIdField
            End Get
            Set(ByVal value As Long)
                Me.subscribeIdField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class IMForwardNoHeaderResultItem

        ''' <summary>
        ''' Same shape as IMSendResultItem but with its own cause enum, so the two item types cannot
        ''' be assigned to each other, and each result class accepts only its own item array. cause
        ''' is Nullable, so an item can carry a key with no cause value, sent as nil.
        ''' </summary>
        Private causeField As System.Nullable(Of IMForwardNoHeaderResultCause)

        Private keyField As String

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property cause() As System.Nullable(Of IMForwardNoHeaderResultCause)
            Get
                Return Me.causeField
            End Get
            Set(ByVal value As System.Nullable(Of IMForwardNoHeaderResultCause))
                Me.causeField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property key() As String
            Get
                Return Me.keyField
            End Get
            Set(ByVal value As String)
                Me.keyField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class IMSendResultItem

        ''' <summary>
        ''' cause is a Nullable IMSendResultCause marked IsNullable. An item read back with cause
        ''' Nothing had nil on the wire, not the enum's zero value.
        ''' </summary>
        Private causeField As System.Nullable(Of IMSendResultCause)

        Private keyField As String

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property cause() As System.Nullable(Of IMSendResultCause)
            Get
                Return Me.causeField
            End Get
            Set(ByVal value As System.Nullable(Of IMSendResultCause))
                Me.causeField = value
            End Set
        End Property

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property key() As String
            Get
                Return Me.keyField
            End Get
            Set(ByVal value As String)
                Me.keyField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class IMGetResult
        Inherits IMResult

        ''' <summary>
        ''' The getter returns the very array this result holds, and the setter keeps the caller's
        ''' array rather than a copy. Assigning to urls(0) through any reference therefore changes
        ''' this result.
        ''' </summary>
        Private urlsField() As String

        ''' <summary>
        ''' Nothing and a zero-length array differ on the wire: Nothing goes out as nil, and an
        ''' empty array as an element with no items. Check for Nothing before reading Length.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property urls() As String()
            Get
                Return Me.urlsField
            End Get
            Set(ByVal value As String())
                Me.urlsField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class IMForwardNoHeaderResult
        Inherits IMResult

        ''' <summary>
        ''' Two item arrays, destinations and embeddedDestinations. Either may be Nothing or empty
        ''' independently of the other, and no relation between their lengths is enforced.
        ''' </summary>
        Private destinationsField() As IMForwardNoHeaderResultItem

        Private embeddedDestinationsField() As IMForwardNoHeaderResultItem

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property destinations() As IMForwardNoHeaderResultItem()
            Get
                Return Me.destinationsField
            End Get
            Set(ByVal value As IMForwardNoHeaderResultItem())
                Me.destinationsField = value
            End Set
        End Property

        ''' <summary>
        ''' embeddedDestinations is handled like destinations: held by reference, sent as nil when
        ''' Nothing, and read back as Nothing rather than as an empty array.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property embeddedDestinations() As IMForwardNoHeaderResultItem()
            Get
                Return Me.embeddedDestinationsField
            End Get
            Set(ByVal value As IMForwardNoHeaderResultItem())
                Me.embeddedDestinationsField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class IMSendResult
        Inherits IMResult

        ''' <summary>
        ''' Same layout as IMForwardNoHeaderResult, but with IMSendResultItem elements. Both arrays
        ''' are held by reference and may be Nothing, empty or filled independently.
        ''' </summary>
        Private destinationsField() As IMSendResultItem

        Private embeddedDestinationsField() As IMSendResultItem

        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property destinations() As IMSendResultItem()
            Get
                Return Me.destinationsField
            End Get
            Set(ByVal value As IMSendResultItem())
                Me.destinationsField = value
            End Set
        End Property

        ''' <summary>
        ''' Readers should check embeddedDestinations for Nothing separately from destinations,
        ''' since a result can carry one array without the other.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=True)>  _
        Public Property embeddedDestinations() As IMSendResultItem()
            Get
                Return Me.embeddedDestinationsField
            End Get
            Set(ByVal value As IMSendResultItem())
                Me.embeddedDestinationsField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class IMPauseResult
        Inherits IMResult

        ''' <summary>
        ''' position is a plain Integer, so a result that never set it sends 0, and nothing here
        ''' tells that apart from a real position of 0.
        ''' </summary>
        Private positionField As Integer

        Public Property position() As Integer
            Get
                Return Me.positionField
            End Get
            Set(ByVal value As Integer)
                Me.positionField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="http://xmlapi.alcatel.com/messaging/types")>  _
    Partial Public Class IMFastBackwardResult
        Inherits IMResult

        ''' <summary>
        ''' Has the same single position member as IMPauseResult but is a separate subclass in
        ''' IMResult's SoapInclude list. The serializer writes its own type name, so a receiver can
        ''' tell the two apart with TypeOf result Is IMFastBackwardResult.
        ''' </summary>
        Private positionField As Integer

        Public Property position() As Integer
            Get
                Return Me.positionField
            End Get
            Set(ByVal value As Integer)
                Me.positionField = value
            End Set
        End Property

    End Class

End Namespace
