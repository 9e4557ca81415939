' Declares the enumerations and completion-event delegate types for the OXO web service client.
' Every enum is bound through SoapType to an OXO types namespace string that lacks the scheme
' prefix the phone and messaging namespaces carry. Same-named enums here and in PhoneService, such
' as RallarexForwardTargetType, therefore serialize into different XML namespaces and cannot stand
' in for one another on the wire. SiteTypeFlags and TopologyType carry the Flags attribute, so
' their values combine bitwise. Each delegate is the handler signature for one operation's
' completed event; dummyOperation uses the plain AsyncCompletedEventArgs and so carries no result.
Namespace OxoService

    '''<remarks/>
    <System.Serializable(),
     System.Xml.Serialization.SoapType([Namespace]:="xmlapi.alcatel.com/oxo/types"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")>
    Public Enum RallarexForwardTargetType
        ''' <summary>
        ''' Names and values match PhoneService.RallarexForwardTargetType, so a CType between them
        ''' keeps the meaning. NONE, at 0, is what an unset field sends.
        ''' </summary>
        NONE = 0
        NUMBER = 1
        VOICE_MAIL = 2
        TEXT_MESSAGE = 3
    End Enum

    '''<remarks/>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233"),
     System.Xml.Serialization.SoapType([Namespace]:="xmlapi.alcatel.com/oxo/types")>
    Public Enum RallarexForwardType
        ''' <summary>
        ''' This matches PhoneService.RallarexForwardType. Values 0 to 2 line up numerically with
        ''' PhoneService.ForwardType, but ON_NO_ANSWER (3) has no member there.
        ''' </summary>
        NO_FORWARD = 0
        IMMEDIATE = 1
        ON_BUSY = 2
        ON_NO_ANSWER = 3
    End Enum

    '''<remarks/>
    <System.Serializable(),
     System.Xml.Serialization.SoapType([Namespace]:="xmlapi.alcatel.com/oxo/types"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")>
    Public Enum RallarexLicenseResultInfo
        ''' <summary>
        ''' OK is 0, so a default-initialized result field reads as success. Only a value actually
        ''' read from a reply shows whether a license was available.
        ''' </summary>
        OK = 0
        NOLICENSEAVAILABLE = 1
    End Enum

    '''<remarks/>
    <System.Serializable(),
     System.Xml.Serialization.SoapType([Namespace]:="xmlapi.alcatel.com/oxo/types"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")>
    Public Enum RallarexLicenseType
        ''' <summary>
        ''' NORMAL is 0 and is the default; TRYANDBUY is 1.
        ''' </summary>
        NORMAL = 0
        TRYANDBUY = 1
    End Enum

    '''<remarks/>
    <System.Serializable(),
     System.Xml.Serialization.SoapType([Namespace]:="xmlapi.alcatel.com/oxo/types"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")>
    Public Enum RallarexOverflowType
        ''' <summary>
        ''' NO_OVERFLOW is the single member, so 0 is the only defined value. Any other integer cast
        ''' to this type is undefined and cannot be serialized. PhoneService.RallarexOverflowType is
        ''' identical but is a separate type.
        ''' </summary>
        NO_OVERFLOW = 0
    End Enum

    '''<remarks/>
    <System.Serializable(),
     System.Xml.Serialization.SoapType([Namespace]:="xmlapi.alcatel.com/oxo/types"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")>
    Public Enum RallarexProfileType
        ''' <summary>
        ''' Four profiles are numbered 0 to 3, and BASIC is the default. [OPERATOR] escapes the
        ''' Operator keyword and serializes as OPERATOR.
        ''' </summary>
        BASIC = 0
        PRO = 1
        TEAM = 2
        [OPERATOR] = 3
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub FreeLicenseCompletedEventHandler(ByVal sender As Object, ByVal e As FreeLicenseCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub GetLicenseCompletedEventHandler(ByVal sender As Object, ByVal e As GetLicenseCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub GetLicenseInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetLicenseInfoCompletedEventArgs)

    '''<remarks/>
    <System.Serializable(),
     System.Xml.Serialization.SoapType([Namespace]:="xmlapi.alcatel.com/oxo/types"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")>
    Public Enum NomadicMode
        ''' <summary>
        ''' Has the same numbers as PhoneService.NomadMode (0 and 1) but different member names
        ''' (PRIVATE_PHONE against privatePhone). A cast between them keeps the value, while the XML
        ''' text differs.
        ''' </summary>
        PRIVATE_PHONE = 0
        LOCAL = 1
    End Enum

    '''<remarks/>
    <System.Serializable(),
     System.Xml.Serialization.SoapType([Namespace]:="xmlapi.alcatel.com/oxo/types"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233"),
     System.Flags()>
    Public Enum SiteTypeFlags
        ''' <summary>
        ''' Each member is its own bit, so site types combine with Or: SITE_REFERENCE Or SITE_LOCAL
        ''' is 4 + 16 = 20, and (v And SITE_SECONDARY) &lt;&gt; 0 tests one bit. The serializer
        ''' writes a combination as space-separated names, so 20 becomes SITE_REFERENCE SITE_LOCAL.
        ''' No member is 0, so an unset field holds a value with no named flag.
        ''' </summary>
        SITE_MONOSITE = 1
        SITE_STANDALONE = 2
        SITE_REFERENCE = 4
        SITE_SECONDARY = 8
        SITE_LOCAL = 16
    End Enum

    '''<remarks/>
    <System.Serializable(),
     System.Xml.Serialization.SoapType([Namespace]:="xmlapi.alcatel.com/oxo/types"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233"),
     System.Flags()>
    Public Enum TopologyType
        ''' <summary>
        ''' Because of the Flags attribute, 1 Or 2 = 3 is a legal value that serializes as both
        ''' names. As in SiteTypeFlags, no member is 0.
        ''' </summary>
        TOPOLOGY_MONOSITE = 1
        TOPOLOGY_MULTISITE = 2
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub addNodeCompletedEventHandler(ByVal sender As Object, ByVal e As addNodeCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub deleteNodeCompletedEventHandler(ByVal sender As Object, ByVal e As deleteNodeCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub dummyOperationCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getAPIVersionCompletedEventHandler(ByVal sender As Object, ByVal e As getAPIVersionCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getAPIVersionFromAppCompletedEventHandler(ByVal sender As Object, ByVal e As getAPIVersionFromAppCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getNetworkGlobalPropertiesCompletedEventHandler(ByVal sender As Object, ByVal e As getNetworkGlobalPropertiesCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getNetworkGlobalPropertiesFromAppCompletedEventHandler(ByVal sender As Object, ByVal e As getNetworkGlobalPropertiesFromAppCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getOXOGlobalPropertiesCompletedEventHandler(ByVal sender As Object, ByVal e As getOXOGlobalPropertiesCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getOXOGlobalPropertiesFromAppCompletedEventHandler(ByVal sender As Object, ByVal e As getOXOGlobalPropertiesFromAppCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getOXOTimeCompletedEventHandler(ByVal sender As Object, ByVal e As getOXOTimeCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getOXOUserProfileCompletedEventHandler(ByVal sender As Object, ByVal e As getOXOUserProfileCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getOXOUserProfileFromAppCompletedEventHandler(ByVal sender As Object, ByVal e As getOXOUserProfileFromAppCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getOXOUserStateCompletedEventHandler(ByVal sender As Object, ByVal e As getOXOUserStateCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getOXOUserStateFromAppCompletedEventHandler(ByVal sender As Object, ByVal e As getOXOUserStateFromAppCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub setNetworkGlobalPropertiesCompletedEventHandler(ByVal sender As Object, ByVal e As setNetworkGlobalPropertiesCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub setNodeCompletedEventHandler(ByVal sender As Object, ByVal e As setNodeCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub setOXOGlobalPropertiesCompletedEventHandler(ByVal sender As Object, ByVal e As setOXOGlobalPropertiesCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub setOXOTimeCompletedEventHandler(ByVal sender As Object, ByVal e As setOXOTimeCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub setOXOUserProfileCompletedEventHandler(ByVal sender As Object, ByVal e As setOXOUserProfileCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub setOXOUserStateCompletedEventHandler(ByVal sender As Object, ByVal e As setOXOUserStateCompletedEventArgs)

End Namespace
