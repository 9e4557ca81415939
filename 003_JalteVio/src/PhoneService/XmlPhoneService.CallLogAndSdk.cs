/*
 * Wraps remote phone operations (logout, subscribe and unsubscribe, capability queries, password
 * change, nomad login and logout, call log reads and edits, and SDK retrieval and creation) as
 * SOAP RPC calls on the shared web service client base. Operations come in up to three forms. A
 * blocking method calls Invoke and casts the first result. A Begin/End pair is built on
 * BeginInvoke and EndInvoke. An event-based Async method is built on InvokeAsync. For the event
 * form, the client keeps one SendOrPostCallback per operation, created on first use and reused
 * after. That callback routes completion to a private handler, which wraps the base class's
 * InvokeCompletedEventArgs in a typed args object and raises the matching event.
 */
namespace JalteVio.PhoneService {
    public partial class XmlPhoneService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public void loginAsync(UserLogin invoke, object userState) {
            // The callback is created only when its field is still null and then kept, so every
            // later loginAsync call on this client reuses the same delegate instead of allocating
            // one per call.
            if ((this.loginOperationCompleted == null)) {
                this.loginOperationCompleted = new System.Threading.SendOrPostCallback(this.OnloginOperationCompleted);
            }
            // InvokeAsync returns at once and sends the UserLogin object as the single RPC
            // parameter. When the reply or a failure arrives, the base class posts
            // loginOperationCompleted through the synchronization context captured here, so on a
            // UI thread the handler runs back on that thread. A non-null userState must differ
            // from that of every other call still pending on this client, because the base class
            // uses it to find the call for CancelAsync.
            this.InvokeAsync("login", new object[] {
                        invoke}, this.loginOperationCompleted, userState);
        }
        
