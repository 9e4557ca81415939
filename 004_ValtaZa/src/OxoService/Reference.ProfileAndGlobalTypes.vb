' Holds the data types exchanged with a SOAP web service: a per-user profile with two objects of
' notification flags, system-wide properties with an array of short user records, a clock request
' and result, and request wrappers that pair a sessionId string with their payload. Result types
' pair a status with the returned data. A family of AsyncCompletedEventArgs subclasses hands each
' asynchronous call's outcome to its handler. In each of them, the Friend constructor keeps the
' raw results array, and Result first rethrows any recorded error or cancellation and then
' converts element 0 to the call's result type. None of the data classes contain logic: each
' property reads or writes one backing field, so checks and defaults are the caller's job.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace OxoService
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="xmlapi.alcatel.com/oxo/types")>  _
    Partial Public Class OXOuserProfile
        
        ''' <summary>
        ''' Backing fields, one per public property. The Serializable attribute lets runtime
        ''' serializers work on these private fields, while XmlSerializer maps the public
        ''' properties. Renaming a field therefore affects runtime-serialized data, and renaming a
        ''' property changes the XML element name. SoapType places the class in the given XML
        ''' namespace for SOAP encoded messages. String fields start as Nothing and nothing here
        ''' trims or checks them, so Nothing and an empty string stay distinct values.
        ''' </summary>
        Private nameField As String
        
        Private name2Field As String
        
        Private firstNameField As String
        
        Private firstName2Field As String
        
        ''' <summary>
        ''' loginName reappears with the same name and String type in getOXOuserProfileInvoke and
        ''' ShortOXOUser, so a value from either can be assigned here or compared with = directly.
        ''' </summary>
        Private loginNameField As String
        
        Private mainNumberField As String
        
        Private siteField As String
        
        ''' <summary>
        ''' Long in Visual Basic is a signed 64-bit integer. Like every Long field in this class, it
        ''' starts at 0 and has no companion flag, so from the object alone a value never assigned
        ''' cannot be told apart from an explicit 0.
        ''' </summary>
        Private pwdStatusField As Long
        
        Private setTypeField As String
        
        Private tandemNumberField As String
        
        Private vmailNumberField As String
        
        Private vmailTypeField As String
        
        Private emailAddressField As String
        
        Private emailNotificationAddressField As String
        
        ''' <summary>
        ''' This is a nested object, not a number, and it starts as Nothing. Reading
        ''' vmailNotificationOptions.notify on a newly created profile throws NullReferenceException
        ''' until a NotifyVoiceMailOptions instance is assigned. OXOGlobalProperties keeps the
        ''' matching default as the Long defaultVmailNotificationOptions instead.
        ''' </summary>
        Private vmailNotificationOptionsField As NotifyVoiceMailOptions
        
        ''' <summary>
        ''' The Long fields between here and user_stateField hold numeric codes. Any 64-bit value,
        ''' negative ones included, is accepted without a range check, so keeping them to values the
        ''' service understands falls to the caller.
        ''' </summary>
        Private pimphony_typeField As Long
        
        Private pimphony_profilField As Long
        
        Private pimphony_topologyField As Long
        
        ''' <summary>
        ''' Addresses are stored as plain text; nothing parses or normalises them, so a MAC or IP
        ''' address in any spelling is kept exactly as assigned.
        ''' </summary>
        Private pimphony_macAddressField As String
        
        Private pimphony_ipAddressField As String
        
        ''' <summary>
        ''' Per-user update settings. enabled, byUser, check and auto have counterparts prefixed
        ''' with default in OXOGlobalProperties; toBeUpdated exists only on the profile.
        ''' </summary>
        Private onlineUpdate_enabledField As Long
        
        Private onlineUpdate_byUserField As Long
        
        Private onlineUpdate_checkField As Long
        
        Private onlineUpdate_autoField As Long
        
        Private onlineUpdate_toBeUpdatedField As Long
        
        ''' <summary>
        ''' Version values are text, so comparing the two with = or String.Compare is a text
        ''' comparison, not a numeric one: "10.0" sorts before "9.0" because the character 1 sorts
        ''' before 9. Parse them, for example with System.Version, where order matters.
        ''' </summary>
        Private pimphony_installedVersionField As String
        
        Private pimphony_currentVersionField As String
        
        Private pimphony_stateField As Long
        
        Private nomadicField As Long
        
        ''' <summary>
        ''' Same shape as vmailNotificationOptionsField: a NotifyCallLogOptions object that stays
        ''' Nothing until assigned, while OXOGlobalProperties stores its default as the Long
        ''' defaultCallNotificationOptions.
        ''' </summary>
        Private callNotificationOptionsField As NotifyCallLogOptions
        
        Private user_stateField As Long
        
        ''' <summary>
        ''' Three more free-text numbers sit beside mainNumber. None is checked against the others,
        ''' so the same number stored in two of them is kept twice.
        ''' </summary>
        Private mobilePhoneNumberField As String
        
        Private homePhoneNumberField As String
        
        Private otherPhoneNumberField As String
        
        ''' <summary>
        ''' A single Long with no flag helpers or checks; any split into separate permissions has to
        ''' be done by the code that reads it.
        ''' </summary>
        Private rightsField As Long
        
        ''' <summary>
        ''' extension1 to extension3 appear with the same names and String type on OXOuserProfile,
        ''' OXOGlobalProperties and ShortOXOUser, and each class only carries them.
        ''' </summary>
        Private extension1Field As String
        
        Private extension2Field As String
        
        Private extension3Field As String
        
        '''<remarks/>
        Public Property name() As String
            Get
                ' Each property of this class is a direct read or write of its backing field, with
                ' no copy, no event and no validation. The next get returns exactly what the last
                ' set stored.
                Return Me.nameField
            End Get
            Set
                ' Assigning Nothing is allowed and clears the stored value; no default is put in
                ' its place.
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property name2() As String
            Get
                Return Me.name2Field
            End Get
            Set
                Me.name2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property firstName() As String
            Get
                Return Me.firstNameField
            End Get
            Set
                Me.firstNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property firstName2() As String
            Get
                Return Me.firstName2Field
            End Get
            Set
                Me.firstName2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property loginName() As String
            Get
                Return Me.loginNameField
            End Get
            Set
                Me.loginNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property mainNumber() As String
            Get
                Return Me.mainNumberField
            End Get
            Set
                Me.mainNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property site() As String
            Get
                Return Me.siteField
            End Get
            Set
                Me.siteField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property pwdStatus() As Long
            Get
                Return Me.pwdStatusField
            End Get
            Set
                Me.pwdStatusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property setType() As String
            Get
                Return Me.setTypeField
            End Get
            Set
                Me.setTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property tandemNumber() As String
            Get
                Return Me.tandemNumberField
            End Get
            Set
                Me.tandemNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property vmailNumber() As String
            Get
                Return Me.vmailNumberField
            End Get
            Set
                Me.vmailNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property vmailType() As String
            Get
                Return Me.vmailTypeField
            End Get
            Set
                Me.vmailTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property emailAddress() As String
            Get
                Return Me.emailAddressField
            End Get
            Set
                Me.emailAddressField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property emailNotificationAddress() As String
            Get
                Return Me.emailNotificationAddressField
            End Get
            Set
                Me.emailNotificationAddressField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property vmailNotificationOptions() As NotifyVoiceMailOptions
            Get
                ' Returns the stored object itself, not a copy, so setting notify, url, attachment
                ' or autodelete on the returned instance changes this profile as well.
                Return Me.vmailNotificationOptionsField
            End Get
            Set
                ' Stores the reference passed in. If one NotifyVoiceMailOptions instance is
                ' assigned to two profiles, a later change to it shows in both.
                Me.vmailNotificationOptionsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property pimphony_type() As Long
            Get
                Return Me.pimphony_typeField
            End Get
            Set
                Me.pimphony_typeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property pimphony_profil() As Long
            Get
                Return Me.pimphony_profilField
            End Get
            Set
                Me.pimphony_profilField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property pimphony_topology() As Long
            Get
                Return Me.pimphony_topologyField
            End Get
            Set
                Me.pimphony_topologyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property pimphony_macAddress() As String
            Get
                Return Me.pimphony_macAddressField
            End Get
            Set
                Me.pimphony_macAddressField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property pimphony_ipAddress() As String
            Get
                Return Me.pimphony_ipAddressField
            End Get
            Set
                Me.pimphony_ipAddressField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property onlineUpdate_enabled() As Long
            Get
                Return Me.onlineUpdate_enabledField
            End Get
            Set
                Me.onlineUpdate_enabledField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property onlineUpdate_byUser() As Long
            Get
                Return Me.onlineUpdate_byUserField
            End Get
            Set
                Me.onlineUpdate_byUserField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property onlineUpdate_check() As Long
            Get
                Return Me.onlineUpdate_checkField
            End Get
            Set
                Me.onlineUpdate_checkField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property onlineUpdate_auto() As Long
            Get
                Return Me.onlineUpdate_autoField
            End Get
            Set
                Me.onlineUpdate_autoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property onlineUpdate_toBeUpdated() As Long
            Get
                Return Me.onlineUpdate_toBeUpdatedField
            End Get
            Set
                Me.onlineUpdate_toBeUpdatedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property pimphony_installedVersion() As String
            Get
                Return Me.pimphony_installedVersionField
            End Get
            Set
                Me.pimphony_installedVersionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property pimphony_currentVersion() As String
            Get
                Return Me.pimphony_currentVersionField
            End Get
            Set
                Me.pimphony_currentVersionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property pimphony_state() As Long
            Get
                Return Me.pimphony_stateField
            End Get
            Set
                Me.pimphony_stateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property nomadic() As Long
            Get
                Return Me.nomadicField
            End Get
            Set
                Me.nomadicField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property callNotificationOptions() As NotifyCallLogOptions
            Get
                ' Same reference semantics as vmailNotificationOptions: the caller gets the stored
                ' NotifyCallLogOptions instance, and edits to it change this profile.
                Return Me.callNotificationOptionsField
            End Get
            Set
                Me.callNotificationOptionsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property user_state() As Long
            Get
                Return Me.user_stateField
            End Get
            Set
                Me.user_stateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property mobilePhoneNumber() As String
            Get
                Return Me.mobilePhoneNumberField
            End Get
            Set
                Me.mobilePhoneNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property homePhoneNumber() As String
            Get
                Return Me.homePhoneNumberField
            End Get
            Set
                Me.homePhoneNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property otherPhoneNumber() As String
            Get
                Return Me.otherPhoneNumberField
            End Get
            Set
                Me.otherPhoneNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property rights() As Long
            Get
                Return Me.rightsField
            End Get
            Set
                Me.rightsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property extension1() As String
            Get
                Return Me.extension1Field
            End Get
            Set
                Me.extension1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property extension2() As String
            Get
                Return Me.extension2Field
            End Get
            Set
                Me.extension2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property extension3() As String
            Get
                Return Me.extension3Field
            End Get
            Set
                Me.extension3Field = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="xmlapi.alcatel.com/oxo/types")>  _
    Partial Public Class NotifyVoiceMailOptions
        
        ''' <summary>
        ''' Four independent flags, all False on a new instance. Nothing ties them together, so
        ''' attachment or autodelete can be True while notify is False.
        ''' </summary>
        Private notifyField As Boolean
        
        Private urlField As Boolean
        
        Private attachmentField As Boolean
        
        Private autodeleteField As Boolean
        
        '''<remarks/>
        Public Property notify() As Boolean
            Get
                Return Me.notifyField
            End Get
            Set
                Me.notifyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property url() As Boolean
            Get
                Return Me.urlField
            End Get
            Set
                Me.urlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property attachment() As Boolean
            Get
                Return Me.attachmentField
            End Get
            Set
                Me.attachmentField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property autodelete() As Boolean
            Get
                Return Me.autodeleteField
            End Get
            Set
                Me.autodeleteField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="xmlapi.alcatel.com/oxo/types")>  _
    Partial Public Class NotifyCallLogOptions
        
        ''' <summary>
        ''' Six independent flags, all False on a new instance. incoming and outgoing are separate
        ''' fields, and so are internal and external, so both of a pair can be True or both False at
        ''' once. Nothing here treats them as exclusive or checks notify before the others.
        ''' </summary>
        Private notifyField As Boolean
        
        Private incomingField As Boolean
        
        Private outgoingField As Boolean
        
        Private internalField As Boolean
        
        Private externalField As Boolean
        
        Private unansweredField As Boolean
        
        '''<remarks/>
        Public Property notify() As Boolean
            Get
                Return Me.notifyField
            End Get
            Set
                Me.notifyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property incoming() As Boolean
            Get
                Return Me.incomingField
            End Get
            Set
                Me.incomingField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property outgoing() As Boolean
            Get
                Return Me.outgoingField
            End Get
            Set
                Me.outgoingField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property internal() As Boolean
            Get
                Return Me.internalField
            End Get
            Set
                Me.internalField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property external() As Boolean
            Get
                Return Me.externalField
            End Get
            Set
                Me.externalField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property unanswered() As Boolean
            Get
                Return Me.unansweredField
            End Get
            Set
                Me.unansweredField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="xmlapi.alcatel.com/oxo/types")>  _
    Partial Public Class OXOuserProfileResult
        
        ''' <summary>
        ''' The status and the profile are separate fields that both start as Nothing, and nothing
        ''' in the class links them. A reader must test oxoUserProfile for Nothing before using its
        ''' members, regardless of what status holds.
        ''' </summary>
        Private statusField As RallarexStatus
        
        Private oxoUserProfileField As OXOuserProfile
        
        '''<remarks/>
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property oxoUserProfile() As OXOuserProfile
            Get
                Return Me.oxoUserProfileField
            End Get
            Set
                Me.oxoUserProfileField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="xmlapi.alcatel.com/oxo/types")>  _
    Partial Public Class getOXOuserProfileInvoke
        
        ''' <summary>
        ''' Request wrapper: a session string plus the login name to look up. Each Invoke type
        ''' declares its own sessionId, so the session value has to be assigned to every request
        ''' object separately.
        ''' </summary>
        Private sessionIdField As String
        
        Private loginNameField As String
        
        '''<remarks/>
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property loginName() As String
            Get
                Return Me.loginNameField
            End Get
            Set
                Me.loginNameField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="xmlapi.alcatel.com/oxo/types")>  _
    Partial Public Class setOXOTimeInvoke
        
        Private sessionIdField As String
        
        ''' <summary>
        ''' Date is a value type, so this starts at Date.MinValue rather than Nothing, and a request
        ''' built without assigning OXOTime carries that value. The setter stores the Date
        ''' unchanged, Kind included, so any time zone conversion must happen before assignment.
        ''' </summary>
        Private oXOTimeField As Date
        
        '''<remarks/>
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OXOTime() As Date
            Get
                Return Me.oXOTimeField
            End Get
            Set
                Me.oXOTimeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="xmlapi.alcatel.com/oxo/types")>  _
    Partial Public Class OXOTimeResult
        
        ''' <summary>
        ''' Clock result. OXOTime has the same name and Date type as in setOXOTimeInvoke, so a value
        ''' read here can be assigned to a new request directly.
        ''' </summary>
        Private statusField As RallarexStatus
        
        ''' <summary>
        ''' Unassigned, this holds Date.MinValue. Is Nothing cannot be used on a Date, and comparing
        ''' with = Nothing is the same as comparing with Date.MinValue, so that comparison is the
        ''' way to see the field was never filled.
        ''' </summary>
        Private oXOTimeField As Date
        
        ''' <summary>
        ''' Held as text, not as a TimeSpan. The SoapElement attribute on OXODiffTime is the only
        ''' member-level serialization attribute in these types, and it marks the value as an XML
        ''' Schema duration, whose lexical form looks like PT1H30M for one hour thirty minutes.
        ''' Converting is left to the caller; for instance,
        ''' System.Xml.XmlConvert.ToTimeSpan("PT1H30M") gives 01:30:00.
        ''' </summary>
        Private oXODiffTimeField As String
        
        '''<remarks/>
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OXOTime() As Date
            Get
                Return Me.oXOTimeField
            End Get
            Set
                Me.oXOTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="duration")>  _
        Public Property OXODiffTime() As String
            Get
                ' Returns the stored string as is. XmlConvert.ToTimeSpan throws on Nothing or an
                ' empty string, so check for both before converting.
                Return Me.oXODiffTimeField
            End Get
            Set
                ' No format check is made: any string is stored, even one that is not a valid
                ' duration.
                Me.oXODiffTimeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="xmlapi.alcatel.com/oxo/types")>  _
    Partial Public Class OXOGlobalPropertiesInvoke
        
        ''' <summary>
        ''' Write request for system-wide settings: a session string plus one OXOGlobalProperties
        ''' object. That object is Nothing until assigned and is stored by reference, so changes
        ''' made to it after assignment are visible through this wrapper.
        ''' </summary>
        Private sessionIdField As String
        
        Private oxoGlobalPropertiesField As OXOGlobalProperties
        
        '''<remarks/>
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property oxoGlobalProperties() As OXOGlobalProperties
            Get
                Return Me.oxoGlobalPropertiesField
            End Get
            Set
                Me.oxoGlobalPropertiesField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="xmlapi.alcatel.com/oxo/types")>  _
    Partial Public Class OXOGlobalProperties
        
        ''' <summary>
        ''' System-wide settings. guid is kept as a String, not parsed into System.Guid, so text in
        ''' any form is stored, including text that is not a GUID.
        ''' </summary>
        Private guidField As String
        
        Private nameField As String
        
        Private ipAddressField As String
        
        ''' <summary>
        ''' Ports are Long with no range check, so a value outside 0 to 65535 is stored without
        ''' complaint.
        ''' </summary>
        Private httpPortField As Long
        
        Private httpsPortField As Long
        
        Private siteTypeField As Long
        
        ''' <summary>
        ''' Starts at Date.MinValue, like every Date field in these types. With no separate flag,
        ''' that default is the only sign that no date was assigned; syncInfo beside it is free
        ''' text.
        ''' </summary>
        Private lastSyncDateField As Date
        
        Private syncInfoField As String
        
        Private localPbkStateField As Long
        
        Private modemNumberField As String
        
        Private v24portField As Long
        
        ''' <summary>
        ''' Version and release values are text. getAPIVersionCompletedEventArgs.Result also yields
        ''' a String, so the two can be compared directly, but only as text, where order is by
        ''' character and not by number.
        ''' </summary>
        Private api_versionField As String
        
        Private oxo_releaseField As String
        
        Private oxo_cpuidField As String
        
        ''' <summary>
        ''' onlineUpdate_url, onlineUpdate_oneTouchUpdate, onlineUpdate_path and onlineUpdate_lan
        ''' exist only at this level; OXOuserProfile has no per-user field with these names.
        ''' </summary>
        Private onlineUpdate_urlField As String
        
        ''' <summary>
        ''' System defaults that match the profile's onlineUpdate_enabled, byUser, check and auto.
        ''' Both sides are Long, so copying a default into a profile is a plain assignment with no
        ''' conversion.
        ''' </summary>
        Private defaultOnlineUpdate_enabledField As Long
        
        Private defaultOnlineUpdate_byUserField As Long
        
        Private defaultOnlineUpdate_checkField As Long
        
        Private defaultOnlineUpdate_autoField As Long
        
        Private onlineUpdate_oneTouchUpdateField As Long
        
        Private onlineUpdate_pathField As String
        
        Private onlineUpdate_lanField As Long
        
        Private pimphony_lastVersionField As String
        
        ''' <summary>
        ''' The notification defaults are single Long values, while each profile holds
        ''' NotifyVoiceMailOptions and NotifyCallLogOptions objects with separate Boolean flags. No
        ''' member of these types converts between the number and the flags, so code that copies a
        ''' default into a profile has to do that conversion itself.
        ''' </summary>
        Private defaultVmailNotificationOptionsField As Long
        
        Private defaultCallNotificationOptionsField As Long
        
        Private defaultPimphony_profilField As Long
        
        Private defaultPimphony_topologyField As Long
        
        ''' <summary>
        ''' Contact details are stored as free text with no format checks. Phone and fax are
        ''' Strings, not numbers, so leading zeros and plus signs are kept.
        ''' </summary>
        Private oxo_customerIDNameField As String
        
        Private oxo_customerIDAddressField As String
        
        Private oxo_customerIDPersonField As String
        
        Private oxo_customerPhoneField As String
        
        Private oxo_customerFaxField As String
        
        Private vmailNotification_serverField As String
        
        ''' <summary>
        ''' Long, not Boolean. In a file with Option Strict Off, as this one is, an If test on it
        ''' converts it implicitly, so any nonzero value counts as True: 2 or -1 as well as 1.
        ''' </summary>
        Private vmailNotification_inServiceField As Long
        
        Private voIpBoardAddressField As String
        
        ''' <summary>
        ''' Array field, Nothing until assigned; Nothing and an empty array are distinct values. The
        ''' property returns this array itself, so a caller that changes an element changes this
        ''' object's state; Clone gives an independent copy.
        ''' </summary>
        Private availableLanguagesField() As String
        
        Private extension1Field As String
        
        Private extension2Field As String
        
        Private extension3Field As String
        
        ''' <summary>
        ''' Array of short user records, Nothing until assigned. For Each over Nothing throws
        ''' NullReferenceException, so code that loops over shortOXOUser must check for Nothing
        ''' first.
        ''' </summary>
        Private shortOXOUserField() As ShortOXOUser
        
        '''<remarks/>
        Public Property guid() As String
            Get
                Return Me.guidField
            End Get
            Set
                Me.guidField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ipAddress() As String
            Get
                Return Me.ipAddressField
            End Get
            Set
                Me.ipAddressField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property httpPort() As Long
            Get
                Return Me.httpPortField
            End Get
            Set
                Me.httpPortField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property httpsPort() As Long
            Get
                Return Me.httpsPortField
            End Get
            Set
                Me.httpsPortField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property siteType() As Long
            Get
                Return Me.siteTypeField
            End Get
            Set
                Me.siteTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property lastSyncDate() As Date
            Get
                Return Me.lastSyncDateField
            End Get
            Set
                Me.lastSyncDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property syncInfo() As String
            Get
                Return Me.syncInfoField
            End Get
            Set
                Me.syncInfoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property localPbkState() As Long
            Get
                Return Me.localPbkStateField
            End Get
            Set
                Me.localPbkStateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property modemNumber() As String
            Get
                Return Me.modemNumberField
            End Get
            Set
                Me.modemNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property v24port() As Long
            Get
                Return Me.v24portField
            End Get
            Set
                Me.v24portField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property api_version() As String
            Get
                Return Me.api_versionField
            End Get
            Set
                Me.api_versionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property oxo_release() As String
            Get
                Return Me.oxo_releaseField
            End Get
            Set
                Me.oxo_releaseField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property oxo_cpuid() As String
            Get
                Return Me.oxo_cpuidField
            End Get
            Set
                Me.oxo_cpuidField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property onlineUpdate_url() As String
            Get
                Return Me.onlineUpdate_urlField
            End Get
            Set
                Me.onlineUpdate_urlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property defaultOnlineUpdate_enabled() As Long
            Get
                Return Me.defaultOnlineUpdate_enabledField
            End Get
            Set
                Me.defaultOnlineUpdate_enabledField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property defaultOnlineUpdate_byUser() As Long
            Get
                Return Me.defaultOnlineUpdate_byUserField
            End Get
            Set
                Me.defaultOnlineUpdate_byUserField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property defaultOnlineUpdate_check() As Long
            Get
                Return Me.defaultOnlineUpdate_checkField
            End Get
            Set
                Me.defaultOnlineUpdate_checkField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property defaultOnlineUpdate_auto() As Long
            Get
                Return Me.defaultOnlineUpdate_autoField
            End Get
            Set
                Me.defaultOnlineUpdate_autoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property onlineUpdate_oneTouchUpdate() As Long
            Get
                Return Me.onlineUpdate_oneTouchUpdateField
            End Get
            Set
                Me.onlineUpdate_oneTouchUpdateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property onlineUpdate_path() As String
            Get
                Return Me.onlineUpdate_pathField
            End Get
            Set
                Me.onlineUpdate_pathField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property onlineUpdate_lan() As Long
            Get
                Return Me.onlineUpdate_lanField
            End Get
            Set
                Me.onlineUpdate_lanField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property pimphony_lastVersion() As String
            Get
                Return Me.pimphony_lastVersionField
            End Get
            Set
                Me.pimphony_lastVersionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property defaultVmailNotificationOptions() As Long
            Get
                Return Me.defaultVmailNotificationOptionsField
            End Get
            Set
                Me.defaultVmailNotificationOptionsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property defaultCallNotificationOptions() As Long
            Get
                Return Me.defaultCallNotificationOptionsField
            End Get
            Set
                Me.defaultCallNotificationOptionsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property defaultPimphony_profil() As Long
            Get
                Return Me.defaultPimphony_profilField
            End Get
            Set
                Me.defaultPimphony_profilField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property defaultPimphony_topology() As Long
            Get
                Return Me.defaultPimphony_topologyField
            End Get
            Set
                Me.defaultPimphony_topologyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property oxo_customerIDName() As String
            Get
                Return Me.oxo_customerIDNameField
            End Get
            Set
                Me.oxo_customerIDNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property oxo_customerIDAddress() As String
            Get
                Return Me.oxo_customerIDAddressField
            End Get
            Set
                Me.oxo_customerIDAddressField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property oxo_customerIDPerson() As String
            Get
                Return Me.oxo_customerIDPersonField
            End Get
            Set
                Me.oxo_customerIDPersonField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property oxo_customerPhone() As String
            Get
                Return Me.oxo_customerPhoneField
            End Get
            Set
                Me.oxo_customerPhoneField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property oxo_customerFax() As String
            Get
                Return Me.oxo_customerFaxField
            End Get
            Set
                Me.oxo_customerFaxField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property vmailNotification_server() As String
            Get
                Return Me.vmailNotification_serverField
            End Get
            Set
                Me.vmailNotification_serverField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property vmailNotification_inService() As Long
            Get
                Return Me.vmailNotification_inServiceField
            End Get
            Set
                Me.vmailNotification_inServiceField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property voIpBoardAddress() As String
            Get
                Return Me.voIpBoardAddressField
            End Get
            Set
                Me.voIpBoardAddressField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property availableLanguages() As String()
            Get
                Return Me.availableLanguagesField
            End Get
            Set
                ' Stores the caller's array without copying, so later changes the caller makes to
                ' that array are seen here too.
                Me.availableLanguagesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property extension1() As String
            Get
                Return Me.extension1Field
            End Get
            Set
                Me.extension1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property extension2() As String
            Get
                Return Me.extension2Field
            End Get
            Set
                Me.extension2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property extension3() As String
            Get
                Return Me.extension3Field
            End Get
            Set
                Me.extension3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property shortOXOUser() As ShortOXOUser()
            Get
                ' Returns the same array instance on each read. Its elements are ShortOXOUser
                ' references, so editing a returned element edits the record held here.
                Return Me.shortOXOUserField
            End Get
            Set
                ' Accepts the array as is, including any Nothing entries inside it; no element is
                ' checked or copied.
                Me.shortOXOUserField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="xmlapi.alcatel.com/oxo/types")>  _
    Partial Public Class ShortOXOUser
        
        ''' <summary>
        ''' Reduced user record: the first eight fields of OXOuserProfile, name through pwdStatus,
        ''' with the same names and types, followed by the three extension strings. The shared
        ''' fields are declared separately in each class, so copying between them is done field by
        ''' field.
        ''' </summary>
        Private nameField As String
        
        Private name2Field As String
        
        Private firstNameField As String
        
        Private firstName2Field As String
        
        Private loginNameField As String
        
        Private mainNumberField As String
        
        Private siteField As String
        
        ''' <summary>
        ''' A Long starting at 0, matching OXOuserProfile.pwdStatus in type, so values from a short
        ''' record and a full profile can be compared with =.
        ''' </summary>
        Private pwdStatusField As Long
        
        Private extension1Field As String
        
        Private extension2Field As String
        
        Private extension3Field As String
        
        '''<remarks/>
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property name2() As String
            Get
                Return Me.name2Field
            End Get
            Set
                Me.name2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property firstName() As String
            Get
                Return Me.firstNameField
            End Get
            Set
                Me.firstNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property firstName2() As String
            Get
                Return Me.firstName2Field
            End Get
            Set
                Me.firstName2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property loginName() As String
            Get
                Return Me.loginNameField
            End Get
            Set
                Me.loginNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property mainNumber() As String
            Get
                Return Me.mainNumberField
            End Get
            Set
                Me.mainNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property site() As String
            Get
                Return Me.siteField
            End Get
            Set
                Me.siteField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property pwdStatus() As Long
            Get
                Return Me.pwdStatusField
            End Get
            Set
                Me.pwdStatusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property extension1() As String
            Get
                Return Me.extension1Field
            End Get
            Set
                Me.extension1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property extension2() As String
            Get
                Return Me.extension2Field
            End Get
            Set
                Me.extension2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property extension3() As String
            Get
                Return Me.extension3Field
            End Get
            Set
                Me.extension3Field = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getOXOGlobalPropertiesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results of the asynchronous call, kept by reference exactly as passed. Result reads
        ''' only element 0; any further elements are ignored.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so code outside the assembly cannot construct these arguments.
        ''' DebuggerStepThrough on the class makes the debugger step over this constructor and
        ''' Result rather than into them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passing exception and cancelled to AsyncCompletedEventArgs is what lets Result
            ' refuse later. The base class exposes them as Error and Cancelled and checks them in
            ' RaiseExceptionIfNecessary.
            MyBase.New(exception, cancelled, userState)
            ' No length check is made here. An empty or Nothing array is accepted and fails only
            ' when Result is read, with IndexOutOfRangeException or NullReferenceException.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As OXOGlobalPropertiesResult
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when
                ' the call failed, and an InvalidOperationException when it was cancelled. Only
                ' when neither holds does the next line read the array.
                Me.RaiseExceptionIfNecessary
                ' The conversion runs again on every read and nothing is cached, so reading Result
                ' twice repeats both the check and the conversion.
                Return CType(Me.results(0),OXOGlobalPropertiesResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class setOXOGlobalPropertiesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As RallarexStatus
            Get
                Me.RaiseExceptionIfNecessary
                ' Reading and writing the global properties give different result types: this
                ' write yields a RallarexStatus, while
                ' getOXOGlobalPropertiesCompletedEventArgs.Result is an OXOGlobalPropertiesResult.
                ' One handler therefore cannot serve both.
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getOXOTimeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As OXOTimeResult
            Get
                Me.RaiseExceptionIfNecessary
                ' OXOTimeResult is a class, so this is a reference cast. Nothing in element 0
                ' makes Result return Nothing, and an object of another class throws
                ' InvalidCastException.
                Return CType(Me.results(0),OXOTimeResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class setOXOTimeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Checked before the conversion, so a cancelled clock update throws
                ' InvalidOperationException instead of returning a status.
                Me.RaiseExceptionIfNecessary
                ' The set call for the clock returns RallarexStatus, the same type as the other set
                ' calls except the profile one.
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getOXOUserProfileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As OXOuserProfileResult
            Get
                Me.RaiseExceptionIfNecessary
                ' Each read returns the same OXOuserProfileResult instance stored in the array, so
                ' changes a handler makes to its oxoUserProfile are seen by any later reader of
                ' Result.
                Return CType(Me.results(0),OXOuserProfileResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class setOXOUserProfileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As AdminStatus
            Get
                ' Error and Cancelled, inherited from the base class, can be read without
                ' throwing. Result is the member that raises, so a handler can test them first.
                Me.RaiseExceptionIfNecessary
                ' setOXOUserProfile answers with AdminStatus, not the RallarexStatus the other set
                ' calls return. Code that handles RallarexStatus results cannot take this value
                ' unchanged.
                Return CType(Me.results(0),AdminStatus)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetLicenseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As RallarexGetLicenseResult
            Get
                Me.RaiseExceptionIfNecessary
                ' Each license call has its own result type: this one returns a
                ' RallarexGetLicenseResult, FreeLicenseCompletedEventArgs a RallarexStatus, and
                ' GetLicenseInfoCompletedEventArgs a RallarexLicenseAppInfo. Their handlers are
                ' not interchangeable.
                Return CType(Me.results(0),RallarexGetLicenseResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class FreeLicenseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As RallarexStatus
            Get
                Me.RaiseExceptionIfNecessary
                ' RallarexStatus is also the type of the status fields in OXOuserProfileResult and
                ' OXOTimeResult, so code that inspects those statuses accepts this value
                ' unchanged.
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetLicenseInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As RallarexLicenseAppInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexLicenseAppInfo)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getAPIVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' CType from Object to String goes through the Visual Basic conversion routines
                ' rather than a plain cast. Nothing gives Nothing, a String passes through, and a
                ' boxed number becomes its text, so an Integer 5 in element 0 would come back as
                ' "5" rather than throwing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getNetworkGlobalPropertiesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetNetworkGlobalPropertiesResult
            Get
                Me.RaiseExceptionIfNecessary
                ' Network-wide reads and writes use two distinct result types:
                ' GetNetworkGlobalPropertiesResult here and SetNetworkGlobalPropertiesResult for
                ' the write. The single-system write, by contrast, returns a plain RallarexStatus.
                Return CType(Me.results(0),GetNetworkGlobalPropertiesResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class setNetworkGlobalPropertiesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SetNetworkGlobalPropertiesResult
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SetNetworkGlobalPropertiesResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class addNodeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As AddResult
            Get
                Me.RaiseExceptionIfNecessary
                ' Yields the AddResult stored in element 0 once the error and cancellation check
                ' passes. As with every completion type here, reading Error or Cancelled first
                ' avoids the exception.
                Return CType(Me.results(0),AddResult)
            End Get
        End Property
    End Class
    
End Namespace
