/*
 * Declares a group of SOAP client operations on XmlPhoneService, each of which sends one
 * RPC-encoded request and returns the value read from either a status or a result element of the
 * reply. Most operations come in up to three forms that share one wire message: a blocking call
 * through Invoke, a Begin/End pair on the IAsyncResult pattern, and an event-based Async call. The
 * Async form routes its completion through a lazily created SendOrPostCallback to a typed
 * Completed event. Calls that act on an existing session take only a sessionId string, while
 * richer requests take a single request object. Each event-based operation keeps its own callback
 * field, which is built once per client instance and then reused.
 */
namespace JalteVio.PhoneServiceOXO400 {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    public partial class XmlPhoneService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public System.IAsyncResult Beginlogout(string sessionId, System.AsyncCallback callback, object asyncState) {
            // Starts the logout request and returns at once without blocking. The operation name
            // string selects the SOAP metadata for the message, so it must match the name of the
            // method that carries the SoapRpcMethod attribute. The callback is invoked by the
            // async request machinery itself; unlike the Async form, it is not posted to the
            // caller's synchronization context.
            return this.BeginInvoke("logout", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus Endlogout(System.IAsyncResult asyncResult) {
            // EndInvoke blocks until the request started by Beginlogout finishes, and it rethrows
            // any transport error or SOAP fault here. The IAsyncResult passed in must therefore
            // come from this client's Beginlogout.
            object[] results = this.EndInvoke(asyncResult);
            // Index 0 holds the deserialized return value. Later entries would hold out or ref
            // parameters, and this operation takes none.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void logoutAsync(string sessionId) {
            // Passes a null user state. The base class tracks pending event-based calls by user
            // state, so a second call started while one with the same state is still pending
            // throws ArgumentException. Running several calls at once needs the overload below
            // with a distinct state object for each call.
            this.logoutAsync(sessionId, null);
        }
        
        /// <remarks/>
        public void logoutAsync(string sessionId, object userState) {
            // The delegate is built on first use and cached in the field, so later logoutAsync
            // calls on this instance reuse one callback instead of allocating a new one each time.
            if ((this.logoutOperationCompleted == null)) {
                this.logoutOperationCompleted = new System.Threading.SendOrPostCallback(this.OnlogoutOperationCompleted);
            }
            // InvokeAsync captures the caller's synchronization context here, so the completion is
            // later posted back to it rather than run on a network thread. With a forms UI
            // context, for example, the handler runs on the UI thread.
            this.InvokeAsync("logout", new object[] {
                        sessionId}, this.logoutOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the completion that InvokeAsync posts for a logout and turns the untyped
        /// argument into the typed event this client exposes.
        /// </summary>
        private void OnlogoutOperationCompleted(object arg) {
            // If nothing has subscribed to logoutCompleted, the outcome is dropped here, errors
            // included. A caller that ignores the event therefore never learns that the call
            // failed.
            if ((this.logoutCompleted != null)) {
                // The base class hands this callback an InvokeCompletedEventArgs, which carries
                // the raw results array, the error, the cancel flag and the user state.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // All four values pass through unchanged, so the handler sees the same userState
                // given to logoutAsync and can match this completion to the call that started it.
                this.logoutCompleted(this, new logoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("subscribe", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus subscribe(SubscribeInvoke invoke) {
            // Invoke serializes the request object as the single RPC part named invoke, sends it,
            // and blocks the calling thread until the reply is read or the client Timeout elapses.
            // A SOAP fault surfaces as a SoapException, and transport failures surface as a
            // WebException.
            object[] results = this.Invoke("subscribe", new object[] {
                        invoke});
            // results[0] is read from the element named by the return attribute, here status, so
            // changing that attribute changes which reply element becomes the returned value.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult Beginsubscribe(SubscribeInvoke invoke, System.AsyncCallback callback, object asyncState) {
            // Sends the same message as subscribe without blocking. The returned IAsyncResult must
            // be handed to Endsubscribe to obtain the status or the error.
            return this.BeginInvoke("subscribe", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus Endsubscribe(System.IAsyncResult asyncResult) {
            // Errors that occur after the request has started are thrown here rather than from
            // Beginsubscribe, so server faults must be handled around this call.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void subscribeAsync(SubscribeInvoke invoke) {
            // Delegates with a null user state, which makes all such subscribe calls share one key
            // for tracking pending operations.
            this.subscribeAsync(invoke, null);
        }
        
        /// <remarks/>
        public void subscribeAsync(SubscribeInvoke invoke, object userState) {
            // The field belongs to subscribe alone, so its completions reach
            // OnsubscribeOperationCompleted and never another operation's handler.
            if ((this.subscribeOperationCompleted == null)) {
                this.subscribeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsubscribeOperationCompleted);
            }
            // The userState travels with the request and comes back unchanged in the completion
            // args. It is also the key that CancelAsync uses to cancel this particular call.
            this.InvokeAsync("subscribe", new object[] {
                        invoke}, this.subscribeOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on the context captured when subscribeAsync was called and raises
        /// subscribeCompleted with typed args.
        /// </summary>
        private void OnsubscribeOperationCompleted(object arg) {
            if ((this.subscribeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The results array is passed whole; when Error is set or Cancelled is true, it
                // should not be relied on for a status.
                this.subscribeCompleted(this, new subscribeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("unsubscribe", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus unsubscribe(string sessionId) {
            // Sends nothing but the session id. Under RPC encoding, the parameter name becomes the
            // part name in the message, so renaming sessionId changes what the server receives.
            object[] results = this.Invoke("unsubscribe", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult Beginunsubscribe(string sessionId, System.AsyncCallback callback, object asyncState) {
            // Begin form of unsubscribe. It reuses the unsubscribe metadata through the operation
            // name, so the request and reply mappings are identical to the blocking call.
            return this.BeginInvoke("unsubscribe", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus Endunsubscribe(System.IAsyncResult asyncResult) {
            // Blocks until the matching Beginunsubscribe finishes, then returns its status or
            // throws its error.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void unsubscribeAsync(string sessionId) {
            // Null-state overload. Concurrent unsubscribe calls need the userState overload with
            // distinct states.
            this.unsubscribeAsync(sessionId, null);
        }
        
        /// <remarks/>
        public void unsubscribeAsync(string sessionId, object userState) {
            // Cached on first use, like the other operations' callbacks.
            if ((this.unsubscribeOperationCompleted == null)) {
                this.unsubscribeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnunsubscribeOperationCompleted);
            }
            // Queues the request and returns at once. The status arrives only through
            // unsubscribeCompleted.
            this.InvokeAsync("unsubscribe", new object[] {
                        sessionId}, this.unsubscribeOperationCompleted, userState);
        }
        
        /// <summary>
        /// Dispatches the unsubscribe completion to subscribers; with none attached, the result is
        /// discarded.
        /// </summary>
        private void OnunsubscribeOperationCompleted(object arg) {
            if ((this.unsubscribeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.unsubscribeCompleted(this, new unsubscribeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getPhoneCapabilities", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public RallarexPhoneCapabilities getPhoneCapabilities(string sessionId) {
            // The response element is "result", not "status", so this returns a capabilities
            // object instead of an RallarexStatus.
            object[] results = this.Invoke("getPhoneCapabilities", new object[] {
                        sessionId});
            // The cast matches the return type declared on this method. If the serializer produced
            // another type here, the cast would throw InvalidCastException.
            return ((RallarexPhoneCapabilities)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetPhoneCapabilities(string sessionId, System.AsyncCallback callback, object asyncState) {
            // Uses the same operation name as the blocking call, so the reply is deserialized with
            // the same result mapping.
            return this.BeginInvoke("getPhoneCapabilities", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexPhoneCapabilities EndgetPhoneCapabilities(System.IAsyncResult asyncResult) {
            // EndInvoke yields the same results layout as Invoke, so index 0 is the capabilities
            // object.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexPhoneCapabilities)(results[0]));
        }
        
        /// <remarks/>
        public void getPhoneCapabilitiesAsync(string sessionId) {
            // Null-state overload for a single pending capabilities request.
            this.getPhoneCapabilitiesAsync(sessionId, null);
        }
        
        /// <remarks/>
        public void getPhoneCapabilitiesAsync(string sessionId, object userState) {
            // One callback per client instance, reused across getPhoneCapabilitiesAsync calls.
            if ((this.getPhoneCapabilitiesOperationCompleted == null)) {
                this.getPhoneCapabilitiesOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetPhoneCapabilitiesOperationCompleted);
            }
            // The capabilities object reaches the caller only through
            // getPhoneCapabilitiesCompleted; this method returns nothing.
            this.InvokeAsync("getPhoneCapabilities", new object[] {
                        sessionId}, this.getPhoneCapabilitiesOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the posted completion into getPhoneCapabilitiesCompletedEventArgs for the
        /// event.
        /// </summary>
        private void OngetPhoneCapabilitiesOperationCompleted(object arg) {
            if ((this.getPhoneCapabilitiesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The sender is this client, which lets one handler serve several client
                // instances.
                this.getPhoneCapabilitiesCompleted(this, new getPhoneCapabilitiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getTelephonyCapabilities", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public RallarexTelephonyCapabilities getTelephonyCapabilities(string sessionId) {
            // Read from the "result" element as RallarexTelephonyCapabilities; the sibling phone call
            // uses a different result type.
            object[] results = this.Invoke("getTelephonyCapabilities", new object[] {
                        sessionId});
            // results[0] comes from the result element, so it is a capabilities object rather than
            // a status.
            return ((RallarexTelephonyCapabilities)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetTelephonyCapabilities(string sessionId, System.AsyncCallback callback, object asyncState) {
            // Asynchronous start of the telephony capabilities query. The IAsyncResult must be
            // passed to EndgetTelephonyCapabilities.
            return this.BeginInvoke("getTelephonyCapabilities", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexTelephonyCapabilities EndgetTelephonyCapabilities(System.IAsyncResult asyncResult) {
            // Errors raised during the request are thrown here.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexTelephonyCapabilities)(results[0]));
        }
        
        /// <remarks/>
        public void getTelephonyCapabilitiesAsync(string sessionId) {
            // Null-state overload; see the userState overload for concurrent use.
            this.getTelephonyCapabilitiesAsync(sessionId, null);
        }
        
        /// <remarks/>
        public void getTelephonyCapabilitiesAsync(string sessionId, object userState) {
            // Lazily created and cached so that repeated calls share one delegate.
            if ((this.getTelephonyCapabilitiesOperationCompleted == null)) {
                this.getTelephonyCapabilitiesOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetTelephonyCapabilitiesOperationCompleted);
            }
            // Completion is posted to the synchronization context captured at this call.
            this.InvokeAsync("getTelephonyCapabilities", new object[] {
                        sessionId}, this.getTelephonyCapabilitiesOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises getTelephonyCapabilitiesCompleted only when a handler is attached.
        /// </summary>
        private void OngetTelephonyCapabilitiesOperationCompleted(object arg) {
            if ((this.getTelephonyCapabilitiesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getTelephonyCapabilitiesCompleted(this, new getTelephonyCapabilitiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("changePassword", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus changePassword(ChangePassword invoke) {
            // The ChangePassword object is written into the SOAP body as it stands. Whatever it
            // carries travels with the request over the transport that the client Url points to.
            object[] results = this.Invoke("changePassword", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginchangePassword(ChangePassword invoke, System.AsyncCallback callback, object asyncState) {
            // Same message as changePassword, started without blocking.
            return this.BeginInvoke("changePassword", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndchangePassword(System.IAsyncResult asyncResult) {
            // Returns the status of the password change, or throws the error from the request.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void changePasswordAsync(ChangePassword invoke) {
            // Null-state overload; two overlapping calls through it conflict on the shared null
            // key.
            this.changePasswordAsync(invoke, null);
        }
        
        /// <remarks/>
        public void changePasswordAsync(ChangePassword invoke, object userState) {
            // Cached per instance, like the other callbacks.
            if ((this.changePasswordOperationCompleted == null)) {
                this.changePasswordOperationCompleted = new System.Threading.SendOrPostCallback(this.OnchangePasswordOperationCompleted);
            }
            // The userState is returned in changePasswordCompletedEventArgs so the caller can tell
            // which change finished.
            this.InvokeAsync("changePassword", new object[] {
                        invoke}, this.changePasswordOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivers the password-change outcome to changePasswordCompleted subscribers.
        /// </summary>
        private void OnchangePasswordOperationCompleted(object arg) {
            if ((this.changePasswordCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled are forwarded, so a handler must check them before using the
                // status.
                this.changePasswordCompleted(this, new changePasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("nomadLogin", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus nomadLogin(NomadLogin invoke) {
            // The NomadLogin object is sent as the invoke part, and only a status comes back from
            // the status element.
            object[] results = this.Invoke("nomadLogin", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginnomadLogin(NomadLogin invoke, System.AsyncCallback callback, object asyncState) {
            // Begin form of nomadLogin; the result is collected with EndnomadLogin.
            return this.BeginInvoke("nomadLogin", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndnomadLogin(System.IAsyncResult asyncResult) {
            // Blocks until the nomad login finishes, then returns its status.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void nomadLoginAsync(NomadLogin invoke) {
            // Null-state overload for nomadLoginAsync.
            this.nomadLoginAsync(invoke, null);
        }
        
        /// <remarks/>
        public void nomadLoginAsync(NomadLogin invoke, object userState) {
            // Built once, then reused for every nomadLoginAsync call on this client.
            if ((this.nomadLoginOperationCompleted == null)) {
                this.nomadLoginOperationCompleted = new System.Threading.SendOrPostCallback(this.OnnomadLoginOperationCompleted);
            }
            // Returns immediately; the outcome arrives through nomadLoginCompleted.
            this.InvokeAsync("nomadLogin", new object[] {
                        invoke}, this.nomadLoginOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the nomad login completion to subscribers, if there are any.
        /// </summary>
        private void OnnomadLoginOperationCompleted(object arg) {
            if ((this.nomadLoginCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.nomadLoginCompleted(this, new nomadLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("nomadLogout", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus nomadLogout(string sessionId) {
            // Sends only the session id, as the other session-scoped operations do, and reads back
            // a status.
            object[] results = this.Invoke("nomadLogout", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginnomadLogout(string sessionId, System.AsyncCallback callback, object asyncState) {
            // Asynchronous start of nomadLogout.
            return this.BeginInvoke("nomadLogout", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndnomadLogout(System.IAsyncResult asyncResult) {
            // Returns the status of the request started by BeginnomadLogout, or throws its error.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void nomadLogoutAsync(string sessionId) {
            // Null-state overload for nomadLogoutAsync.
            this.nomadLogoutAsync(sessionId, null);
        }
        
        /// <remarks/>
        public void nomadLogoutAsync(string sessionId, object userState) {
            // Lazily created callback, kept for the life of the client instance.
            if ((this.nomadLogoutOperationCompleted == null)) {
                this.nomadLogoutOperationCompleted = new System.Threading.SendOrPostCallback(this.OnnomadLogoutOperationCompleted);
            }
            // The status is delivered only through nomadLogoutCompleted.
            this.InvokeAsync("nomadLogout", new object[] {
                        sessionId}, this.nomadLogoutOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the posted completion in nomadLogoutCompletedEventArgs.
        /// </summary>
        private void OnnomadLogoutOperationCompleted(object arg) {
            if ((this.nomadLogoutCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.nomadLogoutCompleted(this, new nomadLogoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getCallLog", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public CallLogResult getCallLog(GetCallLogInvoke invoke) {
            // The GetCallLogInvoke request goes out as the invoke part, and the reply's result
            // element is read back as a CallLogResult rather than a status.
            object[] results = this.Invoke("getCallLog", new object[] {
                        invoke});
            return ((CallLogResult)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetCallLog(GetCallLogInvoke invoke, System.AsyncCallback callback, object asyncState) {
            // Starts the call-log query without blocking; the IAsyncResult must go to
            // EndgetCallLog.
            return this.BeginInvoke("getCallLog", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <remarks/>
        public CallLogResult EndgetCallLog(System.IAsyncResult asyncResult) {
            // Blocks until the query finishes; a fault from the server is thrown here.
            object[] results = this.EndInvoke(asyncResult);
            return ((CallLogResult)(results[0]));
        }
        
        /// <remarks/>
        public void getCallLogAsync(GetCallLogInvoke invoke) {
            // Null-state overload; overlapping call-log queries need distinct user states.
            this.getCallLogAsync(invoke, null);
        }
        
        /// <remarks/>
        public void getCallLogAsync(GetCallLogInvoke invoke, object userState) {
            // Per-instance cached delegate for call-log completions.
            if ((this.getCallLogOperationCompleted == null)) {
                this.getCallLogOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetCallLogOperationCompleted);
            }
            // The CallLogResult reaches the caller only through getCallLogCompleted.
            this.InvokeAsync("getCallLog", new object[] {
                        invoke}, this.getCallLogOperationCompleted, userState);
        }
        
        /// <summary>
        /// Turns the posted completion into getCallLogCompletedEventArgs for subscribers.
        /// </summary>
        private void OngetCallLogOperationCompleted(object arg) {
            if ((this.getCallLogCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getCallLogCompleted(this, new getCallLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getNbUnansweredCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public NbUCallResult getNbUnansweredCall(string sessionId) {
            // Takes only the session id and reads the result element back as an NbUCallResult.
            object[] results = this.Invoke("getNbUnansweredCall", new object[] {
                        sessionId});
            return ((NbUCallResult)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetNbUnansweredCall(string sessionId, System.AsyncCallback callback, object asyncState) {
            // Begin form of getNbUnansweredCall, using the same result mapping.
            return this.BeginInvoke("getNbUnansweredCall", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <remarks/>
        public NbUCallResult EndgetNbUnansweredCall(System.IAsyncResult asyncResult) {
            // Index 0 holds the NbUCallResult, as in the blocking call.
            object[] results = this.EndInvoke(asyncResult);
            return ((NbUCallResult)(results[0]));
        }
        
        /// <remarks/>
        public void getNbUnansweredCallAsync(string sessionId) {
            // Null-state overload for getNbUnansweredCallAsync.
            this.getNbUnansweredCallAsync(sessionId, null);
        }
        
        /// <remarks/>
        public void getNbUnansweredCallAsync(string sessionId, object userState) {
            // Created once and reused across calls on this client.
            if ((this.getNbUnansweredCallOperationCompleted == null)) {
                this.getNbUnansweredCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetNbUnansweredCallOperationCompleted);
            }
            // Queues the request; the NbUCallResult arrives through getNbUnansweredCallCompleted.
            this.InvokeAsync("getNbUnansweredCall", new object[] {
                        sessionId}, this.getNbUnansweredCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises getNbUnansweredCallCompleted when a handler is attached and otherwise drops the
        /// result.
        /// </summary>
        private void OngetNbUnansweredCallOperationCompleted(object arg) {
            if ((this.getNbUnansweredCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getNbUnansweredCallCompleted(this, new getNbUnansweredCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("modifyCallLog", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus modifyCallLog(ModifyCallLog invoke) {
            // The ModifyCallLog object carries the change, and only a status is returned.
            object[] results = this.Invoke("modifyCallLog", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginmodifyCallLog(ModifyCallLog invoke, System.AsyncCallback callback, object asyncState) {
            // Asynchronous start of modifyCallLog.
            return this.BeginInvoke("modifyCallLog", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndmodifyCallLog(System.IAsyncResult asyncResult) {
            // Returns the status of the modification, or throws the error raised by the request.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void modifyCallLogAsync(ModifyCallLog invoke) {
            // Null-state overload for modifyCallLogAsync.
            this.modifyCallLogAsync(invoke, null);
        }
        
        /// <remarks/>
        public void modifyCallLogAsync(ModifyCallLog invoke, object userState) {
            // Cached per instance so repeated calls share the delegate.
            if ((this.modifyCallLogOperationCompleted == null)) {
                this.modifyCallLogOperationCompleted = new System.Threading.SendOrPostCallback(this.OnmodifyCallLogOperationCompleted);
            }
            // The status is delivered only through modifyCallLogCompleted.
            this.InvokeAsync("modifyCallLog", new object[] {
                        invoke}, this.modifyCallLogOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the modifyCallLog outcome, including any error, to subscribers.
        /// </summary>
        private void OnmodifyCallLogOperationCompleted(object arg) {
            if ((this.modifyCallLogCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.modifyCallLogCompleted(this, new modifyCallLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("deleteCallLog", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus deleteCallLog(DeleteCallLog invoke) {
            // The DeleteCallLog object is sent as the invoke part, and the result is a status from
            // the status element.
            object[] results = this.Invoke("deleteCallLog", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegindeleteCallLog(DeleteCallLog invoke, System.AsyncCallback callback, object asyncState) {
            // Begin form of deleteCallLog.
            return this.BeginInvoke("deleteCallLog", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EnddeleteCallLog(System.IAsyncResult asyncResult) {
            // Blocks until the delete finishes and returns its status.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void deleteCallLogAsync(DeleteCallLog invoke) {
            // Null-state overload for deleteCallLogAsync.
            this.deleteCallLogAsync(invoke, null);
        }
        
        /// <remarks/>
        public void deleteCallLogAsync(DeleteCallLog invoke, object userState) {
            // Lazily created and cached, like the other callbacks.
            if ((this.deleteCallLogOperationCompleted == null)) {
                this.deleteCallLogOperationCompleted = new System.Threading.SendOrPostCallback(this.OndeleteCallLogOperationCompleted);
            }
            // The outcome arrives through deleteCallLogCompleted.
            this.InvokeAsync("deleteCallLog", new object[] {
                        invoke}, this.deleteCallLogOperationCompleted, userState);
        }
        
        /// <summary>
        /// Dispatches the deleteCallLog completion to subscribers.
        /// </summary>
        private void OndeleteCallLogOperationCompleted(object arg) {
            if ((this.deleteCallLogCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.deleteCallLogCompleted(this, new deleteCallLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("deleteAllCallLog", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus deleteAllCallLog(string sessionId) {
            // Unlike deleteCallLog, which takes a DeleteCallLog object, this sends only the
            // session id, so the message names no particular entries.
            object[] results = this.Invoke("deleteAllCallLog", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegindeleteAllCallLog(string sessionId, System.AsyncCallback callback, object asyncState) {
            // Asynchronous start of deleteAllCallLog.
            return this.BeginInvoke("deleteAllCallLog", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EnddeleteAllCallLog(System.IAsyncResult asyncResult) {
            // Returns the status of the request started by BegindeleteAllCallLog, or throws its
            // error.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void deleteAllCallLogAsync(string sessionId) {
            // Null-state overload for deleteAllCallLogAsync.
            this.deleteAllCallLogAsync(sessionId, null);
        }
        
        /// <remarks/>
        public void deleteAllCallLogAsync(string sessionId, object userState) {
            // Per-instance cached callback for deleteAllCallLog completions.
            if ((this.deleteAllCallLogOperationCompleted == null)) {
                this.deleteAllCallLogOperationCompleted = new System.Threading.SendOrPostCallback(this.OndeleteAllCallLogOperationCompleted);
            }
            // The status is delivered only through deleteAllCallLogCompleted.
            this.InvokeAsync("deleteAllCallLog", new object[] {
                        sessionId}, this.deleteAllCallLogOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the posted completion in deleteAllCallLogCompletedEventArgs.
        /// </summary>
        private void OndeleteAllCallLogOperationCompleted(object arg) {
            if ((this.deleteAllCallLogCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.deleteAllCallLogCompleted(this, new deleteAllCallLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("notifyCallLog", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus notifyCallLog(NotifyCallLog invoke) {
            // Sends a NotifyCallLog and reports the outcome as an RallarexStatus.
            object[] results = this.Invoke("notifyCallLog", new object[] {
                        invoke});
            // Index 0 is the value read from the status element named by the return attribute.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginnotifyCallLog(NotifyCallLog invoke, System.AsyncCallback callback, object asyncState) {
            // Begin form of notifyCallLog; the NotifyCallLog object is sent exactly as in the
            // blocking call.
            return this.BeginInvoke("notifyCallLog", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndnotifyCallLog(System.IAsyncResult asyncResult) {
            // Blocks until the notify request completes, then returns its status.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void notifyCallLogAsync(NotifyCallLog invoke) {
            // Null-state overload for notifyCallLogAsync.
            this.notifyCallLogAsync(invoke, null);
        }
        
        /// <remarks/>
        public void notifyCallLogAsync(NotifyCallLog invoke, object userState) {
            // Created on first use and reused afterwards.
            if ((this.notifyCallLogOperationCompleted == null)) {
                this.notifyCallLogOperationCompleted = new System.Threading.SendOrPostCallback(this.OnnotifyCallLogOperationCompleted);
            }
            // Queues the request; the outcome is delivered through notifyCallLogCompleted.
            this.InvokeAsync("notifyCallLog", new object[] {
                        invoke}, this.notifyCallLogOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the notifyCallLog completion to subscribers, if there are any.
        /// </summary>
        private void OnnotifyCallLogOperationCompleted(object arg) {
            if ((this.notifyCallLogCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.notifyCallLogCompleted(this, new notifyCallLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getSDK", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public SDKResult getSDK(string sessionId) {
            // Takes only the session id and reads the result element back as an SDKResult.
            object[] results = this.Invoke("getSDK", new object[] {
                        sessionId});
            return ((SDKResult)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetSDK(string sessionId, System.AsyncCallback callback, object asyncState) {
            // Begin form of getSDK, using the same result mapping.
            return this.BeginInvoke("getSDK", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <remarks/>
        public SDKResult EndgetSDK(System.IAsyncResult asyncResult) {
            // Index 0 holds the SDKResult, as in the blocking call.
            object[] results = this.EndInvoke(asyncResult);
            return ((SDKResult)(results[0]));
        }
        
        /// <remarks/>
        public void getSDKAsync(string sessionId) {
            // Null-state overload for getSDKAsync.
            this.getSDKAsync(sessionId, null);
        }
        
        /// <remarks/>
        public void getSDKAsync(string sessionId, object userState) {
            // Cached per instance so repeated getSDKAsync calls share one delegate.
            if ((this.getSDKOperationCompleted == null)) {
                this.getSDKOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetSDKOperationCompleted);
            }
            // The SDKResult reaches the caller only through getSDKCompleted.
            this.InvokeAsync("getSDK", new object[] {
                        sessionId}, this.getSDKOperationCompleted, userState);
        }
        
        /// <summary>
        /// Turns the posted completion into getSDKCompletedEventArgs.
        /// </summary>
        private void OngetSDKOperationCompleted(object arg) {
            if ((this.getSDKCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getSDKCompleted(this, new getSDKCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("createSDK", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus createSDK(CreateSDK invoke) {
            // Creation reports only an RallarexStatus; to see the new entry, call getSDK again.
            object[] results = this.Invoke("createSDK", new object[] {
                        invoke});
            // Index 0 is the status read from the reply's status element.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegincreateSDK(CreateSDK invoke, System.AsyncCallback callback, object asyncState) {
            // Asynchronous start of createSDK.
            return this.BeginInvoke("createSDK", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndcreateSDK(System.IAsyncResult asyncResult) {
            // Returns the creation status, or throws the error raised by the request.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void createSDKAsync(CreateSDK invoke) {
            // Null-state overload for createSDKAsync.
            this.createSDKAsync(invoke, null);
        }
        
        /// <remarks/>
        public void createSDKAsync(CreateSDK invoke, object userState) {
            // Lazily created callback, kept for the life of the client.
            if ((this.createSDKOperationCompleted == null)) {
                this.createSDKOperationCompleted = new System.Threading.SendOrPostCallback(this.OncreateSDKOperationCompleted);
            }
            // The status is delivered only through createSDKCompleted.
            this.InvokeAsync("createSDK", new object[] {
                        invoke}, this.createSDKOperationCompleted, userState);
        }
        
        /// <summary>
        /// Dispatches the createSDK completion to subscribers.
        /// </summary>
        private void OncreateSDKOperationCompleted(object arg) {
            if ((this.createSDKCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.createSDKCompleted(this, new createSDKCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("modifySDK", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus modifySDK(SetSDK invoke) {
            // Takes a SetSDK rather than a CreateSDK. The server runs the method chosen by the
            // operation name modifySDK, not by the request's type name.
            object[] results = this.Invoke("modifySDK", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginmodifySDK(SetSDK invoke, System.AsyncCallback callback, object asyncState) {
            // Starts the modifySDK request without blocking; the IAsyncResult must be passed to
            // EndmodifySDK.
            return this.BeginInvoke("modifySDK", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndmodifySDK(System.IAsyncResult asyncResult) {
            // Blocks until the request started by BeginmodifySDK finishes; a SOAP fault or
            // transport error is thrown here.
            object[] results = this.EndInvoke(asyncResult);
            // Index 0 holds the status, read through the same mapping as the blocking modifySDK
            // call.
            return ((RallarexStatus)(results[0]));
        }
    }
}
