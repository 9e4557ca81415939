' Declares the data shapes sent to and received from a SOAP phone service. Request classes carry a
' sessionId plus call references, numbers or settings, and result classes pair a RallarexStatus
' with the returned data. Each class is a plain holder: every public property reads or writes one
' private backing field with no checks or logic, so whatever a caller or the XmlSerializer assigns
' is exactly what gets sent or read. The SoapType attributes place each class in the same XML
' namespace, so the serializer writes it in SOAP-encoded form. Some classes nest others:
' SetForwardInvoke holds a Forward, GetPhoneBookInvoke a Selector, DeleteSDK an OldKey and SetSDK
' a ModifiedKey, and OldKey, ModifiedKey and NewKey refer to ItemId values.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PhoneService
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class RallarexPhoneSetProgrammingCapabilities
        
        ''' <summary>
        ''' Each flag in this class is a plain Boolean that starts False on a new instance. A flag
        ''' whose element is missing from a message keeps that default, so a False value looks the
        ''' same as a flag the message never carried.
        ''' </summary>
        Private associateModificationField As Boolean
        
        Private camponField As Boolean
        
        Private cancelForwardField As Boolean
        
        Private cancelOverflowField As Boolean
        
        Private clickAndDialField As Boolean
        
        Private doNotDisturbField As Boolean
        
        Private forwardOnBusyField As Boolean
        
        ''' <summary>
        ''' The three forward flags (busy, no answer, busy or no answer) are separate fields with no
        ''' link between them, so any combination of values can be held at once.
        ''' </summary>
        Private forwardOnBusyOrNoAnswerField As Boolean
        
        Private forwardOnNoAnswerField As Boolean
        
        Private immediateForwardField As Boolean
        
        Private lockField As Boolean
        
        ''' <summary>
        ''' The overflow flags follow the same pattern as the forward flags above; none of the
        ''' setters compares one flag against another.
        ''' </summary>
        Private overflowOnBusyField As Boolean
        
        Private overflowOnBusyOrNoAnswerField As Boolean
        
        Private overflowOnNoAnswerField As Boolean
        
        ''' <summary>
        ''' sdk and upk are used as they stand; the serializer matches each public property to an
        ''' element with exactly that lowercase name, so renaming a property changes the XML it
        ''' reads and writes.
        ''' </summary>
        Private sdkField As Boolean
        
        Private secretCodeModificationField As Boolean
        
        ''' <summary>
        ''' SerializableAttribute makes binary serialization record these private field names as
        ''' well, so renaming a backing field changes that format even though the XML output is
        ''' unchanged.
        ''' </summary>
        Private upkField As Boolean
        
        Public Property associateModification() As Boolean
            Get
                ' The serializer calls getters like this one when it writes a message, so the
                ' value returned here is what is sent.
                Return Me.associateModificationField
            End Get
            Set
                ' The serializer calls setters while it reads a message. Because of that they must
                ' stay public, and they accept any value without validation.
                Me.associateModificationField = value
            End Set
        End Property
        
        Public Property campon() As Boolean
            Get
                Return Me.camponField
            End Get
            Set
                Me.camponField = value
            End Set
        End Property
        
        Public Property cancelForward() As Boolean
            Get
                Return Me.cancelForwardField
            End Get
            Set
                Me.cancelForwardField = value
            End Set
        End Property
        
        Public Property cancelOverflow() As Boolean
            Get
                Return Me.cancelOverflowField
            End Get
            Set
                Me.cancelOverflowField = value
            End Set
        End Property
        
        Public Property clickAndDial() As Boolean
            Get
                Return Me.clickAndDialField
            End Get
            Set
                Me.clickAndDialField = value
            End Set
        End Property
        
        Public Property doNotDisturb() As Boolean
            Get
                Return Me.doNotDisturbField
            End Get
            Set
                Me.doNotDisturbField = value
            End Set
        End Property
        
        Public Property forwardOnBusy() As Boolean
            Get
                Return Me.forwardOnBusyField
            End Get
            Set
                Me.forwardOnBusyField = value
            End Set
        End Property
        
        Public Property forwardOnBusyOrNoAnswer() As Boolean
            Get
                Return Me.forwardOnBusyOrNoAnswerField
            End Get
            Set
                Me.forwardOnBusyOrNoAnswerField = value
            End Set
        End Property
        
        Public Property forwardOnNoAnswer() As Boolean
            Get
                Return Me.forwardOnNoAnswerField
            End Get
            Set
                Me.forwardOnNoAnswerField = value
            End Set
        End Property
        
        Public Property immediateForward() As Boolean
            Get
                Return Me.immediateForwardField
            End Get
            Set
                Me.immediateForwardField = value
            End Set
        End Property
        
        Public Property lock() As Boolean
            Get
                Return Me.lockField
            End Get
            Set
                Me.lockField = value
            End Set
        End Property
        
        Public Property overflowOnBusy() As Boolean
            Get
                Return Me.overflowOnBusyField
            End Get
            Set
                Me.overflowOnBusyField = value
            End Set
        End Property
        
        Public Property overflowOnBusyOrNoAnswer() As Boolean
            Get
                Return Me.overflowOnBusyOrNoAnswerField
            End Get
            Set
                Me.overflowOnBusyOrNoAnswerField = value
            End Set
        End Property
        
        Public Property overflowOnNoAnswer() As Boolean
            Get
                Return Me.overflowOnNoAnswerField
            End Get
            Set
                Me.overflowOnNoAnswerField = value
            End Set
        End Property
        
        Public Property sdk() As Boolean
            Get
                Return Me.sdkField
            End Get
            Set
                Me.sdkField = value
            End Set
        End Property
        
        Public Property secretCodeModification() As Boolean
            Get
                Return Me.secretCodeModificationField
            End Get
            Set
                Me.secretCodeModificationField = value
            End Set
        End Property
        
        Public Property upk() As Boolean
            Get
                Return Me.upkField
            End Get
            Set
                Me.upkField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class DeviceStatusResult
        
        ''' <summary>
        ''' Each result class starts with a RallarexStatus next to its data. The class does not tie
        ''' the two together, so a caller reads status and the data fields separately.
        ''' </summary>
        Private statusField As RallarexStatus
        
        ''' <summary>
        ''' deviceState is kept as a raw Integer with no mapping in this class; it reads 0 if the
        ''' message does not set it.
        ''' </summary>
        Private deviceStateField As Integer
        
        ''' <summary>
        ''' Long is 64 bits wide. A value such as 4294967296, which is 2^32, fits here but would
        ''' overflow an Integer.
        ''' </summary>
        Private deviceCapabilitiesField As Long
        
        ''' <summary>
        ''' DebuggerStepThroughAttribute on the class makes the debugger step over accessors like
        ''' this one instead of stopping inside them.
        ''' </summary>
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property deviceState() As Integer
            Get
                Return Me.deviceStateField
            End Get
            Set
                Me.deviceStateField = value
            End Set
        End Property
        
        Public Property deviceCapabilities() As Long
            Get
                Return Me.deviceCapabilitiesField
            End Get
            Set
                Me.deviceCapabilitiesField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class RallarexCallState
        
        Private statusField As RallarexStatus
        
        ''' <summary>
        ''' total is stored separately from calls. Nothing here keeps it equal to calls.Length, so
        ''' total 3 together with a two-entry calls array is accepted as it stands.
        ''' </summary>
        Private totalField As Integer
        
        ''' <summary>
        ''' Nullable(Of Long) can hold no value at all, which keeps "no current call reference"
        ''' apart from a real reference of 0.
        ''' </summary>
        Private currentCallRefField As System.Nullable(Of Long)
        
        ''' <summary>
        ''' Backing field for the serializer's "Specified" convention. It is a separate field that
        ''' the currentCallRef setter does not change.
        ''' </summary>
        Private currentCallRefFieldSpecified As Boolean
        
        ''' <summary>
        ''' The brackets in [Call] escape the Visual Basic keyword Call so that it can be used as a
        ''' type name.
        ''' </summary>
        Private callsField() As [Call]
        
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
        
        ''' <summary>
        ''' With IsNullable set to true, a currentCallRef holding no value is written as an element
        ''' marked nil instead of being dropped from the message.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property currentCallRef() As System.Nullable(Of Long)
            Get
                ' Returns the Nullable wrapper itself. Reading .Value while it is empty throws
                ' InvalidOperationException, so check HasValue first.
                Return Me.currentCallRefField
            End Get
            Set
                ' Assigning a value here leaves currentCallRefSpecified as it was. A caller
                ' building this object has to set that flag too.
                Me.currentCallRefField = value
            End Set
        End Property
        
        ''' <summary>
        ''' SoapIgnore keeps this flag out of the XML. The XmlSerializer pairs a member named
        ''' fooSpecified with foo: when the flag is False, foo is not written, and on reading the
        ''' flag becomes True when the element is present.
        ''' </summary>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property currentCallRefSpecified() As Boolean
            Get
                Return Me.currentCallRefFieldSpecified
            End Get
            Set
                Me.currentCallRefFieldSpecified = value
            End Set
        End Property
        
        Public Property calls() As [Call]()
            Get
                ' Returns the stored array reference. If the calls element is absent the field
                ' stays Nothing, so check it before reading Length or looping over it.
                Return Me.callsField
            End Get
            Set
                ' Stores the caller's array reference without copying it, so later changes to that
                ' array show up through this property.
                Me.callsField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class CurrentCallCapabilitiesResult
        
        ''' <summary>
        ''' The status and capabilities fields are filled independently, like those of the other
        ''' result classes in this file.
        ''' </summary>
        Private statusField As RallarexStatus
        
        ''' <summary>
        ''' One capabilities value here, in contrast with CallCapabilitiesResult, which returns a
        ''' separate value for each call in CallInfo entries.
        ''' </summary>
        Private capabilitiesField As Long
        
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property capabilities() As Long
            Get
                Return Me.capabilitiesField
            End Get
            Set
                Me.capabilitiesField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class CallInfo
        
        ''' <summary>
        ''' CallInfo pairs a call reference with that call's capabilities. It is the element type of
        ''' CallCapabilitiesResult.content.
        ''' </summary>
        Private callRefField As Long
        
        ''' <summary>
        ''' capabilities is a raw Long with no conversion here. A missing element leaves it at 0.
        ''' </summary>
        Private capabilitiesField As Long
        
        Public Property callRef() As Long
            Get
                Return Me.callRefField
            End Get
            Set
                Me.callRefField = value
            End Set
        End Property
        
        Public Property capabilities() As Long
            Get
                Return Me.capabilitiesField
            End Get
            Set
                Me.capabilitiesField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class CallCapabilitiesResult
        
        Private statusField As RallarexStatus
        
        ''' <summary>
        ''' As in RallarexCallState, total and content are separate values, and no code here checks
        ''' them against each other.
        ''' </summary>
        Private totalField As Integer
        
        ''' <summary>
        ''' content stays Nothing when the message has no content element, so an empty result may
        ''' come back as Nothing rather than as a zero-length array.
        ''' </summary>
        Private contentField() As CallInfo
        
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
        
        Public Property content() As CallInfo()
            Get
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class CallInfoResult
        
        ''' <summary>
        ''' CallInfoResult collects the details of one call in a flat structure. The String members
        ''' stay Nothing and the Boolean members stay False when their elements are missing.
        ''' </summary>
        Private statusField As RallarexStatus
        
        Private nameField As String
        
        ''' <summary>
        ''' callIsRedirect and isCurrentCall are plain Booleans with no Specified partner, so "not
        ''' sent" cannot be told apart from False.
        ''' </summary>
        Private callIsRedirectField As Boolean
        
        Private stateField As CallState
        
        Private causeField As CallCause
        
        Private numberField As String
        
        ''' <summary>
        ''' initialCalledNumber and initialCalledName are held as separate strings next to number
        ''' and name, and no code here links them.
        ''' </summary>
        Private initialCalledNumberField As String
        
        Private initialCalledNameField As String
        
        ''' <summary>
        ''' origin is an Integer passed through without interpretation; it reads 0 when unset.
        ''' </summary>
        Private originField As Integer
        
        ''' <summary>
        ''' correlator is held as an opaque String and is neither parsed nor checked.
        ''' </summary>
        Private correlatorField As String
        
        Private groupNameField As String
        
        Private isCurrentCallField As Boolean
        
        ''' <summary>
        ''' capabilities uses the same 64-bit Long type as the capabilities fields of the other
        ''' result classes in this file.
        ''' </summary>
        Private capabilitiesField As Long
        
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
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
        
        Public Property callIsRedirect() As Boolean
            Get
                Return Me.callIsRedirectField
            End Get
            Set
                Me.callIsRedirectField = value
            End Set
        End Property
        
        Public Property state() As CallState
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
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
        
        Public Property number() As String
            Get
                Return Me.numberField
            End Get
            Set
                Me.numberField = value
            End Set
        End Property
        
        Public Property initialCalledNumber() As String
            Get
                Return Me.initialCalledNumberField
            End Get
            Set
                Me.initialCalledNumberField = value
            End Set
        End Property
        
        Public Property initialCalledName() As String
            Get
                Return Me.initialCalledNameField
            End Get
            Set
                Me.initialCalledNameField = value
            End Set
        End Property
        
        Public Property origin() As Integer
            Get
                Return Me.originField
            End Get
            Set
                Me.originField = value
            End Set
        End Property
        
        Public Property correlator() As String
            Get
                Return Me.correlatorField
            End Get
            Set
                Me.correlatorField = value
            End Set
        End Property
        
        Public Property groupName() As String
            Get
                Return Me.groupNameField
            End Get
            Set
                Me.groupNameField = value
            End Set
        End Property
        
        Public Property isCurrentCall() As Boolean
            Get
                Return Me.isCurrentCallField
            End Get
            Set
                Me.isCurrentCallField = value
            End Set
        End Property
        
        Public Property capabilities() As Long
            Get
                Return Me.capabilitiesField
            End Get
            Set
                Me.capabilitiesField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class GetCallInfo
        
        ''' <summary>
        ''' sessionId is a String in every request class in this file, so each request has to be
        ''' given the session string before it is sent.
        ''' </summary>
        Private sessionIdField As String
        
        ''' <summary>
        ''' Unlike most other call references in this file, callRef here is a String. A Long
        ''' reference such as 42 has to be converted to "42" before it is assigned.
        ''' </summary>
        Private callRefField As String
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property callRef() As String
            Get
                Return Me.callRefField
            End Get
            Set
                Me.callRefField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class PickupCall
        
        Private sessionIdField As String
        
        ''' <summary>
        ''' number is sent exactly as it is assigned; no formatting or trimming happens in this
        ''' class.
        ''' </summary>
        Private numberField As String
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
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
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class DeflectCall
        
        Private sessionIdField As String
        
        Private numberField As String
        
        ''' <summary>
        ''' DeflectCall carries both a target number and a Long callRef. An unset callRef is sent as
        ''' 0, because a Long field cannot be Nothing.
        ''' </summary>
        Private callRefField As Long
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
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
        
        Public Property callRef() As Long
            Get
                Return Me.callRefField
            End Get
            Set
                Me.callRefField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class ReconnectCall
        
        Private sessionIdField As String
        
        ''' <summary>
        ''' activeCall and heldCall are two Long fields of the same type, so swapping them compiles
        ''' without complaint but changes which call is sent in which role.
        ''' </summary>
        Private activeCallField As Long
        
        Private heldCallField As Long
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property activeCall() As Long
            Get
                Return Me.activeCallField
            End Get
            Set
                Me.activeCallField = value
            End Set
        End Property
        
        Public Property heldCall() As Long
            Get
                Return Me.heldCallField
            End Get
            Set
                Me.heldCallField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class BlindTransferCurrentCall
        
        Private sessionIdField As String
        
        Private numberField As String
        
        ''' <summary>
        ''' toVM here is a plain Boolean, so it is sent in every case, defaulting to False. Compare
        ''' the nullable toVM in TransferCallInvoke, which can be left out.
        ''' </summary>
        Private toVMField As Boolean
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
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
        
        Public Property toVM() As Boolean
            Get
                Return Me.toVMField
            End Get
            Set
                Me.toVMField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class SendDTMF
        
        Private sessionIdField As String
        
        ''' <summary>
        ''' The digits are sent as one String exactly as given. This class does not filter or check
        ''' any characters.
        ''' </summary>
        Private numberField As String
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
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
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class HoldCallInvoke
        
        Private sessionIdField As String
        
        ''' <summary>
        ''' HoldCallInvoke, ClearCallInvoke and TakeCallInvoke share the same two members: sessionId
        ''' and a Long callRef that defaults to 0.
        ''' </summary>
        Private callRefField As Long
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property callRef() As Long
            Get
                Return Me.callRefField
            End Get
            Set
                Me.callRefField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class TransferCallInvoke
        
        Private sessionIdField As String
        
        Private activeCallField As Long
        
        Private heldCallField As Long
        
        ''' <summary>
        ''' toVM has three states. If toVMSpecified is False, the element is left out. If it is True
        ''' and toVM is Nothing, a nil element is sent. If it is True and toVM is True or False,
        ''' that value is sent.
        ''' </summary>
        Private toVMField As System.Nullable(Of Boolean)
        
        ''' <summary>
        ''' Backing field for toVMSpecified. The toVM setter does not change it, so assigning toVM
        ''' alone is not enough for the value to be written.
        ''' </summary>
        Private toVMFieldSpecified As Boolean
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property activeCall() As Long
            Get
                Return Me.activeCallField
            End Get
            Set
                Me.activeCallField = value
            End Set
        End Property
        
        Public Property heldCall() As Long
            Get
                Return Me.heldCallField
            End Get
            Set
                Me.heldCallField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsNullable lets a Nothing in toVM go out as a nil element, but only while toVMSpecified
        ''' is True.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property toVM() As System.Nullable(Of Boolean)
            Get
                Return Me.toVMField
            End Get
            Set
                Me.toVMField = value
            End Set
        End Property
        
        ''' <summary>
        ''' SoapIgnore keeps the flag itself out of the XML; the serializer uses it only to decide
        ''' whether toVM is emitted.
        ''' </summary>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property toVMSpecified() As Boolean
            Get
                Return Me.toVMFieldSpecified
            End Get
            Set
                Me.toVMFieldSpecified = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class ConferenceCallInvoke
        
        Private sessionIdField As String
        
        ''' <summary>
        ''' ConferenceCallInvoke has the same activeCall and heldCall pair as ReconnectCall and
        ''' TransferCallInvoke, with both fields defaulting to 0.
        ''' </summary>
        Private activeCallField As Long
        
        Private heldCallField As Long
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property activeCall() As Long
            Get
                Return Me.activeCallField
            End Get
            Set
                Me.activeCallField = value
            End Set
        End Property
        
        Public Property heldCall() As Long
            Get
                Return Me.heldCallField
            End Get
            Set
                Me.heldCallField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class ClearCallInvoke
        
        Private sessionIdField As String
        
        ''' <summary>
        ''' callRef is a Long here, matching the Long references in CallInfo and RallarexCallState
        ''' rather than the String in GetCallInfo.
        ''' </summary>
        Private callRefField As Long
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property callRef() As Long
            Get
                Return Me.callRefField
            End Get
            Set
                Me.callRefField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class TakeCallInvoke
        
        Private sessionIdField As String
        
        ''' <summary>
        ''' No code here checks that callRef names an existing call; the value goes out exactly as
        ''' it was set.
        ''' </summary>
        Private callRefField As Long
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property callRef() As Long
            Get
                Return Me.callRefField
            End Get
            Set
                Me.callRefField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class MakeCallInvoke
        
        Private sessionIdField As String
        
        ''' <summary>
        ''' callee is sent as the caller supplies it, and no validation happens in this class.
        ''' </summary>
        Private calleeField As String
        
        ''' <summary>
        ''' mode has type CallMode, and its value is written by the serializer under the element
        ''' name mode.
        ''' </summary>
        Private modeField As CallMode
        
        ''' <summary>
        ''' businessCodeOrPIN and secretCode are both Strings, but only businessCodeOrPIN is marked
        ''' nullable, so the two are treated differently when they are Nothing.
        ''' </summary>
        Private businessCodeOrPINField As String
        
        Private secretCodeField As String
        
        Private associateDataField() As Byte
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property callee() As String
            Get
                Return Me.calleeField
            End Get
            Set
                Me.calleeField = value
            End Set
        End Property
        
        Public Property mode() As CallMode
            Get
                Return Me.modeField
            End Get
            Set
                Me.modeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsNullable true means a Nothing here is sent as an explicit nil element instead of being
        ''' omitted.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property businessCodeOrPIN() As String
            Get
                Return Me.businessCodeOrPINField
            End Get
            Set
                Me.businessCodeOrPINField = value
            End Set
        End Property
        
        ''' <summary>
        ''' secretCode has no IsNullable setting, so a Nothing value is left out of the message
        ''' instead of being sent as nil.
        ''' </summary>
        Public Property secretCode() As String
            Get
                Return Me.secretCodeField
            End Get
            Set
                Me.secretCodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataType hexBinary writes the byte array as hexadecimal text instead of base64. For
        ''' example, the bytes 0x0A and 0xFF become "0AFF".
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="hexBinary")>  _
        Public Property associateData() As Byte()
            Get
                Return Me.associateDataField
            End Get
            Set
                ' Stores the caller's byte array reference; changing that array after assignment
                ' changes what is serialized.
                Me.associateDataField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class DynamicRoutingResult
        
        Private statusField As RallarexStatus
        
        ''' <summary>
        ''' dynamicRoutingState, number, delay and vmail are returned side by side, and nothing here
        ''' makes number or delay depend on the state flag.
        ''' </summary>
        Private dynamicRoutingStateField As Boolean
        
        Private numberField As String
        
        ''' <summary>
        ''' delay is a raw Integer whose unit is not set by this class. It reads 0 when absent.
        ''' </summary>
        Private delayField As Integer
        
        Private vmailField As Boolean
        
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property dynamicRoutingState() As Boolean
            Get
                Return Me.dynamicRoutingStateField
            End Get
            Set
                Me.dynamicRoutingStateField = value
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
        
        Public Property delay() As Integer
            Get
                Return Me.delayField
            End Get
            Set
                Me.delayField = value
            End Set
        End Property
        
        Public Property vmail() As Boolean
            Get
                Return Me.vmailField
            End Get
            Set
                Me.vmailField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class ActivateDynamicRoutingInvoke
        
        Private sessionIdField As String
        
        ''' <summary>
        ''' The request sets toVM and number independently. The class accepts any mix, such as toVM
        ''' True together with a non-empty number.
        ''' </summary>
        Private toVMField As Boolean
        
        Private numberField As String
        
        ''' <summary>
        ''' delay is passed through unchecked, so negative values are accepted as they are.
        ''' </summary>
        Private delayField As Integer
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property toVM() As Boolean
            Get
                Return Me.toVMField
            End Get
            Set
                Me.toVMField = value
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
        
        Public Property delay() As Integer
            Get
                Return Me.delayField
            End Get
            Set
                Me.delayField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class NomadicStateResult
        
        Private statusField As RallarexStatus
        
        ''' <summary>
        ''' state has type NomadMode and is paired with homeNumber; the two fields are read
        ''' independently.
        ''' </summary>
        Private stateField As NomadMode
        
        Private homeNumberField As String
        
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property state() As NomadMode
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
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
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class Forward
        
        ''' <summary>
        ''' Forward is the nested value carried in SetForwardInvoke.feature. It holds a ForwardType,
        ''' a voice-mail flag and a number.
        ''' </summary>
        Private forwardTypeField As ForwardType
        
        ''' <summary>
        ''' onVM and number are separate members, and neither setter clears or checks the other.
        ''' </summary>
        Private onVMField As Boolean
        
        Private numberField As String
        
        Public Property forwardType() As ForwardType
            Get
                Return Me.forwardTypeField
            End Get
            Set
                Me.forwardTypeField = value
            End Set
        End Property
        
        Public Property onVM() As Boolean
            Get
                Return Me.onVMField
            End Get
            Set
                Me.onVMField = value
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
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class SetForwardInvoke
        
        Private sessionIdField As String
        
        ''' <summary>
        ''' feature holds a reference to a Forward object. If it is left Nothing, no forward
        ''' settings are attached to the request.
        ''' </summary>
        Private featureField As Forward
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property feature() As Forward
            Get
                Return Me.featureField
            End Get
            Set
                Me.featureField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class PhoneBookElt
        
        ''' <summary>
        ''' PhoneBookElt is one directory entry. All three fields are Strings that stay Nothing when
        ''' their elements are missing.
        ''' </summary>
        Private dirNumberField As String
        
        Private firstNameField As String
        
        Private lastNameField As String
        
        Public Property dirNumber() As String
            Get
                Return Me.dirNumberField
            End Get
            Set
                Me.dirNumberField = value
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
        
        Public Property lastName() As String
            Get
                Return Me.lastNameField
            End Get
            Set
                Me.lastNameField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class PhoneBookResult
        
        Private statusField As RallarexStatus
        
        Private totalField As Integer
        
        ''' <summary>
        ''' content is an array of PhoneBookElt whose length is not tied to total by any code here.
        ''' </summary>
        Private contentField() As PhoneBookElt
        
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
        
        Public Property content() As PhoneBookElt()
            Get
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class Selector
        
        Private nameField As String
        
        ''' <summary>
        ''' index and nbItems are plain Integers with no range checks, so negative or zero values
        ''' are sent unchanged.
        ''' </summary>
        Private indexField As Integer
        
        ''' <summary>
        ''' nbItems is independent of index; the class does not compute one from the other.
        ''' </summary>
        Private nbItemsField As Integer
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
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
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class GetPhoneBookInvoke
        
        Private sessionIdField As String
        
        ''' <summary>
        ''' selector is a reference to a Selector object. If it is Nothing, the request carries no
        ''' selector values.
        ''' </summary>
        Private selectorField As Selector
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property selector() As Selector
            Get
                Return Me.selectorField
            End Get
            Set
                Me.selectorField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class OldKey
        
        ''' <summary>
        ''' OldKey only wraps an ItemId. It is the element type used by DeleteSDK.elt.
        ''' </summary>
        Private itemIdField As ItemId
        
        Public Property itemId() As ItemId
            Get
                Return Me.itemIdField
            End Get
            Set
                Me.itemIdField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class ItemId
        
        ''' <summary>
        ''' timeId and diffId are two independent Long values that together make up an ItemId. Both
        ''' default to 0.
        ''' </summary>
        Private timeIdField As Long
        
        Private diffIdField As Long
        
        Public Property timeId() As Long
            Get
                Return Me.timeIdField
            End Get
            Set
                Me.timeIdField = value
            End Set
        End Property
        
        Public Property diffId() As Long
            Get
                Return Me.diffIdField
            End Get
            Set
                Me.diffIdField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class DeleteSDK
        
        Private sessionIdField As String
        
        ''' <summary>
        ''' elt holds an OldKey, which in turn holds an ItemId. Both levels have to be built before
        ''' the request carries an identifier.
        ''' </summary>
        Private eltField As OldKey
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property elt() As OldKey
            Get
                Return Me.eltField
            End Get
            Set
                Me.eltField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class ModifiedKey
        
        ''' <summary>
        ''' ModifiedKey adds a position and a label to two ItemId references, itemId and repId, each
        ''' of which can be Nothing on its own.
        ''' </summary>
        Private positionField As Integer
        
        Private itemIdField As ItemId
        
        ''' <summary>
        ''' repId and itemId share the ItemId type. This class does not require them to differ or to
        ''' match.
        ''' </summary>
        Private repIdField As ItemId
        
        Private labelField As String
        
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
        
        Public Property repId() As ItemId
            Get
                Return Me.repIdField
            End Get
            Set
                Me.repIdField = value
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
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class SetSDK
        
        Private sessionIdField As String
        
        ''' <summary>
        ''' elt holds a ModifiedKey whose nested ItemId objects are serialized as part of this
        ''' request.
        ''' </summary>
        Private eltField As ModifiedKey
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property elt() As ModifiedKey
            Get
                Return Me.eltField
            End Get
            Set
                Me.eltField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types")>  _
    Partial Public Class NewKey
        
        ''' <summary>
        ''' NewKey has the same position, repId and label as ModifiedKey but no itemId.
        ''' </summary>
        Private positionField As Integer
        
        Private repIdField As ItemId
        
        Private labelField As String
        
        Public Property position() As Integer
            Get
                Return Me.positionField
            End Get
            Set
                Me.positionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' repId holds an ItemId reference that stays Nothing until it is assigned.
        ''' </summary>
        Public Property repId() As ItemId
            Get
                Return Me.repIdField
            End Get
            Set
                Me.repIdField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                ' label is returned exactly as stored, Nothing included.
                Return Me.labelField
            End Get
            Set
                ' The setter accepts any string, including Nothing or an empty string, without
                ' checking it.
                Me.labelField = value
            End Set
        End Property
    End Class
    
End Namespace
