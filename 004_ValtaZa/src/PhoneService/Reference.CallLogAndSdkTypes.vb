' Holds the data shapes sent to and received from a SOAP phone service, plus argument types for
' three asynchronous call completions. Each data class only keeps values in private fields behind
' pass-through properties, and XmlSerializer, guided by the SoapType and SoapElement attributes,
' turns them into SOAP-encoded elements named after the properties and reads them back. The
' session id arrives in RallarexLogonResult, and calling code must copy it into each request class
' with a sessionId member, because nothing here links them. The completed-event-args classes keep
' the raw results array and rethrow a stored error or cancellation before casting its first slot.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PhoneService
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class CreateSDK
        
        ''' <summary>
        ''' Each property name here is also the element name in the SOAP message, because no
        ''' attribute renames it. Changing a name or its casing breaks the exchange with the
        ''' service. SoapType puts the type in the phone types namespace. Serializable also lets the
        ''' private fields be binary-serialized apart from SOAP. sessionId is a plain string; in
        ''' this file a session id is only returned by RallarexLogonResult.sessionId.
        ''' </summary>
        Private sessionIdField As String
        
        ''' <summary>
        ''' elt is the second part of this request. It is sent next to the session id and is stored
        ''' exactly as assigned. If it is never set, it keeps its default value and is serialized
        ''' that way.
        ''' </summary>
        Private eltField As NewKey
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                ' Like every setter in this file, this one stores value with no check. Nothing, an
                ' empty string or any other text is accepted and goes to the serializer as it
                ' stands, so any validation has to happen before assignment.
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property elt() As NewKey
            Get
                Return Me.eltField
            End Get
            Set
                Me.eltField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class RepertoryElt
        
        ''' <summary>
        ''' Groups an ItemId with three separate strings. The strings start as Nothing, so an
        ''' instance made with New and only partly filled reaches the serializer with its unset
        ''' strings still Nothing. Key embeds one of these through its repElt member. Like every
        ''' class here it is Partial, so members can be added in another file of the same namespace
        ''' without touching this one.
        ''' </summary>
        Private itemIdField As ItemId
        
        Private nameField As String
        
        ''' <summary>
        ''' firstName is kept apart from name and never combined with it in this class. Any display
        ''' form that joins them is built by the caller.
        ''' </summary>
        Private firstNameField As String
        
        ''' <summary>
        ''' The number is held as a String, so leading zeros and characters such as a plus sign
        ''' survive the round trip. Converting it to a numeric type would lose them: the text 0123
        ''' becomes the Integer 123.
        ''' </summary>
        Private numberField As String
        
        Public Property itemId() As ItemId
            Get
                Return Me.itemIdField
            End Get
            Set
                Me.itemIdField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property firstName() As String
            Get
                Return Me.firstNameField
            End Get
            Set
                Me.firstNameField = value
            End Set
        End Property
        
        Public Property number() As String
            Get
                Return Me.numberField
            End Get
            Set
                Me.numberField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class Key
        
        ''' <summary>
        ''' position is a plain Integer, so it is always written, and it reads as 0 when never set
        ''' or when the element is missing on input. A reader cannot tell a real position 0 from an
        ''' unset one.
        ''' </summary>
        Private positionField As Integer
        
        Private itemIdField As ItemId
        
        Private labelField As String
        
        ''' <summary>
        ''' repElt holds a RepertoryElt, which is a class. The setter stores the reference it
        ''' receives, so later changes to that same RepertoryElt object also show through this Key.
        ''' </summary>
        Private repEltField As RepertoryElt
        
        Public Property position() As Integer
            Get
                Return Me.positionField
            End Get
            Set
                Me.positionField = value
            End Set
        End Property
        
        Public Property itemId() As ItemId
            Get
                Return Me.itemIdField
            End Get
            Set
                Me.itemIdField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Stepping into this accessor, like every accessor here, is skipped by the debugger
        ''' because of DebuggerStepThrough on the class.
        ''' </summary>
        Public Property repElt() As RepertoryElt
            Get
                Return Me.repEltField
            End Get
            Set
                Me.repEltField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class SDKResult
        
        ''' <summary>
        ''' Pairs a RallarexStatus with a count and an array of Key. total and content are set
        ''' independently and nothing keeps total equal to content.Length. A response with total 12
        ''' may still carry five Keys, and a loop from 0 to total - 1 over content would then throw
        ''' IndexOutOfRangeException at index 5.
        ''' </summary>
        Private statusField As RallarexStatus
        
        Private totalField As Integer
        
        ''' <summary>
        ''' The array may be Nothing when no entries were received or set. A For Each over a Nothing
        ''' array throws NullReferenceException, so check it before looping.
        ''' </summary>
        Private contentField() As Key
        
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property total() As Integer
            Get
                Return Me.totalField
            End Get
            Set
                Me.totalField = value
            End Set
        End Property
        
        Public Property content() As Key()
            Get
                ' Returns the stored array itself, not a copy. Writing content(0) through this
                ' getter changes the data this object will serialize.
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class NotifyCallLogOptions
        
        ''' <summary>
        ''' Six independent Boolean flags, each False by default. Because they are plain Booleans,
        ''' every flag is always written. A fresh instance sent without changes therefore carries
        ''' six explicit false values, not an absence of options.
        ''' </summary>
        Private notifyField As Boolean
        
        Private incomingField As Boolean
        
        Private outgoingField As Boolean
        
        Private internalField As Boolean
        
        Private externalField As Boolean
        
        Private unansweredField As Boolean
        
        Public Property notify() As Boolean
            Get
                Return Me.notifyField
            End Get
            Set
                Me.notifyField = value
            End Set
        End Property
        
        Public Property incoming() As Boolean
            Get
                Return Me.incomingField
            End Get
            Set
                Me.incomingField = value
            End Set
        End Property
        
        Public Property outgoing() As Boolean
            Get
                Return Me.outgoingField
            End Get
            Set
                Me.outgoingField = value
            End Set
        End Property
        
        Public Property internal() As Boolean
            Get
                Return Me.internalField
            End Get
            Set
                Me.internalField = value
            End Set
        End Property
        
        Public Property external() As Boolean
            Get
                Return Me.externalField
            End Get
            Set
                Me.externalField = value
            End Set
        End Property
        
        Public Property unanswered() As Boolean
            Get
                Return Me.unansweredField
            End Get
            Set
                Me.unansweredField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class NotifyCallLog
        
        ''' <summary>
        ''' Combines a session id, an e-mail address and an options object. Only the session id ties
        ''' it to an earlier logon, and that link exists only through the value the caller copies
        ''' in.
        ''' </summary>
        Private sessionIdField As String
        
        ''' <summary>
        ''' The address is kept as raw text. No format check happens here, so a malformed address is
        ''' sent unchanged.
        ''' </summary>
        Private eMailAddressField As String
        
        ''' <summary>
        ''' options is a class reference. Leaving it Nothing sends no flag values at all, which
        ''' differs from assigning New NotifyCallLogOptions, which sends six false flags.
        ''' </summary>
        Private optionsField As NotifyCallLogOptions
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property eMailAddress() As String
            Get
                Return Me.eMailAddressField
            End Get
            Set
                Me.eMailAddressField = value
            End Set
        End Property
        
        Public Property options() As NotifyCallLogOptions
            Get
                Return Me.optionsField
            End Get
            Set
                Me.optionsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class DeleteCallLog
        
        ''' <summary>
        ''' Carries a session id and a list of ItemId values in one request, so several items travel
        ''' together. A zero-length array and Nothing are both possible, and the class does not turn
        ''' one into the other.
        ''' </summary>
        Private sessionIdField As String
        
        ''' <summary>
        ''' As with the other array members, the getter hands out this same array, so edits made
        ''' after assignment and before sending are what gets serialized.
        ''' </summary>
        Private contentField() As ItemId
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property content() As ItemId()
            Get
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class ItemMod
        
        ''' <summary>
        ''' Pairs an ItemId with one Boolean. This is the same shape as itemId plus acknowledged in
        ''' CallLogElt.
        ''' </summary>
        Private idField As ItemId
        
        ''' <summary>
        ''' ack defaults to False, so an ItemMod built without setting ack always carries false for
        ''' its item.
        ''' </summary>
        Private ackField As Boolean
        
        Public Property id() As ItemId
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property ack() As Boolean
            Get
                Return Me.ackField
            End Get
            Set
                Me.ackField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class ModifyCallLog
        
        ''' <summary>
        ''' Sends a session id with an array of ItemMod. Each element carries its own ack, so one
        ''' request can set different values for different items.
        ''' </summary>
        Private sessionIdField As String
        
        Private contentField() As ItemMod
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property content() As ItemMod()
            Get
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class NbUCallResult
        
        ''' <summary>
        ''' A status plus a single Integer count, with no list attached.
        ''' </summary>
        Private statusField As RallarexStatus
        
        ''' <summary>
        ''' When the count element is absent on input, the field keeps its default of 0. An empty
        ''' answer and a real count of zero therefore look the same here.
        ''' </summary>
        Private nbUCallField As Integer
        
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property nbUCall() As Integer
            Get
                Return Me.nbUCallField
            End Get
            Set
                Me.nbUCallField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class CallType
        
        ''' <summary>
        ''' Four independent Booleans with no rule tying them together. All 16 combinations (2 to
        ''' the power of 4) can be stored and sent, and the class never rejects one.
        ''' </summary>
        Private incomingField As Boolean
        
        Private externalField As Boolean
        
        Private redirectedField As Boolean
        
        Private answeredField As Boolean
        
        Public Property incoming() As Boolean
            Get
                Return Me.incomingField
            End Get
            Set
                Me.incomingField = value
            End Set
        End Property
        
        Public Property external() As Boolean
            Get
                Return Me.externalField
            End Get
            Set
                Me.externalField = value
            End Set
        End Property
        
        Public Property redirected() As Boolean
            Get
                Return Me.redirectedField
            End Get
            Set
                Me.redirectedField = value
            End Set
        End Property
        
        Public Property answered() As Boolean
            Get
                Return Me.answeredField
            End Get
            Set
                Me.answeredField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class TypedNumber
        
        ''' <summary>
        ''' Pairs a number string with a NumberType. CallLogElt uses it twice, for corrNumber and
        ''' initialNumber, so both of those carry a type while its other number fields do not.
        ''' </summary>
        Private numberField As String
        
        Private typeField As NumberType
        
        Public Property number() As String
            Get
                Return Me.numberField
            End Get
            Set
                Me.numberField = value
            End Set
        End Property
        
        Public Property type() As NumberType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class CallLogElt
        
        ''' <summary>
        ''' One record of 13 members: an ItemId, several strings, two TypedNumber objects, a
        ''' CallType, three date strings, a CallCause and a Boolean. Nothing here checks that the
        ''' members agree with each other, for example that the begin date precedes the end date.
        ''' </summary>
        Private itemIdField As ItemId
        
        Private dirNumberField As String
        
        ''' <summary>
        ''' corrNumber is a TypedNumber object, not text. Reading corrNumber.number when corrNumber
        ''' is Nothing throws NullReferenceException, unlike the plain string members next to it.
        ''' </summary>
        Private corrNumberField As TypedNumber
        
        Private corrNameField As String
        
        Private corrFirstNameField As String
        
        Private initialNumberField As TypedNumber
        
        ''' <summary>
        ''' newDestNumber is a plain String with no NumberType beside it. Only corrNumber and
        ''' initialNumber carry a type in this record.
        ''' </summary>
        Private newDestNumberField As String
        
        ''' <summary>
        ''' The property is spelled calltype with a lower-case t, while its class is CallType. XML
        ''' element names are case-sensitive and come from the property name here, so changing the
        ''' property's casing would change the element name on the wire.
        ''' </summary>
        Private calltypeField As CallType
        
        ''' <summary>
        ''' All three dates are kept as strings and never parsed in this file. Any text received is
        ''' stored unchanged, and a format mismatch only shows up when calling code parses it, for
        ''' example as a FormatException from DateTime.Parse.
        ''' </summary>
        Private dateOfBeginField As String
        
        Private dateOfConversField As String
        
        Private dateOfEndField As String
        
        Private causeField As CallCause
        
        ''' <summary>
        ''' A plain Boolean that reads False both when the element says false and when it is
        ''' missing.
        ''' </summary>
        Private acknowledgedField As Boolean
        
        Public Property itemId() As ItemId
            Get
                Return Me.itemIdField
            End Get
            Set
                Me.itemIdField = value
            End Set
        End Property
        
        Public Property dirNumber() As String
            Get
                Return Me.dirNumberField
            End Get
            Set
                Me.dirNumberField = value
            End Set
        End Property
        
        Public Property corrNumber() As TypedNumber
            Get
                Return Me.corrNumberField
            End Get
            Set
                Me.corrNumberField = value
            End Set
        End Property
        
        Public Property corrName() As String
            Get
                Return Me.corrNameField
            End Get
            Set
                Me.corrNameField = value
            End Set
        End Property
        
        Public Property corrFirstName() As String
            Get
                Return Me.corrFirstNameField
            End Get
            Set
                Me.corrFirstNameField = value
            End Set
        End Property
        
        Public Property initialNumber() As TypedNumber
            Get
                Return Me.initialNumberField
            End Get
            Set
                Me.initialNumberField = value
            End Set
        End Property
        
        Public Property newDestNumber() As String
            Get
                Return Me.newDestNumberField
            End Get
            Set
                Me.newDestNumberField = value
            End Set
        End Property
        
        Public Property calltype() As CallType
            Get
                Return Me.calltypeField
            End Get
            Set
                Me.calltypeField = value
            End Set
        End Property
        
        Public Property dateOfBegin() As String
            Get
                Return Me.dateOfBeginField
            End Get
            Set
                Me.dateOfBeginField = value
            End Set
        End Property
        
        Public Property dateOfConvers() As String
            Get
                Return Me.dateOfConversField
            End Get
            Set
                Me.dateOfConversField = value
            End Set
        End Property
        
        Public Property dateOfEnd() As String
            Get
                Return Me.dateOfEndField
            End Get
            Set
                Me.dateOfEndField = value
            End Set
        End Property
        
        Public Property cause() As CallCause
            Get
                Return Me.causeField
            End Get
            Set
                Me.causeField = value
            End Set
        End Property
        
        Public Property acknowledged() As Boolean
            Get
                Return Me.acknowledgedField
            End Get
            Set
                Me.acknowledgedField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class CallLogResult
        
        ''' <summary>
        ''' Same status, total and content shape as SDKResult, but holding CallLogElt entries. Here
        ''' too, total is not tied to content.Length.
        ''' </summary>
        Private statusField As RallarexStatus
        
        Private totalField As Integer
        
        ''' <summary>
        ''' May be Nothing, and the getter returns the stored array by reference, with no copy made.
        ''' </summary>
        Private contentField() As CallLogElt
        
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property total() As Integer
            Get
                Return Me.totalField
            End Get
            Set
                Me.totalField = value
            End Set
        End Property
        
        Public Property content() As CallLogElt()
            Get
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class CallLogSelector
        
        ''' <summary>
        ''' Three Integers sent exactly as set, with no range checks. A negative index or an nbItems
        ''' of 0 passes through unchanged. Setting index 40 and nbItems 20 simply sends those two
        ''' numbers, and which entries come back is decided by the service, not here.
        ''' </summary>
        Private indexField As Integer
        
        Private nbItemsField As Integer
        
        ''' <summary>
        ''' filterActivated is an Integer rather than a Boolean. Values other than 0 and 1 can be
        ''' stored and are sent unchanged.
        ''' </summary>
        Private filterActivatedField As Integer
        
        Public Property index() As Integer
            Get
                Return Me.indexField
            End Get
            Set
                Me.indexField = value
            End Set
        End Property
        
        Public Property nbItems() As Integer
            Get
                Return Me.nbItemsField
            End Get
            Set
                Me.nbItemsField = value
            End Set
        End Property
        
        Public Property filterActivated() As Integer
            Get
                Return Me.filterActivatedField
            End Get
            Set
                Me.filterActivatedField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class GetCallLogInvoke
        
        ''' <summary>
        ''' Combines a session id with a CallLogSelector. Any paging or filtering this request
        ''' carries comes entirely from that selector.
        ''' </summary>
        Private sessionIdField As String
        
        ''' <summary>
        ''' A Nothing selector sends no paging values at all. A fresh New CallLogSelector instead
        ''' sends three zeros, so these two cases are not the same request.
        ''' </summary>
        Private selectorField As CallLogSelector
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property selector() As CallLogSelector
            Get
                Return Me.selectorField
            End Get
            Set
                Me.selectorField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class NomadLogin
        
        ''' <summary>
        ''' Holds a session id, a NomadMode value and a home number string. The mode is stored as
        ''' given, with no check against the home number.
        ''' </summary>
        Private sessionIdField As String
        
        Private modeField As NomadMode
        
        ''' <summary>
        ''' Kept as text like the other numbers in this file, so leading zeros are preserved.
        ''' </summary>
        Private homeNumberField As String
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property mode() As NomadMode
            Get
                Return Me.modeField
            End Get
            Set
                Me.modeField = value
            End Set
        End Property
        
        Public Property homeNumber() As String
            Get
                Return Me.homeNumberField
            End Get
            Set
                Me.homeNumberField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class ChangePassword
        
        ''' <summary>
        ''' Holds a session id and two password strings. Both are written exactly as set by
        ''' whichever serializer handles the object, SOAP or binary through Serializable. Nothing
        ''' compares them, so equal or empty values are accepted here.
        ''' </summary>
        Private sessionIdField As String
        
        Private oldPasswordField As String
        
        Private newPasswordField As String
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property oldPassword() As String
            Get
                Return Me.oldPasswordField
            End Get
            Set
                Me.oldPasswordField = value
            End Set
        End Property
        
        Public Property newPassword() As String
            Get
                Return Me.newPasswordField
            End Get
            Set
                Me.newPasswordField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class RallarexTelephonyCapabilities
        
        ''' <summary>
        ''' Has two kinds of members. The status and 18 plain Booleans are always written and read
        ''' as False when absent. The 11 Nullable(Of Boolean) members are each paired with a
        ''' Specified flag, so those 11 can also express that no value was given.
        ''' </summary>
        Private statusField As RallarexStatus
        
        Private makeCallField As Boolean
        
        Private makePrivateCallField As Boolean
        
        Private makeBusinessCallField As Boolean
        
        Private makecorrelatorCallField As Boolean
        
        Private sendAssociateDataField As Boolean
        
        Private takeCallField As Boolean
        
        Private takeCurrentCallField As Boolean
        
        Private holdCallField As Boolean
        
        Private holdCurrentCallField As Boolean
        
        Private clearCallField As Boolean
        
        Private clearCurrentCallField As Boolean
        
        Private conferenceCallField As Boolean
        
        Private conferenceCurrentCallField As Boolean
        
        Private transferCallField As Boolean
        
        Private transfertCurrentCallField As Boolean
        
        Private sendDTMFField As Boolean
        
        Private getCurrentCallInfoField As Boolean
        
        Private getCallStateField As Boolean
        
        ''' <summary>
        ''' Nullable(Of Boolean) has three states: Nothing, True and False. Code that tests it with
        ''' If must handle Nothing, since reading .Value on Nothing throws
        ''' InvalidOperationException.
        ''' </summary>
        Private reconnectCallField As System.Nullable(Of Boolean)
        
        ''' <summary>
        ''' This flag controls, through XmlSerializer's Specified naming convention, whether
        ''' reconnectCall is written at all. When a message is read, the flag is set once the
        ''' element is present.
        ''' </summary>
        Private reconnectCallFieldSpecified As Boolean
        
        Private invokeCallBackDuringCallField As System.Nullable(Of Boolean)
        
        Private invokeCallBackDuringCallFieldSpecified As Boolean
        
        Private blindTransferCurrentCallField As System.Nullable(Of Boolean)
        
        Private blindTransferCurrentCallFieldSpecified As Boolean
        
        Private invokeIntrudeDuringCallField As System.Nullable(Of Boolean)
        
        Private invokeIntrudeDuringCallFieldSpecified As Boolean
        
        Private deflectCallField As System.Nullable(Of Boolean)
        
        Private deflectCallFieldSpecified As Boolean
        
        Private pickupCallField As System.Nullable(Of Boolean)
        
        Private pickupCallFieldSpecified As Boolean
        
        Private groupPickupField As System.Nullable(Of Boolean)
        
        Private groupPickupFieldSpecified As Boolean
        
        Private getCallInfoField As System.Nullable(Of Boolean)
        
        Private getCallInfoFieldSpecified As Boolean
        
        Private getCurrentCallCapabilitiesField As System.Nullable(Of Boolean)
        
        Private getCurrentCallCapabilitiesFieldSpecified As Boolean
        
        Private getCallCapabilitiesField As System.Nullable(Of Boolean)
        
        Private getCallCapabilitiesFieldSpecified As Boolean
        
        Private getDeviceStatusField As System.Nullable(Of Boolean)
        
        Private getDeviceStatusFieldSpecified As Boolean
        
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property makeCall() As Boolean
            Get
                Return Me.makeCallField
            End Get
            Set
                Me.makeCallField = value
            End Set
        End Property
        
        Public Property makePrivateCall() As Boolean
            Get
                Return Me.makePrivateCallField
            End Get
            Set
                Me.makePrivateCallField = value
            End Set
        End Property
        
        Public Property makeBusinessCall() As Boolean
            Get
                Return Me.makeBusinessCallField
            End Get
            Set
                Me.makeBusinessCallField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element name is taken from this property name exactly, including the lower-case c in
        ''' correlator. Renaming it changes what the serializer reads and writes.
        ''' </summary>
        Public Property makecorrelatorCall() As Boolean
            Get
                Return Me.makecorrelatorCallField
            End Get
            Set
                Me.makecorrelatorCallField = value
            End Set
        End Property
        
        Public Property sendAssociateData() As Boolean
            Get
                Return Me.sendAssociateDataField
            End Get
            Set
                Me.sendAssociateDataField = value
            End Set
        End Property
        
        Public Property takeCall() As Boolean
            Get
                Return Me.takeCallField
            End Get
            Set
                Me.takeCallField = value
            End Set
        End Property
        
        Public Property takeCurrentCall() As Boolean
            Get
                Return Me.takeCurrentCallField
            End Get
            Set
                Me.takeCurrentCallField = value
            End Set
        End Property
        
        Public Property holdCall() As Boolean
            Get
                Return Me.holdCallField
            End Get
            Set
                Me.holdCallField = value
            End Set
        End Property
        
        Public Property holdCurrentCall() As Boolean
            Get
                Return Me.holdCurrentCallField
            End Get
            Set
                Me.holdCurrentCallField = value
            End Set
        End Property
        
        Public Property clearCall() As Boolean
            Get
                Return Me.clearCallField
            End Get
            Set
                Me.clearCallField = value
            End Set
        End Property
        
        Public Property clearCurrentCall() As Boolean
            Get
                Return Me.clearCurrentCallField
            End Get
            Set
                Me.clearCurrentCallField = value
            End Set
        End Property
        
        Public Property conferenceCall() As Boolean
            Get
                Return Me.conferenceCallField
            End Get
            Set
                Me.conferenceCallField = value
            End Set
        End Property
        
        Public Property conferenceCurrentCall() As Boolean
            Get
                Return Me.conferenceCurrentCallField
            End Get
            Set
                Me.conferenceCurrentCallField = value
            End Set
        End Property
        
        Public Property transferCall() As Boolean
            Get
                Return Me.transferCallField
            End Get
            Set
                Me.transferCallField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same rule: the element name is the property name letter for letter, so this spelling is
        ''' what goes on the wire and what is matched on input.
        ''' </summary>
        Public Property transfertCurrentCall() As Boolean
            Get
                Return Me.transfertCurrentCallField
            End Get
            Set
                Me.transfertCurrentCallField = value
            End Set
        End Property
        
        Public Property sendDTMF() As Boolean
            Get
                Return Me.sendDTMFField
            End Get
            Set
                Me.sendDTMFField = value
            End Set
        End Property
        
        Public Property getCurrentCallInfo() As Boolean
            Get
                Return Me.getCurrentCallInfoField
            End Get
            Set
                Me.getCurrentCallInfoField = value
            End Set
        End Property
        
        Public Property getCallState() As Boolean
            Get
                Return Me.getCallStateField
            End Get
            Set
                Me.getCallStateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsNullable lets a Nothing value be represented as a nil element instead of a missing
        ''' one, when the Specified partner allows the member to be written.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property reconnectCall() As System.Nullable(Of Boolean)
            Get
                Return Me.reconnectCallField
            End Get
            Set
                Me.reconnectCallField = value
            End Set
        End Property
        
        ''' <summary>
        ''' SoapIgnore keeps the flag itself out of the message while the serializer still consults
        ''' it by name. The name must be exactly the data property name plus Specified. For example,
        ''' setting reconnectCall to True but leaving reconnectCallSpecified False means no
        ''' reconnectCall element is written.
        ''' </summary>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property reconnectCallSpecified() As Boolean
            Get
                Return Me.reconnectCallFieldSpecified
            End Get
            Set
                Me.reconnectCallFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property invokeCallBackDuringCall() As System.Nullable(Of Boolean)
            Get
                Return Me.invokeCallBackDuringCallField
            End Get
            Set
                Me.invokeCallBackDuringCallField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Follows the same pairing as reconnectCall: assign the value and set this flag to True,
        ''' or the value is not sent.
        ''' </summary>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property invokeCallBackDuringCallSpecified() As Boolean
            Get
                Return Me.invokeCallBackDuringCallFieldSpecified
            End Get
            Set
                Me.invokeCallBackDuringCallFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property blindTransferCurrentCall() As System.Nullable(Of Boolean)
            Get
                Return Me.blindTransferCurrentCallField
            End Get
            Set
                Me.blindTransferCurrentCallField = value
            End Set
        End Property
        
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property blindTransferCurrentCallSpecified() As Boolean
            Get
                Return Me.blindTransferCurrentCallFieldSpecified
            End Get
            Set
                Me.blindTransferCurrentCallFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property invokeIntrudeDuringCall() As System.Nullable(Of Boolean)
            Get
                Return Me.invokeIntrudeDuringCallField
            End Get
            Set
                Me.invokeIntrudeDuringCallField = value
            End Set
        End Property
        
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property invokeIntrudeDuringCallSpecified() As Boolean
            Get
                Return Me.invokeIntrudeDuringCallFieldSpecified
            End Get
            Set
                Me.invokeIntrudeDuringCallFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property deflectCall() As System.Nullable(Of Boolean)
            Get
                Return Me.deflectCallField
            End Get
            Set
                Me.deflectCallField = value
            End Set
        End Property
        
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property deflectCallSpecified() As Boolean
            Get
                Return Me.deflectCallFieldSpecified
            End Get
            Set
                Me.deflectCallFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property pickupCall() As System.Nullable(Of Boolean)
            Get
                Return Me.pickupCallField
            End Get
            Set
                Me.pickupCallField = value
            End Set
        End Property
        
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property pickupCallSpecified() As Boolean
            Get
                Return Me.pickupCallFieldSpecified
            End Get
            Set
                Me.pickupCallFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property groupPickup() As System.Nullable(Of Boolean)
            Get
                Return Me.groupPickupField
            End Get
            Set
                Me.groupPickupField = value
            End Set
        End Property
        
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property groupPickupSpecified() As Boolean
            Get
                Return Me.groupPickupFieldSpecified
            End Get
            Set
                Me.groupPickupFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property getCallInfo() As System.Nullable(Of Boolean)
            Get
                Return Me.getCallInfoField
            End Get
            Set
                Me.getCallInfoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property getCallInfoSpecified() As Boolean
            Get
                Return Me.getCallInfoFieldSpecified
            End Get
            Set
                Me.getCallInfoFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property getCurrentCallCapabilities() As System.Nullable(Of Boolean)
            Get
                Return Me.getCurrentCallCapabilitiesField
            End Get
            Set
                Me.getCurrentCallCapabilitiesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property getCurrentCallCapabilitiesSpecified() As Boolean
            Get
                Return Me.getCurrentCallCapabilitiesFieldSpecified
            End Get
            Set
                Me.getCurrentCallCapabilitiesFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property getCallCapabilities() As System.Nullable(Of Boolean)
            Get
                Return Me.getCallCapabilitiesField
            End Get
            Set
                Me.getCallCapabilitiesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property getCallCapabilitiesSpecified() As Boolean
            Get
                Return Me.getCallCapabilitiesFieldSpecified
            End Get
            Set
                Me.getCallCapabilitiesFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' getDeviceStatus is the last of the 11 optional pairs. Adding another optional capability
        ''' needs both a Nullable property and a SoapIgnore Specified partner with the matching
        ''' name.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property getDeviceStatus() As System.Nullable(Of Boolean)
            Get
                Return Me.getDeviceStatusField
            End Get
            Set
                Me.getDeviceStatusField = value
            End Set
        End Property
        
        ''' <summary>
        ''' As with the other Specified flags, it defaults to False. A newly built instance
        ''' therefore sends none of the 11 optional members until each flag is set.
        ''' </summary>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property getDeviceStatusSpecified() As Boolean
            Get
                Return Me.getDeviceStatusFieldSpecified
            End Get
            Set
                Me.getDeviceStatusFieldSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class RallarexPhoneCapabilities
        
        ''' <summary>
        ''' A status plus six plain Booleans. All six are always written, and each reads False when
        ''' missing on input, so a missing capability and a reported false look the same.
        ''' </summary>
        Private statusField As RallarexStatus
        
        Private eventsField As Boolean
        
        Private nomadicField As Boolean
        
        Private telephonyField As Boolean
        
        Private callRecordField As Boolean
        
        Private callLogField As Boolean
        
        Private repertoryField As Boolean
        
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property events() As Boolean
            Get
                Return Me.eventsField
            End Get
            Set
                Me.eventsField = value
            End Set
        End Property
        
        Public Property nomadic() As Boolean
            Get
                Return Me.nomadicField
            End Get
            Set
                Me.nomadicField = value
            End Set
        End Property
        
        Public Property telephony() As Boolean
            Get
                Return Me.telephonyField
            End Get
            Set
                Me.telephonyField = value
            End Set
        End Property
        
        Public Property callRecord() As Boolean
            Get
                Return Me.callRecordField
            End Get
            Set
                Me.callRecordField = value
            End Set
        End Property
        
        Public Property callLog() As Boolean
            Get
                Return Me.callLogField
            End Get
            Set
                Me.callLogField = value
            End Set
        End Property
        
        Public Property repertory() As Boolean
            Get
                Return Me.repertoryField
            End Get
            Set
                Me.repertoryField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class SubscribeInvoke
        
        ''' <summary>
        ''' Sends a session id together with a 64-bit subscribeId.
        ''' </summary>
        Private sessionIdField As String
        
        ''' <summary>
        ''' A Long that defaults to 0. When it is not set, 0 is what gets sent, and the class cannot
        ''' tell a deliberate 0 from a forgotten assignment.
        ''' </summary>
        Private subscribeIdField As Long
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property subscribeId() As Long
            Get
                Return Me.subscribeIdField
            End Get
            Set
                Me.subscribeIdField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class RallarexLogonResult
        
        ''' <summary>
        ''' Returns the status together with identity and line fields in one object. No other type
        ''' in this file supplies a sessionId value, so the sessionId of every request class has to
        ''' be copied from here by the caller.
        ''' </summary>
        Private statusField As RallarexStatus
        
        Private sessionIdField As String
        
        Private userNameField As String
        
        Private nameField As String
        
        Private firstNameField As String
        
        Private lineNumberField As String
        
        ''' <summary>
        ''' newAddress and newPort arrive together. They are stored as received and are never
        ''' checked against each other.
        ''' </summary>
        Private newAddressField As String
        
        ''' <summary>
        ''' newPort is a Long, so values beyond the Integer range can be stored. Converting it with
        ''' CInt for an API that takes an Integer throws OverflowException at 2147483648 and above.
        ''' Under Option Strict Off, a plain assignment to an Integer compiles and fails the same
        ''' way at run time.
        ''' </summary>
        Private newPortField As Long
        
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property userName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property firstName() As String
            Get
                Return Me.firstNameField
            End Get
            Set
                Me.firstNameField = value
            End Set
        End Property
        
        Public Property lineNumber() As String
            Get
                Return Me.lineNumberField
            End Get
            Set
                Me.lineNumberField = value
            End Set
        End Property
        
        Public Property newAddress() As String
            Get
                Return Me.newAddressField
            End Get
            Set
                Me.newAddressField = value
            End Set
        End Property
        
        Public Property newPort() As Long
            Get
                Return Me.newPortField
            End Get
            Set
                Me.newPortField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class loginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw return values of the call as Object, stored as received. Unlike the data
        ''' classes above, this class has no Serializable attribute.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend limits construction to this assembly. MyBase.New stores exception, cancelled and
        ''' userState, which back the inherited Error, Cancelled and UserState properties.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexLogonResult
            Get
                ' RaiseExceptionIfNecessary throws InvalidOperationException when Cancelled is
                ' True. When Error is set, it throws TargetInvocationException with Error as its
                ' inner exception. Checking e.Error and e.Cancelled before reading Result avoids
                ' these throws.
                Me.RaiseExceptionIfNecessary
                ' The call's single return value sits at index 0 of results. The cast assumes that
                ' slot holds an RallarexLogonResult. Any other type there fails here with an
                ' InvalidCastException.
                Return CType(Me.results(0),RallarexLogonResult)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class logoutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same layout as the login args: an Object array whose first slot is the only value read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Runs before results is touched, so a failed or cancelled logout throws here even
                ' if results is Nothing.
                Me.RaiseExceptionIfNecessary
                ' As with login, index 0 holds the only return value, cast to RallarexStatus.
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class subscribeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The subscribe args keep their results array the same way. Only slot 0 is ever read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' A stored error or cancellation is rethrown here before the cast, just as for
                ' login and logout.
                Me.RaiseExceptionIfNecessary
                ' A zero-length results array would throw IndexOutOfRangeException at this index,
                ' and a Nothing array would throw NullReferenceException. The result of a
                ' successful call is whatever object sits in that first slot.
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
End Namespace
