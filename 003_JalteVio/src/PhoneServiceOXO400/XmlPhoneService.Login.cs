/*
 * Client-side SOAP RPC proxy calls that log a session into and out of the phone service, built on
 * the base protocol class's Invoke family. login can be called three ways: blocking, as a
 * Begin/End pair around one IAsyncResult, or through loginAsync, which hands completion to a
 * cached SendOrPostCallback that raises loginCompleted. Each call wraps its single argument in a
 * one-element object array and casts result element 0 to the declared return type. The completion
 * events declared first let callers subscribe to results of event-based asynchronous operations.
 */
#pragma warning disable 1591

namespace JalteVio.PhoneServiceOXO400 {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    public partial class XmlPhoneService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Plain multicast events with no handler attached by default; a caller subscribes before
        /// starting the matching asynchronous call to receive its result.
        /// </summary>
        public event groupPickupCompletedEventHandler groupPickupCompleted;

        public event getCallInfoCompletedEventHandler getCallInfoCompleted;

        public event getCallCapabilitiesCompletedEventHandler getCallCapabilitiesCompleted;

        public event getCurrentCallCapabilitiesCompletedEventHandler getCurrentCallCapabilitiesCompleted;

        public event getCallStateCompletedEventHandler getCallStateCompleted;

        public event getDeviceStatusCompletedEventHandler getDeviceStatusCompleted;

        public event getPhoneSetProgrammingCapabilitiesCompletedEventHandler getPhoneSetProgrammingCapabilitiesCompleted;

        public event setForwardStateCompletedEventHandler setForwardStateCompleted;

        public event setDoNotDisturbStateCompletedEventHandler setDoNotDisturbStateCompleted;

        public event activatePersonalAttendantCompletedEventHandler activatePersonalAttendantCompleted;

        public event cancelPersonalAttendantCompletedEventHandler cancelPersonalAttendantCompleted;

        public event getPersonalAttendantCompletedEventHandler getPersonalAttendantCompleted;

        public event setPersonalAttendantCompletedEventHandler setPersonalAttendantCompleted;

        public event e_callStateCompletedEventHandler e_callStateCompleted;

        public event e_phoneStaticStateCompletedEventHandler e_phoneStaticStateCompleted;

        public event e_nomadeStateCompletedEventHandler e_nomadeStateCompleted;

        public event e_personalAttendantStateCompletedEventHandler e_personalAttendantStateCompleted;

        public event e_unanswdCallNotifCompletedEventHandler e_unanswdCallNotifCompleted;

        public event e_callChangeCompletedEventHandler e_callChangeCompleted;

        public event getCallRecordCapabilitiesCompletedEventHandler getCallRecordCapabilitiesCompleted;

        public event startRecordCompletedEventHandler startRecordCompleted;

        public event stopRecordCompletedEventHandler stopRecordCompleted;

        public event pauseRecordCompletedEventHandler pauseRecordCompleted;

        public event continueRecordCompletedEventHandler continueRecordCompleted;

        public event cancelRecordCompletedEventHandler cancelRecordCompleted;

        public event getRecordStateCompletedEventHandler getRecordStateCompleted;

        /// <summary>
        /// Request and response share one namespace, so the serializer expects both the outgoing
        /// call and the reply element under it.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("login", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        public RallarexLogonResult login(UserLogin invoke) {
            // Invoke blocks until the reply arrives; a SOAP fault surfaces as an exception rather
            // than as a result element.
            object[] results = this.Invoke("login", new object[] {
                        invoke});
            return ((RallarexLogonResult)(results[0]));
        }
        
        /// <summary>
        /// Returns at once; the caller must later pass the returned IAsyncResult to Endlogin to
        /// collect the result or see the error.
        /// </summary>
        public System.IAsyncResult Beginlogin(UserLogin invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("login", new object[] {
                        invoke}, callback, asyncState);
        }
        
        public RallarexLogonResult Endlogin(System.IAsyncResult asyncResult) {
            // EndInvoke waits if the call is still pending, so calling Endlogin early blocks
            // instead of failing.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexLogonResult)(results[0]));
        }
        
        public void loginAsync(UserLogin invoke) {
            this.loginAsync(invoke, null);
        }
        
        public void loginAsync(UserLogin invoke, object userState) {
            // The delegate is created on the first call and reused afterwards, so overlapping
            // calls share one callback and are told apart only by userState.
            if ((this.loginOperationCompleted == null)) {
                this.loginOperationCompleted = new System.Threading.SendOrPostCallback(this.OnloginOperationCompleted);
            }
            this.InvokeAsync("login", new object[] {
                        invoke}, this.loginOperationCompleted, userState);
        }

        private void OnloginOperationCompleted(object arg) {
            // With no subscriber the completion, including any error or cancellation, is dropped
            // without notice.
            if ((this.loginCompleted != null)) {
                InvokeCompletedEventArgs args = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.loginCompleted(this, new loginCompletedEventArgs(args.Results, args.Error, args.Cancelled, args.UserState));
            }
        }
        
        /// <summary>
        /// logout has only a blocking form here: the session id string is the sole RPC parameter
        /// and result element 0 is cast to RallarexStatus.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("logout", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        public RallarexStatus logout(string sessionId) {
            object[] results = this.Invoke("logout", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
    }
}

#pragma warning restore 1591
