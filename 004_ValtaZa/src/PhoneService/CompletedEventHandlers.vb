Namespace PhoneService

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub e_callStateCompletedEventHandler(ByVal sender As Object, ByVal e As e_callStateCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub e_nomadeStateCompletedEventHandler(ByVal sender As Object, ByVal e As e_nomadeStateCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub e_personalAttendantStateCompletedEventHandler(ByVal sender As Object, ByVal e As e_personalAttendantStateCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub e_phoneStaticState2CompletedEventHandler(ByVal sender As Object, ByVal e As e_phoneStaticState2CompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub e_phoneStaticStateCompletedEventHandler(ByVal sender As Object, ByVal e As e_phoneStaticStateCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub e_unanswdCallNotifCompletedEventHandler(ByVal sender As Object, ByVal e As e_unanswdCallNotifCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getCallCapabilitiesCompletedEventHandler(ByVal sender As Object, ByVal e As getCallCapabilitiesCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getCallInfoCompletedEventHandler(ByVal sender As Object, ByVal e As getCallInfoCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getCallLogCompletedEventHandler(ByVal sender As Object, ByVal e As getCallLogCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getCallRecordCapabilitiesCompletedEventHandler(ByVal sender As Object, ByVal e As getCallRecordCapabilitiesCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getCallStateCompletedEventHandler(ByVal sender As Object, ByVal e As getCallStateCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getCurrentCallCapabilitiesCompletedEventHandler(ByVal sender As Object, ByVal e As getCurrentCallCapabilitiesCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getDeviceStatusCompletedEventHandler(ByVal sender As Object, ByVal e As getDeviceStatusCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getDynamicRoutingCompletedEventHandler(ByVal sender As Object, ByVal e As getDynamicRoutingCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getNbUnansweredCallCompletedEventHandler(ByVal sender As Object, ByVal e As getNbUnansweredCallCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getNomadicStateCompletedEventHandler(ByVal sender As Object, ByVal e As getNomadicStateCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getPersonalAttendantCompletedEventHandler(ByVal sender As Object, ByVal e As getPersonalAttendantCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getPhoneBookCompletedEventHandler(ByVal sender As Object, ByVal e As getPhoneBookCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getPhoneCapabilitiesCompletedEventHandler(ByVal sender As Object, ByVal e As getPhoneCapabilitiesCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getPhoneSetProgrammingCapabilitiesCompletedEventHandler(ByVal sender As Object, ByVal e As getPhoneSetProgrammingCapabilitiesCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getRecordStateCompletedEventHandler(ByVal sender As Object, ByVal e As getRecordStateCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getSDKCompletedEventHandler(ByVal sender As Object, ByVal e As getSDKCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getStaticStateCompletedEventHandler(ByVal sender As Object, ByVal e As getStaticStateCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getTelephonyCapabilitiesCompletedEventHandler(ByVal sender As Object, ByVal e As getTelephonyCapabilitiesCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub groupPickupCompletedEventHandler(ByVal sender As Object, ByVal e As groupPickupCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub holdCallCompletedEventHandler(ByVal sender As Object, ByVal e As holdCallCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub holdCurrentCallCompletedEventHandler(ByVal sender As Object, ByVal e As holdCurrentCallCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub invokeCallBackDuringCallCompletedEventHandler(ByVal sender As Object, ByVal e As invokeCallBackDuringCallCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub invokeIntrudeDuringCallCompletedEventHandler(ByVal sender As Object, ByVal e As invokeIntrudeDuringCallCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub loginCompletedEventHandler(ByVal sender As Object, ByVal e As loginCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub logoutCompletedEventHandler(ByVal sender As Object, ByVal e As logoutCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub makeCallCompletedEventHandler(ByVal sender As Object, ByVal e As makeCallCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub modifyCallLogCompletedEventHandler(ByVal sender As Object, ByVal e As modifyCallLogCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub modifySDKCompletedEventHandler(ByVal sender As Object, ByVal e As modifySDKCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub nomadLoginCompletedEventHandler(ByVal sender As Object, ByVal e As nomadLoginCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub nomadLogoutCompletedEventHandler(ByVal sender As Object, ByVal e As nomadLogoutCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub notifyCallLogCompletedEventHandler(ByVal sender As Object, ByVal e As notifyCallLogCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub pauseRecordCompletedEventHandler(ByVal sender As Object, ByVal e As pauseRecordCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub pickupCallCompletedEventHandler(ByVal sender As Object, ByVal e As pickupCallCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub reconnectCallCompletedEventHandler(ByVal sender As Object, ByVal e As reconnectCallCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub sendDTMFCompletedEventHandler(ByVal sender As Object, ByVal e As sendDTMFCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub setDoNotDisturbStateCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub setForwardStateCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub setPersonalAttendantCompletedEventHandler(ByVal sender As Object, ByVal e As setPersonalAttendantCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub startRecordCompletedEventHandler(ByVal sender As Object, ByVal e As startRecordCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub stopRecordCompletedEventHandler(ByVal sender As Object, ByVal e As stopRecordCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub subscribeCompletedEventHandler(ByVal sender As Object, ByVal e As subscribeCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub takeCallCompletedEventHandler(ByVal sender As Object, ByVal e As takeCallCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub takeCurrentCallCompletedEventHandler(ByVal sender As Object, ByVal e As takeCurrentCallCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub transferCallCompletedEventHandler(ByVal sender As Object, ByVal e As transferCallCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub transferCurrentCallCompletedEventHandler(ByVal sender As Object, ByVal e As transferCurrentCallCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub unsubscribeCompletedEventHandler(ByVal sender As Object, ByVal e As unsubscribeCompletedEventArgs)

End Namespace