        /// <summary>
        /// The argument is typed object only because SendOrPostCallback requires that signature;
        /// the base class passes its InvokeCompletedEventArgs here.
        /// </summary>
        private void OnloginOperationCompleted(object arg) {
            // With no subscriber the outcome, including any Error, goes nowhere, so handlers
            // should be attached to loginCompleted before loginAsync is called.
            if ((this.loginCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are copied across unchanged, so a failed
                // call still raises the event with Error set rather than throwing on this thread.
                this.loginCompleted(this, new loginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("logout", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        public RallarexStatus logout(string sessionId) {
            // Invoke blocks until the response arrives and throws on a SOAP fault or transport
            // failure. No RallarexStatus is returned in those cases, so callers must catch rather than
            // test the result.
            object[] results = this.Invoke("logout", new object[] {
                        sessionId});
            // Unlike the other status-returning calls in this class, logout has no return
            // SoapElementAttribute, so its return part is read under the serializer's default
            // element name; index 0 holds that decoded value.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult Beginlogout(string sessionId, System.AsyncCallback callback, object asyncState) {
            // The request starts here and this method returns at once. The returned IAsyncResult
            // must later be passed to Endlogout on this same client. A non-null callback runs on
            // whichever thread completes the request, not on the caller's synchronization context
            // as logoutAsync does.
            return this.BeginInvoke("logout", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus Endlogout(System.IAsyncResult asyncResult) {
            // EndInvoke blocks if the call is still running, and it rethrows any fault or
            // transport error here, so error handling belongs around Endlogout rather than
            // Beginlogout.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void logoutAsync(string sessionId) {
            // Forwards with a null userState, so the caller gets no token of its own to cancel
            // this particular call by.
            this.logoutAsync(sessionId, null);
        }
        
        /// <remarks/>
        public void logoutAsync(string sessionId, object userState) {
            // Same lazy one-time creation as the other operations: the first logoutAsync on this
            // client builds the delegate, and later calls reuse it.
            if ((this.logoutOperationCompleted == null)) {
                this.logoutOperationCompleted = new System.Threading.SendOrPostCallback(this.OnlogoutOperationCompleted);
            }
            // The session identifier is the only RPC parameter, and completion is reported only
            // through OnlogoutOperationCompleted, never by a return value.
            this.InvokeAsync("logout", new object[] {
                        sessionId}, this.logoutOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once per finished logoutAsync call, on the context captured when that call started.
        /// </summary>
        private void OnlogoutOperationCompleted(object arg) {
            if ((this.logoutCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Handlers must check Error and Cancelled on the args before using any result;
                // this method passes the raw result array on without looking at it.
                this.logoutCompleted(this, new logoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("subscribe", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus subscribe(SubscribeInvoke invoke) {
            // The SubscribeInvoke object is serialized as one RPC parameter; the reply's "status"
            // element comes back as results[0].
            object[] results = this.Invoke("subscribe", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult Beginsubscribe(SubscribeInvoke invoke, System.AsyncCallback callback, object asyncState) {
            // Pair every Beginsubscribe with exactly one Endsubscribe on the same client, passing
            // the same IAsyncResult.
            return this.BeginInvoke("subscribe", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus Endsubscribe(System.IAsyncResult asyncResult) {
            // A SOAP fault from the server surfaces as an exception from EndInvoke here, not as a
            // status value in the result.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void subscribeAsync(SubscribeInvoke invoke) {
            // A null userState means the subscribeCompleted handler cannot tell this call apart
            // from other null-state subscribe calls.
            this.subscribeAsync(invoke, null);
        }
        
        /// <remarks/>
        public void subscribeAsync(SubscribeInvoke invoke, object userState) {
            if ((this.subscribeOperationCompleted == null)) {
                this.subscribeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsubscribeOperationCompleted);
            }
            // For example, starting subscribeAsync with userState "A" and then "B" lets both run,
            // and each subscribeCompleted event carries its own UserState, so the handler can
            // match replies to requests; CancelAsync("A") then targets only the first.
            this.InvokeAsync("subscribe", new object[] {
                        invoke}, this.subscribeOperationCompleted, userState);
        }
        
        private void OnsubscribeOperationCompleted(object arg) {
            if ((this.subscribeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args are built fresh for each completion, so a handler may keep them
                // after it returns.
                this.subscribeCompleted(this, new subscribeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("unsubscribe", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus unsubscribe(string sessionId) {
            // Like logout, unsubscribe sends only the session identifier; unlike logout, its
            // return element is named "status" by the attribute above.
            object[] results = this.Invoke("unsubscribe", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult Beginunsubscribe(string sessionId, System.AsyncCallback callback, object asyncState) {
            // The asyncState given here comes back as IAsyncResult.AsyncState, which lets one
            // shared callback tell several pending calls apart.
            return this.BeginInvoke("unsubscribe", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus Endunsubscribe(System.IAsyncResult asyncResult) {
            // Passing an IAsyncResult that came from a different Begin method or a different
            // client instance is not supported by EndInvoke.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void unsubscribeAsync(string sessionId) {
            // Convenience overload; all work happens in the two-argument form.
            this.unsubscribeAsync(sessionId, null);
        }
        
        /// <remarks/>
        public void unsubscribeAsync(string sessionId, object userState) {
            // The completion delegate is per operation, so unsubscribe results never reach
            // subscribeCompleted even though both go through the same base class.
            if ((this.unsubscribeOperationCompleted == null)) {
                this.unsubscribeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnunsubscribeOperationCompleted);
            }
            this.InvokeAsync("unsubscribe", new object[] {
                        sessionId}, this.unsubscribeOperationCompleted, userState);
        }
        
        private void OnunsubscribeOperationCompleted(object arg) {
            if ((this.unsubscribeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args object is the only way an unsubscribeAsync caller sees the
                // returned status or the Error.
                this.unsubscribeCompleted(this, new unsubscribeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getPhoneCapabilities", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public RallarexPhoneCapabilities getPhoneCapabilities(string sessionId) {
            // The reply's "result" element decodes to a RallarexPhoneCapabilities; results[0] is
            // cast straight to that type without any check.
            object[] results = this.Invoke("getPhoneCapabilities", new object[] {
                        sessionId});
            return ((RallarexPhoneCapabilities)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetPhoneCapabilities(string sessionId, System.AsyncCallback callback, object asyncState) {
            // Same asynchronous contract as the other Begin methods: returns at once, and the
            // outcome is read only through EndgetPhoneCapabilities.
            return this.BeginInvoke("getPhoneCapabilities", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexPhoneCapabilities EndgetPhoneCapabilities(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            // If the server faulted, this line is never reached, because EndInvoke has already
            // thrown.
            return ((RallarexPhoneCapabilities)(results[0]));
        }
        
        /// <remarks/>
        public void getPhoneCapabilitiesAsync(string sessionId) {
            this.getPhoneCapabilitiesAsync(sessionId, null);
        }
        
        /// <remarks/>
        public void getPhoneCapabilitiesAsync(string sessionId, object userState) {
            // First use on this client creates the delegate, and later getPhoneCapabilitiesAsync
            // calls reuse it.
            if ((this.getPhoneCapabilitiesOperationCompleted == null)) {
                this.getPhoneCapabilitiesOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetPhoneCapabilitiesOperationCompleted);
            }
            this.InvokeAsync("getPhoneCapabilities", new object[] {
                        sessionId}, this.getPhoneCapabilitiesOperationCompleted, userState);
        }
        
        private void OngetPhoneCapabilitiesOperationCompleted(object arg) {
            if ((this.getPhoneCapabilitiesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Handlers should read the result only when Error is null and Cancelled is false.
                this.getPhoneCapabilitiesCompleted(this, new getPhoneCapabilitiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getTelephonyCapabilities", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public RallarexTelephonyCapabilities getTelephonyCapabilities(string sessionId) {
            // Same request shape as getPhoneCapabilities (only the session identifier), but the
            // reply decodes to a RallarexTelephonyCapabilities.
            object[] results = this.Invoke("getTelephonyCapabilities", new object[] {
                        sessionId});
            return ((RallarexTelephonyCapabilities)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetTelephonyCapabilities(string sessionId, System.AsyncCallback callback, object asyncState) {
            // The callback may be null; the caller can then wait on the IAsyncResult's
            // AsyncWaitHandle or simply call the End method, which blocks.
            return this.BeginInvoke("getTelephonyCapabilities", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexTelephonyCapabilities EndgetTelephonyCapabilities(System.IAsyncResult asyncResult) {
            // EndInvoke takes the IAsyncResult back and yields the decoded out values; index 0 is
            // the return part.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexTelephonyCapabilities)(results[0]));
        }
        
        /// <remarks/>
        public void getTelephonyCapabilitiesAsync(string sessionId) {
            this.getTelephonyCapabilitiesAsync(sessionId, null);
        }
        
        /// <remarks/>
        public void getTelephonyCapabilitiesAsync(string sessionId, object userState) {
            // The same null-then-create step as every Async method in this class; the delegate
            // field is specific to getTelephonyCapabilities.
            if ((this.getTelephonyCapabilitiesOperationCompleted == null)) {
                this.getTelephonyCapabilitiesOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetTelephonyCapabilitiesOperationCompleted);
            }
            this.InvokeAsync("getTelephonyCapabilities", new object[] {
                        sessionId}, this.getTelephonyCapabilitiesOperationCompleted, userState);
        }
        
        private void OngetTelephonyCapabilitiesOperationCompleted(object arg) {
            if ((this.getTelephonyCapabilitiesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // When no handler is attached to getTelephonyCapabilitiesCompleted, the result and
                // any error are discarded.
                this.getTelephonyCapabilitiesCompleted(this, new getTelephonyCapabilitiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("changePassword", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus changePassword(ChangePassword invoke) {
            // The ChangePassword object is the single RPC parameter, so whatever the server needs
            // must already be set on that object before this call.
            object[] results = this.Invoke("changePassword", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginchangePassword(ChangePassword invoke, System.AsyncCallback callback, object asyncState) {
            // Nothing is sent back synchronously; any fault from the password change appears only
            // when EndchangePassword is called.
            return this.BeginInvoke("changePassword", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndchangePassword(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            // A call that reached the server and came back without a fault still returns a
            // RallarexStatus, which the caller has to inspect itself.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void changePasswordAsync(ChangePassword invoke) {
            this.changePasswordAsync(invoke, null);
        }
        
        /// <remarks/>
        public void changePasswordAsync(ChangePassword invoke, object userState) {
            // The delegate is built once for this client and is shared by every
            // changePasswordAsync call on it.
            if ((this.changePasswordOperationCompleted == null)) {
                this.changePasswordOperationCompleted = new System.Threading.SendOrPostCallback(this.OnchangePasswordOperationCompleted);
            }
            // A non-null userState may be reused only after the earlier call with that same value
            // has completed.
            this.InvokeAsync("changePassword", new object[] {
                        invoke}, this.changePasswordOperationCompleted, userState);
        }
        
        private void OnchangePasswordOperationCompleted(object arg) {
            if ((this.changePasswordCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The sender passed to handlers is this client, so one handler attached to several
                // clients can tell them apart by the sender.
                this.changePasswordCompleted(this, new changePasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("nomadLogin", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus nomadLogin(NomadLogin invoke) {
            // NomadLogin is sent as one parameter, the same way as changePassword. The outcome
            // comes back only as an RallarexStatus.
            object[] results = this.Invoke("nomadLogin", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }

        /// <summary>
        /// Mirrors the other Begin methods: the NomadLogin object goes out as one parameter, and
        /// the call starts without waiting.
        /// </summary>
        public System.IAsyncResult BeginnomadLogin(NomadLogin invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("nomadLogin", new object[] { invoke }, callback, asyncState);
        }

        /// <summary>
        /// Blocks if the request is still in progress; a fault raised by the server is rethrown
        /// here.
        /// </summary>
        public RallarexStatus EndnomadLogin(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }

        /// <summary>
        /// Delegates to the two-argument overload with no user state.
        /// </summary>
        public void nomadLoginAsync(NomadLogin invoke) {
            this.nomadLoginAsync(invoke, null);
        }

        public void nomadLoginAsync(NomadLogin invoke, object userState) {
            // First use creates the nomadLogin completion delegate, and later calls reuse it.
            if ((this.nomadLoginOperationCompleted == null)) {
                this.nomadLoginOperationCompleted = new System.Threading.SendOrPostCallback(this.OnnomadLoginOperationCompleted);
            }
            this.InvokeAsync("nomadLogin", new object[] {
                        invoke}, this.nomadLoginOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when a nomadLoginAsync call finishes, whether it succeeded, failed or was
        /// cancelled.
        /// </summary>
        private void OnnomadLoginOperationCompleted(object arg) {
            if ((this.nomadLoginCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Cancelled is true only when the call was stopped through CancelAsync; in that
                // case handlers should not read a result.
                this.nomadLoginCompleted(this, new nomadLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("nomadLogout", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus nomadLogout(string sessionId) {
            // The session identifier is the only argument; the reply's "status" element becomes
            // results[0].
            object[] results = this.Invoke("nomadLogout", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginnomadLogout(string sessionId, System.AsyncCallback callback, object asyncState) {
            // Returns at once; EndnomadLogout must receive this exact IAsyncResult.
            return this.BeginInvoke("nomadLogout", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndnomadLogout(System.IAsyncResult asyncResult) {
            // Any transport error or SOAP fault from the nomad logout surfaces here as an
            // exception.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void nomadLogoutAsync(string sessionId) {
            this.nomadLogoutAsync(sessionId, null);
        }
        
        /// <remarks/>
        public void nomadLogoutAsync(string sessionId, object userState) {
            // The nomadLogout delegate is separate from the logout one, so the two operations
            // report through different events.
            if ((this.nomadLogoutOperationCompleted == null)) {
                this.nomadLogoutOperationCompleted = new System.Threading.SendOrPostCallback(this.OnnomadLogoutOperationCompleted);
            }
            this.InvokeAsync("nomadLogout", new object[] {
                        sessionId}, this.nomadLogoutOperationCompleted, userState);
        }
        
        private void OnnomadLogoutOperationCompleted(object arg) {
            if ((this.nomadLogoutCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The Results array is passed on as received; the typed args class is responsible
                // for reading it.
                this.nomadLogoutCompleted(this, new nomadLogoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getCallLog", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public CallLogResult getCallLog(GetCallLogInvoke invoke) {
            // The GetCallLogInvoke object is sent as one parameter, and the "result" element comes
            // back as a CallLogResult in results[0].
            object[] results = this.Invoke("getCallLog", new object[] {
                        invoke});
            return ((CallLogResult)(results[0]));
        }

        public System.IAsyncResult BegingetCallLog(GetCallLogInvoke invoke, System.AsyncCallback callback, object asyncState) {
            // Same pattern as the other Begin methods, with the request object as the only RPC
            // parameter.
            return this.BeginInvoke("getCallLog", new object[] { invoke }, callback, asyncState);
        }

        public CallLogResult EndgetCallLog(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            // Reached only when the call did not fault, since EndInvoke throws first otherwise.
            return ((CallLogResult)(results[0]));
        }

        public void getCallLogAsync(GetCallLogInvoke invoke) {
            this.getCallLogAsync(invoke, null);
        }

        public void getCallLogAsync(GetCallLogInvoke invoke, object userState) {
            // The callback field for getCallLog is created on the first asynchronous call and then
            // reused.
            if ((this.getCallLogOperationCompleted == null)) {
                this.getCallLogOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetCallLogOperationCompleted);
            }
            this.InvokeAsync("getCallLog", new object[] {
                        invoke}, this.getCallLogOperationCompleted, userState);
        }
        
        private void OngetCallLogOperationCompleted(object arg) {
            if ((this.getCallLogCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // A handler that reads the call log result should check Error first, because a
                // failed call still raises this event.
                this.getCallLogCompleted(this, new getCallLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getNbUnansweredCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public NbUCallResult getNbUnansweredCall(string sessionId) {
            // Only the session identifier is sent; the reply decodes to an NbUCallResult rather
            // than a RallarexStatus.
            object[] results = this.Invoke("getNbUnansweredCall", new object[] {
                        sessionId});
            return ((NbUCallResult)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetNbUnansweredCall(string sessionId, System.AsyncCallback callback, object asyncState) {
            // The asyncState supplied here is returned unchanged through IAsyncResult.AsyncState
            // for the callback's use.
            return this.BeginInvoke("getNbUnansweredCall", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <remarks/>
        public NbUCallResult EndgetNbUnansweredCall(System.IAsyncResult asyncResult) {
            // The blocking half of the pair: waits for completion and rethrows any failure.
            object[] results = this.EndInvoke(asyncResult);
            return ((NbUCallResult)(results[0]));
        }
        
        /// <remarks/>
        public void getNbUnansweredCallAsync(string sessionId) {
            this.getNbUnansweredCallAsync(sessionId, null);
        }
        
        /// <remarks/>
        public void getNbUnansweredCallAsync(string sessionId, object userState) {
            // Lazily creates and stores the completion delegate for getNbUnansweredCall.
            if ((this.getNbUnansweredCallOperationCompleted == null)) {
                this.getNbUnansweredCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetNbUnansweredCallOperationCompleted);
            }
            this.InvokeAsync("getNbUnansweredCall", new object[] {
                        sessionId}, this.getNbUnansweredCallOperationCompleted, userState);
        }
        
        private void OngetNbUnansweredCallOperationCompleted(object arg) {
            if ((this.getNbUnansweredCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // UserState in the raised args is the same object passed to
                // getNbUnansweredCallAsync, letting handlers match replies to requests.
                this.getNbUnansweredCallCompleted(this, new getNbUnansweredCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("modifyCallLog", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus modifyCallLog(ModifyCallLog invoke) {
            // The ModifyCallLog object is serialized as the single RPC parameter; only a status
            // comes back.
            object[] results = this.Invoke("modifyCallLog", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }

        public System.IAsyncResult BeginmodifyCallLog(ModifyCallLog invoke, System.AsyncCallback callback, object asyncState) {
            // Starts the modify request and returns at once; finish it with EndmodifyCallLog.
            return this.BeginInvoke("modifyCallLog", new object[] { invoke }, callback, asyncState);
        }

        public RallarexStatus EndmodifyCallLog(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            // Returns the server's RallarexStatus after EndInvoke has confirmed the call did not
            // fault.
            return ((RallarexStatus)(results[0]));
        }

        public void modifyCallLogAsync(ModifyCallLog invoke) {
            this.modifyCallLogAsync(invoke, null);
        }

        public void modifyCallLogAsync(ModifyCallLog invoke, object userState) {
            // First modifyCallLogAsync on this client builds the delegate, and later calls reuse
            // it.
            if ((this.modifyCallLogOperationCompleted == null)) {
                this.modifyCallLogOperationCompleted = new System.Threading.SendOrPostCallback(this.OnmodifyCallLogOperationCompleted);
            }
            this.InvokeAsync("modifyCallLog", new object[] {
                        invoke}, this.modifyCallLogOperationCompleted, userState);
        }
        
        private void OnmodifyCallLogOperationCompleted(object arg) {
            if ((this.modifyCallLogCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The event is raised on the captured context, so UI handlers can touch controls
                // directly when the call started on the UI thread.
                this.modifyCallLogCompleted(this, new modifyCallLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("deleteCallLog", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus deleteCallLog(DeleteCallLog invoke) {
            // DeleteCallLog carries what to delete as one request object; the outcome is reported
            // only as a RallarexStatus.
            object[] results = this.Invoke("deleteCallLog", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }

        public System.IAsyncResult BegindeleteCallLog(DeleteCallLog invoke, System.AsyncCallback callback, object asyncState) {
            // Begins the delete without waiting; a fault appears only at EnddeleteCallLog.
            return this.BeginInvoke("deleteCallLog", new object[] { invoke }, callback, asyncState);
        }
        
        public RallarexStatus EnddeleteCallLog(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            // Index 0 is the decoded "status" return part of the reply.
            return ((RallarexStatus)(results[0]));
        }
        
        public void deleteCallLogAsync(DeleteCallLog invoke) {
            this.deleteCallLogAsync(invoke, null);
        }
        
        public void deleteCallLogAsync(DeleteCallLog invoke, object userState) {
            // The deleteCallLog delegate is kept separate from deleteAllCallLog's, so their
            // completions raise different events.
            if ((this.deleteCallLogOperationCompleted == null)) {
                this.deleteCallLogOperationCompleted = new System.Threading.SendOrPostCallback(this.OndeleteCallLogOperationCompleted);
            }
            this.InvokeAsync("deleteCallLog", new object[] {
                        invoke}, this.deleteCallLogOperationCompleted, userState);
        }
        
        private void OndeleteCallLogOperationCompleted(object arg) {
            if ((this.deleteCallLogCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Handlers attached after this point miss the result; no copy is kept once the
                // event has been raised.
                this.deleteCallLogCompleted(this, new deleteCallLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("deleteAllCallLog", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus deleteAllCallLog(string sessionId) {
            // Sends only the session identifier, unlike deleteCallLog, which takes a request
            // object.
            object[] results = this.Invoke("deleteAllCallLog", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegindeleteAllCallLog(string sessionId, System.AsyncCallback callback, object asyncState) {
            // Same Begin contract as above: returns at once and is paired with
            // EnddeleteAllCallLog.
            return this.BeginInvoke("deleteAllCallLog", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EnddeleteAllCallLog(System.IAsyncResult asyncResult) {
            // Waits if necessary and rethrows any error raised by the call.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void deleteAllCallLogAsync(string sessionId) {
            this.deleteAllCallLogAsync(sessionId, null);
        }
        
        /// <remarks/>
        public void deleteAllCallLogAsync(string sessionId, object userState) {
            // The completion delegate for deleteAllCallLog is created once and reused.
            if ((this.deleteAllCallLogOperationCompleted == null)) {
                this.deleteAllCallLogOperationCompleted = new System.Threading.SendOrPostCallback(this.OndeleteAllCallLogOperationCompleted);
            }
            this.InvokeAsync("deleteAllCallLog", new object[] {
                        sessionId}, this.deleteAllCallLogOperationCompleted, userState);
        }
        
        private void OndeleteAllCallLogOperationCompleted(object arg) {
            if ((this.deleteAllCallLogCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled should be checked before the returned status is trusted.
                this.deleteAllCallLogCompleted(this, new deleteAllCallLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("notifyCallLog", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus notifyCallLog(NotifyCallLog invoke) {
            // NotifyCallLog is sent as one parameter, and the reply is only an RallarexStatus.
            object[] results = this.Invoke("notifyCallLog", new object[] {
                        invoke});
            // results[0] holds the decoded "status" element of the reply.
            return ((RallarexStatus)(results[0]));
        }

        public System.IAsyncResult BeginnotifyCallLog(NotifyCallLog invoke, System.AsyncCallback callback, object asyncState) {
            // The NotifyCallLog object is passed as the only RPC parameter of the asynchronous
            // request.
            return this.BeginInvoke("notifyCallLog", new object[] { invoke }, callback, asyncState);
        }
        
        public RallarexStatus EndnotifyCallLog(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            // Rethrows any fault from the notify call before the status is read.
            return ((RallarexStatus)(results[0]));
        }
        
        public void notifyCallLogAsync(NotifyCallLog invoke) {
            this.notifyCallLogAsync(invoke, null);
        }
        
        public void notifyCallLogAsync(NotifyCallLog invoke, object userState) {
            // First use creates the notifyCallLog completion delegate, and later calls share it.
            if ((this.notifyCallLogOperationCompleted == null)) {
                this.notifyCallLogOperationCompleted = new System.Threading.SendOrPostCallback(this.OnnotifyCallLogOperationCompleted);
            }
            this.InvokeAsync("notifyCallLog", new object[] {
                        invoke}, this.notifyCallLogOperationCompleted, userState);
        }
        
        private void OnnotifyCallLogOperationCompleted(object arg) {
            if ((this.notifyCallLogCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Completion is reported only through notifyCallLogCompleted; without a subscriber
                // the status is lost.
                this.notifyCallLogCompleted(this, new notifyCallLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getSDK", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public SDKResult getSDK(string sessionId) {
            // The session identifier is the only argument, and the "result" element decodes to an
            // SDKResult.
            object[] results = this.Invoke("getSDK", new object[] {
                        sessionId});
            return ((SDKResult)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetSDK(string sessionId, System.AsyncCallback callback, object asyncState) {
            // Returns at once; EndgetSDK blocks for and returns the SDKResult.
            return this.BeginInvoke("getSDK", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <remarks/>
        public SDKResult EndgetSDK(System.IAsyncResult asyncResult) {
            // A fault from getSDK is thrown here rather than returned.
            object[] results = this.EndInvoke(asyncResult);
            return ((SDKResult)(results[0]));
        }
        
        /// <remarks/>
        public void getSDKAsync(string sessionId) {
            this.getSDKAsync(sessionId, null);
        }
        
        /// <remarks/>
        public void getSDKAsync(string sessionId, object userState) {
            // Creates the getSDK delegate on the first asynchronous call and keeps it for later
            // ones.
            if ((this.getSDKOperationCompleted == null)) {
                this.getSDKOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetSDKOperationCompleted);
            }
            this.InvokeAsync("getSDK", new object[] {
                        sessionId}, this.getSDKOperationCompleted, userState);
        }
        
        private void OngetSDKOperationCompleted(object arg) {
            if ((this.getSDKCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args carry the raw Results, Error, Cancelled and UserState of the
                // finished call.
                this.getSDKCompleted(this, new getSDKCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("createSDK", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus createSDK(CreateSDK invoke) {
            // The CreateSDK object is serialized as a single RPC parameter, and only an RallarexStatus
            // comes back.
            object[] results = this.Invoke("createSDK", new object[] {
                        invoke});
            // Only a RallarexStatus comes back, so anything created on the server is not returned
            // by this call.
            return ((RallarexStatus)(results[0]));
        }

        public System.IAsyncResult BegincreateSDK(CreateSDK invoke, System.AsyncCallback callback, object asyncState) {
            // Starts createSDK without waiting; any fault appears only at EndcreateSDK.
            return this.BeginInvoke("createSDK", new object[] { invoke }, callback, asyncState);
        }
        
        public RallarexStatus EndcreateSDK(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            // Index 0 is the decoded "status" element of the reply.
            return ((RallarexStatus)(results[0]));
        }
        
        public void createSDKAsync(CreateSDK invoke) {
            // Forwards with a null userState.
            this.createSDKAsync(invoke, null);
        }
        
        public void createSDKAsync(CreateSDK invoke, object userState) {
            // First use creates the createSDK completion delegate, and later calls reuse it.
            if ((this.createSDKOperationCompleted == null)) {
                this.createSDKOperationCompleted = new System.Threading.SendOrPostCallback(this.OncreateSDKOperationCompleted);
            }
            // The CreateSDK object is the single RPC parameter, and completion is posted through
            // createSDKOperationCompleted.
            this.InvokeAsync("createSDK", new object[] {
                        invoke}, this.createSDKOperationCompleted, userState);
        }
        
    }
}
