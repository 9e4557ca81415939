' Defines the plain data classes that carry the requests and replies of a SOAP web service.
' Classes ending in Invoke hold a call's inputs; all but OXOUserFromAppInvoke carry a sessionId,
' plus a loginName, a guid or a payload object. Classes ending in Result, and AdminStatus, pair a
' status object with the returned data. Every class keeps one private backing field per public
' read/write property, with no validation, so whatever a caller stores, Nothing included, is what
' the XML serializer sees. Payload types such as OXOUserState, OXONode and NetworkGlobalProperties
' appear in both request and reply classes, so editing one changes several messages at once.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace OxoService
    
    ''' <summary>
    ''' SoapTypeAttribute sets no TypeName, so the SOAP-encoded type name is the class name itself,
    ''' in the namespace given. Renaming this class, or any class below, or changing its casing,
    ''' changes what goes on the wire. DebuggerStepThroughAttribute makes the debugger step over
    ''' these accessors, and SerializableAttribute also permits runtime serialization. This reply
    ''' pairs a RallarexStatus with an OXOUserState, the same type that SetOXOUserStateInvoke sends
    ''' the other way.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class GetOXOUserStateResult
        Inherits Object
        
        ''' <summary>
        ''' Starts as Nothing and is set independently of oxoUserStateField. A reply object can hold
        ''' either one, both or neither, so a reader should check each before use.
        ''' </summary>
        Private statusField As RallarexStatus
        
        Private oxoUserStateField As OXOUserState
        
        ''' <summary>
        ''' No property here sets an ElementName, so each property name becomes its element name
        ''' exactly, casing included; the same holds in every class below.
        ''' </summary>
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property oxoUserState() As OXOUserState
            Get
                Return Me.oxoUserStateField
            End Get
            Set
                Me.oxoUserStateField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The lower-case s is part of the class name and so part of the SOAP type name; it must stay
    ''' as written. The request carries a sessionId, a loginName and an OXOuserProfile.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class setOXOUserProfileInvoke
        Inherits Object
        
        ''' <summary>
        ''' Copied into the message as is; nothing in this class checks that it has been set or what
        ''' it contains.
        ''' </summary>
        Private sessionIdField As String
        
        Private loginNameField As String
        
        ''' <summary>
        ''' Typed OXOuserProfile, with a lower-case u, which is a different identifier from anything
        ''' spelled OXOUserProfile.
        ''' </summary>
        Private oxoUserProfileField As OXOuserProfile
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property loginName() As String
            Get
                Return Me.loginNameField
            End Get
            Set
                Me.loginNameField = value
            End Set
        End Property
        
        Public Property oxoUserProfile() As OXOuserProfile
            Get
                Return Me.oxoUserProfileField
            End Get
            Set
                Me.oxoUserProfileField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pairs a RallarexStatus with an OXOGlobalProperties payload. Like the other result classes,
    ''' both properties start as Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class OXOGlobalPropertiesResult
        Inherits Object
        
        Private statusField As RallarexStatus
        
        Private oxoGlobalPropertiesField As OXOGlobalProperties
        
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property oxoGlobalProperties() As OXOGlobalProperties
            Get
                Return Me.oxoGlobalPropertiesField
            End Get
            Set
                Me.oxoGlobalPropertiesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A numeric code with a text label. Six classes in this file use it as their status:
    ''' GetOXOUserStateResult, OXOGlobalPropertiesResult, GetNetworkGlobalPropertiesResult,
    ''' RallarexLicenseAppInfo, RallarexGetLicenseResult and AddResult.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class RallarexStatus
        Inherits Object
        
        ''' <summary>
        ''' Integer defaults to 0, so a RallarexStatus whose code was never assigned reads 0.
        ''' Nothing in this file gives any code value a meaning.
        ''' </summary>
        Private codeField As Integer
        
        ''' <summary>
        ''' May be Nothing; nothing here ties the label's text to the code.
        ''' </summary>
        Private labelField As String
        
        Public Property code() As Integer
            Get
                Return Me.codeField
            End Get
            Set
                Me.codeField = value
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
    
    ''' <summary>
    ''' The only Invoke class with no sessionId. It carries just two strings, app and loginName.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class OXOUserFromAppInvoke
        Inherits Object
        
        Private appField As String
        
        Private loginNameField As String
        
        Public Property app() As String
            Get
                Return Me.appField
            End Get
            Set
                Me.appField = value
            End Set
        End Property
        
        Public Property loginName() As String
            Get
                Return Me.loginNameField
            End Get
            Set
                Me.loginNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Takes the same OXOUserState type that GetOXOUserStateResult returns, so a state object read
    ''' from that reply can be placed here without conversion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class SetOXOUserStateInvoke
        Inherits Object
        
        Private sessionIdField As String
        
        Private loginNameField As String
        
        ''' <summary>
        ''' Holds a reference to the caller's OXOUserState. Later changes to that object through
        ''' another reference show up here as well.
        ''' </summary>
        Private oxoUserStateField As OXOUserState
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property loginName() As String
            Get
                Return Me.loginNameField
            End Get
            Set
                Me.loginNameField = value
            End Set
        End Property
        
        Public Property oxoUserState() As OXOUserState
            Get
                Return Me.oxoUserStateField
            End Get
            Set
                Me.oxoUserStateField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the same sessionId and loginName pair as SetOXOUserStateInvoke, without a state
    ''' payload.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class GetOXOUserStateInvoke
        Inherits Object
        
        Private sessionIdField As String
        
        Private loginNameField As String
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property loginName() As String
            Get
                Return Me.loginNameField
            End Get
            Set
                Me.loginNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Identifies its target only by the guid string, alongside the sessionId.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class DeleteNodeInvoke
        Inherits Object
        
        Private sessionIdField As String
        
        Private guidField As String
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property guid() As String
            Get
                Return Me.guidField
            End Get
            Set
                Me.guidField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds a guid at the top level and an OXONode that has its own guid property. Nothing here
    ''' keeps the two equal, so a caller must set them consistently.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class SetNodeInvoke
        Inherits Object
        
        Private sessionIdField As String
        
        Private guidField As String
        
        Private nodeField As OXONode
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property guid() As String
            Get
                Return Me.guidField
            End Get
            Set
                Me.guidField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element is named node here, while AddNodeInvoke names the same type oxoNode. The two
        ''' properties cannot be renamed to match without changing the messages.
        ''' </summary>
        Public Property node() As OXONode
            Get
                Return Me.nodeField
            End Get
            Set
                Me.nodeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One node record with twelve properties. It is used as the payload of SetNodeInvoke and
    ''' AddNodeInvoke, and as the element type of NetworkGlobalProperties.oxoNodes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class OXONode
        Inherits Object
        
        Private guidField As String
        
        Private nameField As String
        
        ''' <summary>
        ''' Kept as text and never parsed, so any string, including an empty one, is accepted and
        ''' sent.
        ''' </summary>
        Private ipAddressField As String
        
        ''' <summary>
        ''' Long is 64-bit, and nothing here limits the range. A value such as 70000 is stored and
        ''' sent unchanged, even though it lies outside what a TCP port can hold; the same applies
        ''' to httpsPort.
        ''' </summary>
        Private httpPortField As Long
        
        Private httpsPortField As Long
        
        ''' <summary>
        ''' Declared as Long, while the dummy class holds a SiteTypeFlags. No conversion between the
        ''' two happens in this file.
        ''' </summary>
        Private siteTypeField As Long
        
        ''' <summary>
        ''' Date is a value type with no Specified companion. An unassigned lastSyncDate therefore
        ''' holds Date.MinValue rather than Nothing and is still serialized.
        ''' </summary>
        Private lastSyncDateField As Date
        
        Private syncInfoField As String
        
        ''' <summary>
        ''' Like every Long, Integer and Boolean field in this file, it has no Specified member. A
        ''' value of 0 cannot be told apart from one that was never set.
        ''' </summary>
        Private localPbkStateField As Long
        
        Private modemNumberField As String
        
        ''' <summary>
        ''' A plain Long with no range check, like the other numeric node fields.
        ''' </summary>
        Private v24portField As Long
        
        ''' <summary>
        ''' A string, also present on NetworkGlobalProperties. Nothing here compares or keeps the
        ''' two in step.
        ''' </summary>
        Private api_versionField As String
        
        Public Property guid() As String
            Get
                Return Me.guidField
            End Get
            Set
                Me.guidField = value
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
        
        Public Property ipAddress() As String
            Get
                Return Me.ipAddressField
            End Get
            Set
                Me.ipAddressField = value
            End Set
        End Property
        
        Public Property httpPort() As Long
            Get
                Return Me.httpPortField
            End Get
            Set
                Me.httpPortField = value
            End Set
        End Property
        
        Public Property httpsPort() As Long
            Get
                Return Me.httpsPortField
            End Get
            Set
                Me.httpsPortField = value
            End Set
        End Property
        
        Public Property siteType() As Long
            Get
                Return Me.siteTypeField
            End Get
            Set
                Me.siteTypeField = value
            End Set
        End Property
        
        Public Property lastSyncDate() As Date
            Get
                Return Me.lastSyncDateField
            End Get
            Set
                Me.lastSyncDateField = value
            End Set
        End Property
        
        Public Property syncInfo() As String
            Get
                Return Me.syncInfoField
            End Get
            Set
                Me.syncInfoField = value
            End Set
        End Property
        
        Public Property localPbkState() As Long
            Get
                Return Me.localPbkStateField
            End Get
            Set
                Me.localPbkStateField = value
            End Set
        End Property
        
        Public Property modemNumber() As String
            Get
                Return Me.modemNumberField
            End Get
            Set
                Me.modemNumberField = value
            End Set
        End Property
        
        Public Property v24port() As Long
            Get
                Return Me.v24portField
            End Get
            Set
                Me.v24portField = value
            End Set
        End Property
        
        Public Property api_version() As String
            Get
                Return Me.api_versionField
            End Get
            Set
                Me.api_versionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Unlike SetNodeInvoke and DeleteNodeInvoke, this request carries no top-level guid; AddResult
    ''' is the class in this file that holds a status together with a guid.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class AddNodeInvoke
        Inherits Object
        
        Private sessionIdField As String
        
        Private oxoNodeField As OXONode
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property oxoNode() As OXONode
            Get
                Return Me.oxoNodeField
            End Get
            Set
                Me.oxoNodeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries only a status and no payload, so the reply reports success or failure without
    ''' echoing back the properties that were set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class SetNetworkGlobalPropertiesResult
        Inherits Object
        
        ''' <summary>
        ''' Typed as Status, not RallarexStatus, unlike the other result types here.
        ''' </summary>
        Private statusField As Status
        
        ''' <summary>
        ''' Returns the Status reference directly; reading status.code on an object whose status was
        ''' never set throws NullReferenceException.
        ''' </summary>
        Public Property status() As Status
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same fields as RallarexStatus, but a separate type. Each maps to its own SOAP type name, so one
    ''' cannot stand in for the other. Of the classes here, only SetNetworkGlobalPropertiesResult
    ''' and AdminStatus use Status.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class Status
        Inherits Object
        
        ''' <summary>
        ''' Defaults to 0 like RallarexStatus.code, and it is read and written the same way.
        ''' </summary>
        Private codeField As Integer
        
        Private labelField As String
        
        Public Property code() As Integer
            Get
                Return Me.codeField
            End Get
            Set
                Me.codeField = value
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
    
    ''' <summary>
    ''' Sends an entire NetworkGlobalProperties object, its node array included, in a single
    ''' request.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class SetNetworkGlobalPropertiesInvoke
        Inherits Object
        
        Private sessionIdField As String
        
        Private networkGlobalPropertiesField As NetworkGlobalProperties
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property networkGlobalProperties() As NetworkGlobalProperties
            Get
                Return Me.networkGlobalPropertiesField
            End Get
            Set
                Me.networkGlobalPropertiesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds a topology code, an api_version string and an array of OXONode. It is shared by
    ''' SetNetworkGlobalPropertiesInvoke and GetNetworkGlobalPropertiesResult.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class NetworkGlobalProperties
        Inherits Object
        
        ''' <summary>
        ''' Declared as Long, while the dummy class holds a TopologyType. Nothing in this file
        ''' converts between them.
        ''' </summary>
        Private topologyField As Long
        
        Private api_versionField As String
        
        ''' <summary>
        ''' Starts as Nothing rather than as an empty array. Code reading a received object has to
        ''' handle both Nothing and a zero-length array.
        ''' </summary>
        Private oxoNodesField() As OXONode
        
        Public Property topology() As Long
            Get
                Return Me.topologyField
            End Get
            Set
                Me.topologyField = value
            End Set
        End Property
        
        Public Property api_version() As String
            Get
                Return Me.api_versionField
            End Get
            Set
                Me.api_versionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The getter returns the stored array itself, not a copy. Replacing an element through the
        ''' returned array changes this object, and the setter keeps the caller's array instead of
        ''' copying it.
        ''' </summary>
        Public Property oxoNodes() As OXONode()
            Get
                Return Me.oxoNodesField
            End Get
            Set
                Me.oxoNodesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Uses RallarexStatus, while its counterpart SetNetworkGlobalPropertiesResult uses Status. The
    ''' get and set replies for the same properties therefore have different status types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class GetNetworkGlobalPropertiesResult
        Inherits Object
        
        Private statusField As RallarexStatus
        
        Private networkGlobalPropertiesField As NetworkGlobalProperties
        
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property networkGlobalProperties() As NetworkGlobalProperties
            Get
                Return Me.networkGlobalPropertiesField
            End Get
            Set
                Me.networkGlobalPropertiesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A RallarexStatus plus three unsigned 16-bit counters. Each counter holds 0 through 65535 and
    ''' defaults to 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class RallarexLicenseAppInfo
        Inherits Object
        
        Private statusField As RallarexStatus
        
        ''' <summary>
        ''' Option Strict Off allows an Integer to be assigned here without a cast. Under the
        ''' default integer overflow checks, assigning 70000 or -1 compiles but throws
        ''' OverflowException at run time.
        ''' </summary>
        Private licAppConsumedField As UShort
        
        ''' <summary>
        ''' Nothing here enforces licAppConsumed not exceeding licAppTotal; each counter is stored
        ''' independently.
        ''' </summary>
        Private licAppTotalField As UShort
        
        Private licAppValidityField As UShort
        
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property licAppConsumed() As UShort
            Get
                Return Me.licAppConsumedField
            End Get
            Set
                Me.licAppConsumedField = value
            End Set
        End Property
        
        Public Property licAppTotal() As UShort
            Get
                Return Me.licAppTotalField
            End Get
            Set
                Me.licAppTotalField = value
            End Set
        End Property
        
        Public Property licAppValidity() As UShort
            Get
                Return Me.licAppValidityField
            End Get
            Set
                Me.licAppValidityField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A RallarexStatus plus a result object, a license type, the profile requested and the profile
    ''' obtained, and two UShort values.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class RallarexGetLicenseResult
        Inherits Object
        
        Private statusField As RallarexStatus
        
        Private resultField As RallarexLicenseResultInfo
        
        Private licTypeField As RallarexLicenseType
        
        ''' <summary>
        ''' licAppObtained and licAppRequested share the type RallarexProfileType and differ only in
        ''' element name, so swapping the two assignments would pass type checks unnoticed.
        ''' </summary>
        Private licAppObtainedField As RallarexProfileType
        
        Private licAppRequestedField As RallarexProfileType
        
        ''' <summary>
        ''' Same UShort range and overflow behavior as the counters in RallarexLicenseAppInfo.
        ''' </summary>
        Private licSoftReleaseField As UShort
        
        ''' <summary>
        ''' Also present on RallarexLicenseAppInfo as a UShort; the two classes do not share a field
        ''' or a reference.
        ''' </summary>
        Private licAppValidityField As UShort
        
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property result() As RallarexLicenseResultInfo
            Get
                Return Me.resultField
            End Get
            Set
                Me.resultField = value
            End Set
        End Property
        
        Public Property licType() As RallarexLicenseType
            Get
                Return Me.licTypeField
            End Get
            Set
                Me.licTypeField = value
            End Set
        End Property
        
        Public Property licAppObtained() As RallarexProfileType
            Get
                Return Me.licAppObtainedField
            End Get
            Set
                Me.licAppObtainedField = value
            End Set
        End Property
        
        Public Property licAppRequested() As RallarexProfileType
            Get
                Return Me.licAppRequestedField
            End Get
            Set
                Me.licAppRequestedField = value
            End Set
        End Property
        
        Public Property licSoftRelease() As UShort
            Get
                Return Me.licSoftReleaseField
            End Get
            Set
                Me.licSoftReleaseField = value
            End Set
        End Property
        
        Public Property licAppValidity() As UShort
            Get
                Return Me.licAppValidityField
            End Get
            Set
                Me.licAppValidityField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Two strings, a dirNumber and a license. In this file it is used only as the element type of
    ''' AdminStatus.content.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class RejectedLine
        Inherits Object
        
        Private dirNumberField As String
        
        Private licenseField As String
        
        Public Property dirNumber() As String
            Get
                Return Me.dirNumberField
            End Get
            Set
                Me.dirNumberField = value
            End Set
        End Property
        
        Public Property license() As String
            Get
                Return Me.licenseField
            End Get
            Set
                Me.licenseField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pairs a Status with an array of RejectedLine entries.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class AdminStatus
        Inherits Object
        
        ''' <summary>
        ''' Status here, not RallarexStatus.
        ''' </summary>
        Private statusField As Status
        
        ''' <summary>
        ''' Nothing until assigned. The content getter returns this same array reference, so edits
        ''' made through it change the object.
        ''' </summary>
        Private contentField() As RejectedLine
        
        Public Property status() As Status
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property content() As RejectedLine()
            Get
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds one SiteTypeFlags and one TopologyType. These are the only places in the file where
    ''' those types appear, because OXONode.siteType and NetworkGlobalProperties.topology are
    ''' declared as Long.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class dummy
        Inherits Object
        
        Private dummy1Field As SiteTypeFlags
        
        Private dummy2Field As TopologyType
        
        Public Property dummy1() As SiteTypeFlags
            Get
                Return Me.dummy1Field
            End Get
            Set
                Me.dummy1Field = value
            End Set
        End Property
        
        Public Property dummy2() As TopologyType
            Get
                Return Me.dummy2Field
            End Get
            Set
                Me.dummy2Field = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A user record with nineteen properties, including two nested objects, staticState and
    ''' nomadicState. It is shared by GetOXOUserStateResult and SetOXOUserStateInvoke, so any change
    ''' to it affects both the read and the write message.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class OXOUserState
        Inherits Object
        
        Private nameField As String
        
        Private name2Field As String
        
        Private firstNameField As String
        
        Private firstName2Field As String
        
        ''' <summary>
        ''' Separate from the loginName on GetOXOUserStateInvoke and SetOXOUserStateInvoke. Nothing
        ''' here requires the request's loginName to match this one.
        ''' </summary>
        Private loginNameField As String
        
        Private mainNumberField As String
        
        ''' <summary>
        ''' pwdStatus and the Long fields after it are stored without range checks, and 0 doubles as
        ''' their unset value.
        ''' </summary>
        Private pwdStatusField As Long
        
        Private pimphony_stateField As Long
        
        Private pimphony_runningProfilField As Long
        
        Private onlineUpdate_toBeUpdatedField As Long
        
        ''' <summary>
        ''' Both this and pimphony_currentVersion are plain strings. Any ordering or equality test
        ''' between them is text-based unless the caller parses them.
        ''' </summary>
        Private pimphony_installedVersionField As String
        
        Private pimphony_currentVersionField As String
        
        Private setLanguageField As String
        
        Private barringField As Long
        
        ''' <summary>
        ''' A nested RallarexStaticState that is Nothing until set. Code reading staticState.locked,
        ''' for example, must check it first.
        ''' </summary>
        Private staticStateField As RallarexStaticState
        
        ''' <summary>
        ''' A nested NomadicState, also Nothing until set and independent of staticState.
        ''' </summary>
        Private nomadicStateField As NomadicState
        
        ''' <summary>
        ''' extension1 through extension3 are free-form strings with no shared structure or checks.
        ''' </summary>
        Private extension1Field As String
        
        Private extension2Field As String
        
        Private extension3Field As String
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property name2() As String
            Get
                Return Me.name2Field
            End Get
            Set
                Me.name2Field = value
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
        
        Public Property firstName2() As String
            Get
                Return Me.firstName2Field
            End Get
            Set
                Me.firstName2Field = value
            End Set
        End Property
        
        Public Property loginName() As String
            Get
                Return Me.loginNameField
            End Get
            Set
                Me.loginNameField = value
            End Set
        End Property
        
        Public Property mainNumber() As String
            Get
                Return Me.mainNumberField
            End Get
            Set
                Me.mainNumberField = value
            End Set
        End Property
        
        Public Property pwdStatus() As Long
            Get
                Return Me.pwdStatusField
            End Get
            Set
                Me.pwdStatusField = value
            End Set
        End Property
        
        Public Property pimphony_state() As Long
            Get
                Return Me.pimphony_stateField
            End Get
            Set
                Me.pimphony_stateField = value
            End Set
        End Property
        
        Public Property pimphony_runningProfil() As Long
            Get
                Return Me.pimphony_runningProfilField
            End Get
            Set
                Me.pimphony_runningProfilField = value
            End Set
        End Property
        
        Public Property onlineUpdate_toBeUpdated() As Long
            Get
                Return Me.onlineUpdate_toBeUpdatedField
            End Get
            Set
                Me.onlineUpdate_toBeUpdatedField = value
            End Set
        End Property
        
        Public Property pimphony_installedVersion() As String
            Get
                Return Me.pimphony_installedVersionField
            End Get
            Set
                Me.pimphony_installedVersionField = value
            End Set
        End Property
        
        Public Property pimphony_currentVersion() As String
            Get
                Return Me.pimphony_currentVersionField
            End Get
            Set
                Me.pimphony_currentVersionField = value
            End Set
        End Property
        
        Public Property setLanguage() As String
            Get
                Return Me.setLanguageField
            End Get
            Set
                Me.setLanguageField = value
            End Set
        End Property
        
        Public Property barring() As Long
            Get
                Return Me.barringField
            End Get
            Set
                Me.barringField = value
            End Set
        End Property
        
        Public Property staticState() As RallarexStaticState
            Get
                Return Me.staticStateField
            End Get
            Set
                Me.staticStateField = value
            End Set
        End Property
        
        Public Property nomadicState() As NomadicState
            Get
                Return Me.nomadicStateField
            End Get
            Set
                Me.nomadicStateField = value
            End Set
        End Property
        
        Public Property extension1() As String
            Get
                Return Me.extension1Field
            End Get
            Set
                Me.extension1Field = value
            End Set
        End Property
        
        Public Property extension2() As String
            Get
                Return Me.extension2Field
            End Get
            Set
                Me.extension2Field = value
            End Set
        End Property
        
        Public Property extension3() As String
            Get
                Return Me.extension3Field
            End Get
            Set
                Me.extension3Field = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Groups three Boolean flags, a nested RallarexForwardState, an overflow type and an associate
    ''' string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class RallarexStaticState
        Inherits Object
        
        ''' <summary>
        ''' Boolean defaults to False with no Specified companion, so an unset flag is sent as
        ''' False.
        ''' </summary>
        Private campOnActivatedField As Boolean
        
        Private doNotDisturbActivatedField As Boolean
        
        ''' <summary>
        ''' A nested RallarexForwardState that is Nothing until set.
        ''' </summary>
        Private forwardStateField As RallarexForwardState
        
        Private lockedField As Boolean
        
        Private overflowTypeField As RallarexOverflowType
        
        Private associateField As String
        
        Public Property campOnActivated() As Boolean
            Get
                Return Me.campOnActivatedField
            End Get
            Set
                Me.campOnActivatedField = value
            End Set
        End Property
        
        Public Property doNotDisturbActivated() As Boolean
            Get
                Return Me.doNotDisturbActivatedField
            End Get
            Set
                Me.doNotDisturbActivatedField = value
            End Set
        End Property
        
        Public Property forwardState() As RallarexForwardState
            Get
                Return Me.forwardStateField
            End Get
            Set
                Me.forwardStateField = value
            End Set
        End Property
        
        Public Property locked() As Boolean
            Get
                Return Me.lockedField
            End Get
            Set
                Me.lockedField = value
            End Set
        End Property
        
        Public Property overflowType() As RallarexOverflowType
            Get
                Return Me.overflowTypeField
            End Get
            Set
                Me.overflowTypeField = value
            End Set
        End Property
        
        Public Property associate() As String
            Get
                Return Me.associateField
            End Get
            Set
                Me.associateField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The only class here that uses both a Nullable field and a companion Specified flag. duration
    ''' can therefore be absent, null or a number.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class RallarexForwardState
        Inherits Object
        
        Private typeField As RallarexForwardType
        
        Private targetNumberField As String
        
        ''' <summary>
        ''' Nullable(Of Integer), so duration can hold Nothing as well as a number.
        ''' </summary>
        Private durationField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Backs durationSpecified and is stored apart from durationField. Neither setter touches
        ''' the other field.
        ''' </summary>
        Private durationFieldSpecified As Boolean
        
        Private firstNameField As String
        
        Private nameField As String
        
        Private targetTypeField As RallarexForwardTargetType
        
        ''' <summary>
        ''' The brackets escape the Visual Basic keyword Type; the element name is still type.
        ''' </summary>
        Public Property [type]() As RallarexForwardType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        Public Property targetNumber() As String
            Get
                Return Me.targetNumberField
            End Get
            Set
                Me.targetNumberField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsNullable set to true makes the serializer write a Nothing duration as an element
        ''' marked null instead of dropping it.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property duration() As System.Nullable(Of Integer)
            Get
                Return Me.durationField
            End Get
            Set
                Me.durationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' SoapIgnore keeps this flag out of the message. Under the XmlSerializer convention, a
        ''' Boolean named after a member plus Specified decides whether that member is written, and
        ''' records on read whether it was present. Setting duration to 30 leaves this flag False,
        ''' so a caller must set both.
        ''' </summary>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property durationSpecified() As Boolean
            Get
                Return Me.durationFieldSpecified
            End Get
            Set
                Me.durationFieldSpecified = value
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
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like type and the overflow type, targetType is a separate type. Its values are not
        ''' interpreted anywhere in this file.
        ''' </summary>
        Public Property targetType() As RallarexForwardTargetType
            Get
                Return Me.targetTypeField
            End Get
            Set
                Me.targetTypeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A nomadic mode paired with a homeNumber string. It is reached only through
    ''' OXOUserState.nomadicState.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class NomadicState
        Inherits Object
        
        Private nomadicModeField As NomadicMode
        
        Private homeNumberField As String
        
        Public Property nomadicMode() As NomadicMode
            Get
                Return Me.nomadicModeField
            End Get
            Set
                Me.nomadicModeField = value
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
    
    ''' <summary>
    ''' Pairs a RallarexStatus with a guid string. The guid is of the same type as the one
    ''' SetNodeInvoke and DeleteNodeInvoke take.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute(Namespace:="xmlapi.alcatel.com/oxo/types")>  _
    Public Class AddResult
        Inherits Object
        
        Private statusField As RallarexStatus
        
        ''' <summary>
        ''' A String, not a System.Guid, so its format is never checked here; any text, or Nothing,
        ''' is accepted.
        ''' </summary>
        Private guidField As String
        
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property guid() As String
            Get
                Return Me.guidField
            End Get
            Set
                Me.guidField = value
            End Set
        End Property
    End Class
    
End Namespace
