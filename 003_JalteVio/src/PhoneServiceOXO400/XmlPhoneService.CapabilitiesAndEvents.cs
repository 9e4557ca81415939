/*
 * Exposes phone-service SOAP RPC operations as client proxy methods built on
 * SoapHttpClientProtocol. Operations come in up to three calling styles: a blocking call through
 * Invoke, a Begin/End pair through BeginInvoke and EndInvoke, and an event-based Async call
 * through InvokeAsync. Blocking and End methods cast the first element of the returned results
 * array to the operation's result type. An Async method creates its SendOrPostCallback on first
 * use and keeps it in a field for later calls; when a call finishes, that callback raises the
 * matching Completed event with results, error, cancellation flag and caller state. Most
 * operations send only a session id; setForwardState and setPersonalAttendant send one object, and
 * the e_ operations send nothing.
 */
namespace JalteVio.PhoneServiceOXO400 {
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;

    public partial class XmlPhoneService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Passes a null userState, so a handler of getCallCapabilitiesCompleted cannot use the
        /// state to tell this call apart from another null-state call that overlaps it.
        /// </summary>
        public void getCallCapabilitiesAsync(string sessionId) {
            this.getCallCapabilitiesAsync(sessionId, null);
        }
        
        /// <summary>
        /// Returns at once, and the outcome arrives later through getCallCapabilitiesCompleted. The
        /// callback delegate is built only while its field is still null, so later calls on this
        /// proxy reuse the same delegate.
        /// </summary>
        public void getCallCapabilitiesAsync(string sessionId, object userState) {
            if ((this.getCallCapabilitiesOperationCompleted == null)) {
                this.getCallCapabilitiesOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetCallCapabilitiesOperationCompleted);
            }
            // InvokeAsync records the caller's synchronization context, so the completion callback
            // is posted back to that context, for example a UI thread, rather than run on an
            // arbitrary worker thread.
            this.InvokeAsync("getCallCapabilities", new object[] {
                        sessionId}, this.getCallCapabilitiesOperationCompleted, userState);
        }
        
        /// <summary>
        /// The base class calls this with an InvokeCompletedEventArgs. If no handler is attached to
        /// getCallCapabilitiesCompleted, the outcome is dropped, and a failed call goes unnoticed.
        /// </summary>
        private void OngetCallCapabilitiesOperationCompleted(object arg) {
            if ((this.getCallCapabilitiesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are copied into the operation's own args
                // type before the event is raised, with this proxy as the sender.
                this.getCallCapabilitiesCompleted(this, new getCallCapabilitiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The action and the request and response namespaces on this attribute shape the RPC
        /// envelope, and the return value is read from the response element named result.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getCurrentCallCapabilities", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public CurrentCallCapabilitiesResult getCurrentCallCapabilities(string sessionId) {
            // Invoke blocks until the response is parsed. A server fault surfaces as an exception
            // here, typically a SoapException, so callers of the blocking form must catch it
            // themselves.
            object[] results = this.Invoke("getCurrentCallCapabilities", new object[] {
                        sessionId});
            // The results array holds the return value first, followed by any out parameters, of
            // which this operation declares none. Element 0 is therefore cast to the declared
            // result type.
            return ((CurrentCallCapabilitiesResult)(results[0]));
        }
        
        /// <summary>
        /// Starts the same request without blocking. The callback runs when the response is in, and
        /// asyncState comes back through IAsyncResult.AsyncState for the callback's use.
        /// </summary>
        public System.IAsyncResult BegingetCurrentCallCapabilities(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getCurrentCallCapabilities", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <summary>
        /// Takes the IAsyncResult returned by BegingetCurrentCallCapabilities. EndInvoke waits if
        /// the call is still running and rethrows any failure here rather than in the Begin call.
        /// </summary>
        public CurrentCallCapabilitiesResult EndgetCurrentCallCapabilities(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((CurrentCallCapabilitiesResult)(results[0]));
        }
        
        /// <summary>
        /// Same as the two-argument overload, with no user state attached to the completion event.
        /// </summary>
        public void getCurrentCallCapabilitiesAsync(string sessionId) {
            this.getCurrentCallCapabilitiesAsync(sessionId, null);
        }
        
        /// <summary>
        /// The delegate in getCurrentCallCapabilitiesOperationCompleted is created only while the
        /// field is null. Later calls share it, even while an earlier call on this proxy is still
        /// pending.
        /// </summary>
        public void getCurrentCallCapabilitiesAsync(string sessionId, object userState) {
            if ((this.getCurrentCallCapabilitiesOperationCompleted == null)) {
                this.getCurrentCallCapabilitiesOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetCurrentCallCapabilitiesOperationCompleted);
            }
            // The single session id goes in the same position as in the blocking form. userState
            // passes through untouched and reappears on the completed event args.
            this.InvokeAsync("getCurrentCallCapabilities", new object[] {
                        sessionId}, this.getCurrentCallCapabilitiesOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on the context captured when InvokeAsync was called, and arg is the
        /// InvokeCompletedEventArgs built by the base class, hence the direct cast below.
        /// </summary>
        private void OngetCurrentCallCapabilitiesOperationCompleted(object arg) {
            if ((this.getCurrentCallCapabilitiesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getCurrentCallCapabilitiesCompleted(this, new getCurrentCallCapabilitiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends the session id and returns the result element as a RallarexCallState, with the
        /// same request shape as the capability queries above.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getCallState", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public RallarexCallState getCallState(string sessionId) {
            // The first argument to Invoke is the name of this proxy method. The base class uses
            // it to find the serialization metadata declared by the attributes above.
            object[] results = this.Invoke("getCallState", new object[] {
                        sessionId});
            // Only element 0 is used, because the operation declares a single return value and no
            // out parameters.
            return ((RallarexCallState)(results[0]));
        }
        
        /// <summary>
        /// Begin half of the IAsyncResult pattern. The matching EndgetCallState must be called with
        /// the returned object to obtain the state or observe a failure.
        /// </summary>
        public System.IAsyncResult BegingetCallState(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getCallState", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <summary>
        /// A fault raised by the server during the call is thrown from this End call, not from
        /// BegingetCallState.
        /// </summary>
        public RallarexCallState EndgetCallState(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexCallState)(results[0]));
        }
        
        public void getCallStateAsync(string sessionId) {
            this.getCallStateAsync(sessionId, null);
        }
        
        /// <summary>
        /// Starts getCallState without blocking and raises getCallStateCompleted later. Handlers
        /// should check Error before using the result, since the args carry failures too.
        /// </summary>
        public void getCallStateAsync(string sessionId, object userState) {
            if ((this.getCallStateOperationCompleted == null)) {
                this.getCallStateOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetCallStateOperationCompleted);
            }
            this.InvokeAsync("getCallState", new object[] {
                        sessionId}, this.getCallStateOperationCompleted, userState);
        }
        
        /// <summary>
        /// When no handler is attached to getCallStateCompleted, the completion is silently
        /// ignored, including any error.
        /// </summary>
        private void OngetCallStateOperationCompleted(object arg) {
            if ((this.getCallStateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getCallStateCompleted(this, new getCallStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends the session id and reads the device status from the response element named result.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getDeviceStatus", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public DeviceStatusResult getDeviceStatus(string sessionId) {
            // The call blocks the calling thread for the whole round trip, so the Begin or Async
            // forms below suit UI code better.
            object[] results = this.Invoke("getDeviceStatus", new object[] {
                        sessionId});
            return ((DeviceStatusResult)(results[0]));
        }
        
        /// <summary>
        /// asyncState is opaque to the proxy and is only handed back through the IAsyncResult.
        /// </summary>
        public System.IAsyncResult BegingetDeviceStatus(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getDeviceStatus", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <summary>
        /// Casts the first result to DeviceStatusResult once EndInvoke has returned without
        /// throwing.
        /// </summary>
        public DeviceStatusResult EndgetDeviceStatus(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((DeviceStatusResult)(results[0]));
        }
        
        public void getDeviceStatusAsync(string sessionId) {
            this.getDeviceStatusAsync(sessionId, null);
        }
        
        /// <summary>
        /// The delegate is created only while getDeviceStatusOperationCompleted is null, and the
        /// user state reappears in getDeviceStatusCompletedEventArgs.
        /// </summary>
        public void getDeviceStatusAsync(string sessionId, object userState) {
            if ((this.getDeviceStatusOperationCompleted == null)) {
                this.getDeviceStatusOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetDeviceStatusOperationCompleted);
            }
            this.InvokeAsync("getDeviceStatus", new object[] {
                        sessionId}, this.getDeviceStatusOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the base-class outcome into getDeviceStatusCompletedEventArgs for subscribers,
        /// with this proxy as the sender.
        /// </summary>
        private void OngetDeviceStatusOperationCompleted(object arg) {
            if ((this.getDeviceStatusCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getDeviceStatusCompleted(this, new getDeviceStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Unlike the other getters, the return element is named
        /// getPhoneSetProgrammingCapabilitiesReturn. The response parser looks for exactly that
        /// name, so it has to match what the server sends.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getPhoneSetProgrammingCapabilities", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("getPhoneSetProgrammingCapabilitiesReturn")]
        public RallarexPhoneSetProgrammingCapabilities getPhoneSetProgrammingCapabilities(string sessionId) {
            // Sends only the session id. The answer is deserialized according to the attributes
            // above before being returned in results.
            object[] results = this.Invoke("getPhoneSetProgrammingCapabilities", new object[] {
                        sessionId});
            // The returned object is the capabilities record for the session, cast from the first
            // and only result.
            return ((RallarexPhoneSetProgrammingCapabilities)(results[0]));
        }
        
        /// <summary>
        /// Begin form of the capabilities query. Pair every call with
        /// EndgetPhoneSetProgrammingCapabilities to collect the result or the failure.
        /// </summary>
        public System.IAsyncResult BegingetPhoneSetProgrammingCapabilities(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getPhoneSetProgrammingCapabilities", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <summary>
        /// EndInvoke blocks if the response has not arrived yet, then rethrows any error of the
        /// call.
        /// </summary>
        public RallarexPhoneSetProgrammingCapabilities EndgetPhoneSetProgrammingCapabilities(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexPhoneSetProgrammingCapabilities)(results[0]));
        }
        
        public void getPhoneSetProgrammingCapabilitiesAsync(string sessionId) {
            this.getPhoneSetProgrammingCapabilitiesAsync(sessionId, null);
        }
        
        /// <summary>
        /// Raises getPhoneSetProgrammingCapabilitiesCompleted when done. Callers that overlap
        /// several requests can pass distinct userState objects to match each completion to its
        /// request.
        /// </summary>
        public void getPhoneSetProgrammingCapabilitiesAsync(string sessionId, object userState) {
            if ((this.getPhoneSetProgrammingCapabilitiesOperationCompleted == null)) {
                this.getPhoneSetProgrammingCapabilitiesOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetPhoneSetProgrammingCapabilitiesOperationCompleted);
            }
            this.InvokeAsync("getPhoneSetProgrammingCapabilities", new object[] {
                        sessionId}, this.getPhoneSetProgrammingCapabilitiesOperationCompleted, userState);
        }
        
        /// <summary>
        /// The args are rebuilt as getPhoneSetProgrammingCapabilitiesCompletedEventArgs so handlers
        /// get this operation's own event args type.
        /// </summary>
        private void OngetPhoneSetProgrammingCapabilitiesOperationCompleted(object arg) {
            if ((this.getPhoneSetProgrammingCapabilitiesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getPhoneSetProgrammingCapabilitiesCompleted(this, new getPhoneSetProgrammingCapabilitiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Unlike the other setters, this takes no separate session id; only the RallarexForwardState
        /// object is sent, so whatever identifies the phone must travel inside it.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("setForwardState", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        public void setForwardState(RallarexForwardState pForwardState) {
            // The operation returns nothing, so the results array is ignored. The call still
            // blocks until the server answers and throws if it answers with a fault.
            this.Invoke("setForwardState", new object[] {
                        pForwardState});
        }
        
        /// <summary>
        /// asyncState and callback are forwarded unchanged. The only payload is the
        /// RallarexForwardState object.
        /// </summary>
        public System.IAsyncResult BeginsetForwardState(RallarexForwardState pForwardState, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("setForwardState", new object[] {
                        pForwardState}, callback, asyncState);
        }
        
        /// <summary>
        /// No value to return, but EndInvoke still rethrows any failure of the call, so it should
        /// not be skipped when errors matter.
        /// </summary>
        public void EndsetForwardState(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        public void setForwardStateAsync(RallarexForwardState pForwardState) {
            this.setForwardStateAsync(pForwardState, null);
        }
        
        /// <summary>
        /// Event-based form of setForwardState. The outcome arrives through
        /// setForwardStateCompleted, carrying only error, cancellation and user state.
        /// </summary>
        public void setForwardStateAsync(RallarexForwardState pForwardState, object userState) {
            if ((this.setForwardStateOperationCompleted == null)) {
                this.setForwardStateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsetForwardStateOperationCompleted);
            }
            this.InvokeAsync("setForwardState", new object[] {
                        pForwardState}, this.setForwardStateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Because the operation has no return value, the plain AsyncCompletedEventArgs is used and
        /// invokeArgs.Results is not read.
        /// </summary>
        private void OnsetForwardStateOperationCompleted(object arg) {
            if ((this.setForwardStateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.setForwardStateCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes two parameters, the session id followed by the flag. The object arrays below list
        /// them in that same order, because Invoke pairs array values with the method's parameters
        /// by position.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("setDoNotDisturbState", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        public void setDoNotDisturbState(string sessionId, bool pDoNotDisturbActivated) {
            // With true or false, both values are serialized as RPC parameters, and nothing comes
            // back beyond success or a fault.
            this.Invoke("setDoNotDisturbState", new object[] {
                        sessionId,
                        pDoNotDisturbActivated});
        }
        
        /// <summary>
        /// Same two values as the blocking form, in the same order, followed by the callback and
        /// state used by the IAsyncResult pattern.
        /// </summary>
        public System.IAsyncResult BeginsetDoNotDisturbState(string sessionId, bool pDoNotDisturbActivated, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("setDoNotDisturbState", new object[] {
                        sessionId,
                        pDoNotDisturbActivated}, callback, asyncState);
        }
        
        /// <summary>
        /// Returns nothing. It exists to complete the call and surface any failure from
        /// BeginsetDoNotDisturbState.
        /// </summary>
        public void EndsetDoNotDisturbState(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        public void setDoNotDisturbStateAsync(string sessionId, bool pDoNotDisturbActivated) {
            this.setDoNotDisturbStateAsync(sessionId, pDoNotDisturbActivated, null);
        }
        
        /// <summary>
        /// Keeps the parameter order of the blocking form. The cached delegate raises
        /// setDoNotDisturbStateCompleted once the server has answered.
        /// </summary>
        public void setDoNotDisturbStateAsync(string sessionId, bool pDoNotDisturbActivated, object userState) {
            if ((this.setDoNotDisturbStateOperationCompleted == null)) {
                this.setDoNotDisturbStateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsetDoNotDisturbStateOperationCompleted);
            }
            this.InvokeAsync("setDoNotDisturbState", new object[] {
                        sessionId,
                        pDoNotDisturbActivated}, this.setDoNotDisturbStateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises setDoNotDisturbStateCompleted with plain AsyncCompletedEventArgs, since there is
        /// no result to carry.
        /// </summary>
        private void OnsetDoNotDisturbStateOperationCompleted(object arg) {
            if ((this.setDoNotDisturbStateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.setDoNotDisturbStateCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The SOAP action here is privateCommand, the same action as on the three other personal
        /// attendant methods below. The string given to Invoke is this method's name, and the base
        /// class uses it to find this method's serialization metadata. The result is read from an
        /// element named status.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("privateCommand", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus activatePersonalAttendant(string sessionId) {
            // Sends only the session id and returns the status reported for the activation
            // request.
            object[] results = this.Invoke("activatePersonalAttendant", new object[] {
                        sessionId});
            // The status is the first result cast to RallarexStatus. Callers inspect it to see how
            // the server handled the request.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin form of activatePersonalAttendant. Collect the status with
        /// EndactivatePersonalAttendant.
        /// </summary>
        public System.IAsyncResult BeginactivatePersonalAttendant(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("activatePersonalAttendant", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <summary>
        /// Rethrows any failure of the call, and otherwise returns the first result as a
        /// RallarexStatus.
        /// </summary>
        public RallarexStatus EndactivatePersonalAttendant(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        public void activatePersonalAttendantAsync(string sessionId) {
            this.activatePersonalAttendantAsync(sessionId, null);
        }
        
        /// <summary>
        /// The delegate is cached in activatePersonalAttendantOperationCompleted after first use.
        /// Completion is reported through activatePersonalAttendantCompleted.
        /// </summary>
        public void activatePersonalAttendantAsync(string sessionId, object userState) {
            if ((this.activatePersonalAttendantOperationCompleted == null)) {
                this.activatePersonalAttendantOperationCompleted = new System.Threading.SendOrPostCallback(this.OnactivatePersonalAttendantOperationCompleted);
            }
            this.InvokeAsync("activatePersonalAttendant", new object[] {
                        sessionId}, this.activatePersonalAttendantOperationCompleted, userState);
        }
        
        /// <summary>
        /// Ignores the outcome when no handler is attached, and otherwise forwards results, error
        /// and state in activatePersonalAttendantCompletedEventArgs.
        /// </summary>
        private void OnactivatePersonalAttendantOperationCompleted(object arg) {
            if ((this.activatePersonalAttendantCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.activatePersonalAttendantCompleted(this, new activatePersonalAttendantCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Shares the privateCommand action and the status return element with the activation call.
        /// Only the name given to Invoke differs.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("privateCommand", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus cancelPersonalAttendant(string sessionId) {
            // Sends the session id, and the first result is the status of the cancellation.
            object[] results = this.Invoke("cancelPersonalAttendant", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin form. The session id is the only operation argument, ahead of callback and state.
        /// </summary>
        public System.IAsyncResult BegincancelPersonalAttendant(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("cancelPersonalAttendant", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <summary>
        /// Must be passed the IAsyncResult from BegincancelPersonalAttendant, and throws if the
        /// call failed.
        /// </summary>
        public RallarexStatus EndcancelPersonalAttendant(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        public void cancelPersonalAttendantAsync(string sessionId) {
            this.cancelPersonalAttendantAsync(sessionId, null);
        }
        
        /// <summary>
        /// Raises cancelPersonalAttendantCompleted when done, after the delegate is created once
        /// and stored in its field.
        /// </summary>
        public void cancelPersonalAttendantAsync(string sessionId, object userState) {
            if ((this.cancelPersonalAttendantOperationCompleted == null)) {
                this.cancelPersonalAttendantOperationCompleted = new System.Threading.SendOrPostCallback(this.OncancelPersonalAttendantOperationCompleted);
            }
            this.InvokeAsync("cancelPersonalAttendant", new object[] {
                        sessionId}, this.cancelPersonalAttendantOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the base-class args into cancelPersonalAttendantCompletedEventArgs for
        /// subscribers.
        /// </summary>
        private void OncancelPersonalAttendantOperationCompleted(object arg) {
            if ((this.cancelPersonalAttendantCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.cancelPersonalAttendantCompleted(this, new cancelPersonalAttendantCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Also uses the privateCommand action, but unlike the other personal attendant calls its
        /// return element is named result, not status.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("privateCommand", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public PersonalAttendantResult getPersonalAttendant(string sessionId) {
            // The session id is the only argument, and the response is deserialized as a
            // PersonalAttendantResult.
            object[] results = this.Invoke("getPersonalAttendant", new object[] {
                        sessionId});
            return ((PersonalAttendantResult)(results[0]));
        }
        
        /// <summary>
        /// Begin form of the personal attendant query. Pair it with EndgetPersonalAttendant.
        /// </summary>
        public System.IAsyncResult BegingetPersonalAttendant(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getPersonalAttendant", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <summary>
        /// Waits for completion if needed, rethrows failures, and casts the first result to
        /// PersonalAttendantResult.
        /// </summary>
        public PersonalAttendantResult EndgetPersonalAttendant(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((PersonalAttendantResult)(results[0]));
        }
        
        public void getPersonalAttendantAsync(string sessionId) {
            this.getPersonalAttendantAsync(sessionId, null);
        }
        
        /// <summary>
        /// Reports through getPersonalAttendantCompleted, and the userState given here is handed
        /// back on the event args.
        /// </summary>
        public void getPersonalAttendantAsync(string sessionId, object userState) {
            if ((this.getPersonalAttendantOperationCompleted == null)) {
                this.getPersonalAttendantOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetPersonalAttendantOperationCompleted);
            }
            this.InvokeAsync("getPersonalAttendant", new object[] {
                        sessionId}, this.getPersonalAttendantOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the base-class args into getPersonalAttendantCompletedEventArgs for handlers.
        /// </summary>
        private void OngetPersonalAttendantOperationCompleted(object arg) {
            if ((this.getPersonalAttendantCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getPersonalAttendantCompleted(this, new getPersonalAttendantCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes a single SetPersonalAttendant object instead of a session id, so everything the
        /// server needs must be inside that object. The status element is read back as the result.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("privateCommand", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus setPersonalAttendant(SetPersonalAttendant invoke) {
            // The object is sent as the only RPC parameter, and the first result is the returned
            // status.
            object[] results = this.Invoke("setPersonalAttendant", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Forwards the same single object, followed by the IAsyncResult callback and state.
        /// </summary>
        public System.IAsyncResult BeginsetPersonalAttendant(SetPersonalAttendant invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("setPersonalAttendant", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// Throws any failure of the setPersonalAttendant call, and otherwise returns its status.
        /// </summary>
        public RallarexStatus EndsetPersonalAttendant(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        public void setPersonalAttendantAsync(SetPersonalAttendant invoke) {
            this.setPersonalAttendantAsync(invoke, null);
        }
        
        /// <summary>
        /// Raises setPersonalAttendantCompleted when finished, and the passed object is not kept by
        /// the proxy beyond the argument array.
        /// </summary>
        public void setPersonalAttendantAsync(SetPersonalAttendant invoke, object userState) {
            if ((this.setPersonalAttendantOperationCompleted == null)) {
                this.setPersonalAttendantOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsetPersonalAttendantOperationCompleted);
            }
            this.InvokeAsync("setPersonalAttendant", new object[] {
                        invoke}, this.setPersonalAttendantOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards results, error, cancellation and user state in
        /// setPersonalAttendantCompletedEventArgs.
        /// </summary>
        private void OnsetPersonalAttendantOperationCompleted(object arg) {
            if ((this.setPersonalAttendantCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.setPersonalAttendantCompleted(this, new setPersonalAttendantCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The action is the namespace joined with the operation name, unlike the bare action names
        /// used above. The operation takes no parameters, and its result is read from an element
        /// named e_callState.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/phone/e_callState", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("e_callState")]
        public CallEvent e_callState() {
            // new object[0] reflects the empty parameter list, so the request body carries no
            // session id or other argument.
            object[] results = this.Invoke("e_callState", new object[0]);
            // The first result is cast to CallEvent, the declared return type.
            return ((CallEvent)(results[0]));
        }
        
        /// <summary>
        /// Begin form with an empty argument array. Only the callback and state are supplied.
        /// </summary>
        public System.IAsyncResult Begine_callState(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("e_callState", new object[0], callback, asyncState);
        }
        
        /// <summary>
        /// Returns the CallEvent once the call completes, and throws if the call failed.
        /// </summary>
        public CallEvent Ende_callState(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((CallEvent)(results[0]));
        }
        
        public void e_callStateAsync() {
            this.e_callStateAsync(null);
        }
        
        /// <summary>
        /// Raises e_callStateCompleted when the response arrives, using the cached delegate in
        /// e_callStateOperationCompleted.
        /// </summary>
        public void e_callStateAsync(object userState) {
            if ((this.e_callStateOperationCompleted == null)) {
                this.e_callStateOperationCompleted = new System.Threading.SendOrPostCallback(this.One_callStateOperationCompleted);
            }
            this.InvokeAsync("e_callState", new object[0], this.e_callStateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Skips raising the event when no handler is attached, and otherwise wraps the outcome in
        /// e_callStateCompletedEventArgs.
        /// </summary>
        private void One_callStateOperationCompleted(object arg) {
            if ((this.e_callStateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.e_callStateCompleted(this, new e_callStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Parameterless operation whose action and return element both carry the
        /// e_phoneStaticState name. The result is a PhoneStaticStateEvent.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/phone/e_phoneStaticState", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("e_phoneStaticState")]
        public PhoneStaticStateEvent e_phoneStaticState() {
            // Blocks until the server returns a PhoneStaticStateEvent or a fault.
            object[] results = this.Invoke("e_phoneStaticState", new object[0]);
            return ((PhoneStaticStateEvent)(results[0]));
        }
        
        /// <summary>
        /// Begin form with no operation arguments.
        /// </summary>
        public System.IAsyncResult Begine_phoneStaticState(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("e_phoneStaticState", new object[0], callback, asyncState);
        }
        
        /// <summary>
        /// Collects the PhoneStaticStateEvent and rethrows any failure of the call.
        /// </summary>
        public PhoneStaticStateEvent Ende_phoneStaticState(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((PhoneStaticStateEvent)(results[0]));
        }
        
        public void e_phoneStaticStateAsync() {
            this.e_phoneStaticStateAsync(null);
        }
        
        /// <summary>
        /// Creates the completion delegate once and reports through e_phoneStaticStateCompleted.
        /// </summary>
        public void e_phoneStaticStateAsync(object userState) {
            if ((this.e_phoneStaticStateOperationCompleted == null)) {
                this.e_phoneStaticStateOperationCompleted = new System.Threading.SendOrPostCallback(this.One_phoneStaticStateOperationCompleted);
            }
            this.InvokeAsync("e_phoneStaticState", new object[0], this.e_phoneStaticStateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Passes the base-class outcome on as e_phoneStaticStateCompletedEventArgs.
        /// </summary>
        private void One_phoneStaticStateOperationCompleted(object arg) {
            if ((this.e_phoneStaticStateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.e_phoneStaticStateCompleted(this, new e_phoneStaticStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same parameterless shape as the other e_ operations, returning a NomadeStateEvent from
        /// the e_nomadeState element.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/phone/e_nomadeState", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("e_nomadeState")]
        public NomadeStateEvent e_nomadeState() {
            // No arguments are sent, and the first result is cast to NomadeStateEvent.
            object[] results = this.Invoke("e_nomadeState", new object[0]);
            return ((NomadeStateEvent)(results[0]));
        }
        
        /// <summary>
        /// Begin form. The matching Ende_nomadeState yields the event object.
        /// </summary>
        public System.IAsyncResult Begine_nomadeState(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("e_nomadeState", new object[0], callback, asyncState);
        }
        
        /// <summary>
        /// Throws if the call failed, and otherwise returns the NomadeStateEvent.
        /// </summary>
        public NomadeStateEvent Ende_nomadeState(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((NomadeStateEvent)(results[0]));
        }
        
        public void e_nomadeStateAsync() {
            this.e_nomadeStateAsync(null);
        }
        
        /// <summary>
        /// Reports completion through e_nomadeStateCompleted, and the delegate is reused after
        /// first creation.
        /// </summary>
        public void e_nomadeStateAsync(object userState) {
            if ((this.e_nomadeStateOperationCompleted == null)) {
                this.e_nomadeStateOperationCompleted = new System.Threading.SendOrPostCallback(this.One_nomadeStateOperationCompleted);
            }
            this.InvokeAsync("e_nomadeState", new object[0], this.e_nomadeStateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the outcome in e_nomadeStateCompletedEventArgs when a handler is attached.
        /// </summary>
        private void One_nomadeStateOperationCompleted(object arg) {
            if ((this.e_nomadeStateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.e_nomadeStateCompleted(this, new e_nomadeStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Parameterless operation returning a PersonalAttendantStateEvent. The get and set
        /// personal attendant calls above take a session id or an object, but this one sends
        /// nothing.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/phone/e_personalAttendantState", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("e_personalAttendantState")]
        public PersonalAttendantStateEvent e_personalAttendantState() {
            // Blocks until the PersonalAttendantStateEvent or a fault comes back.
            object[] results = this.Invoke("e_personalAttendantState", new object[0]);
            return ((PersonalAttendantStateEvent)(results[0]));
        }
        
        /// <summary>
        /// Begin form with an empty argument array.
        /// </summary>
        public System.IAsyncResult Begine_personalAttendantState(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("e_personalAttendantState", new object[0], callback, asyncState);
        }
        
        /// <summary>
        /// Casts the first result to PersonalAttendantStateEvent after EndInvoke returns normally.
        /// </summary>
        public PersonalAttendantStateEvent Ende_personalAttendantState(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((PersonalAttendantStateEvent)(results[0]));
        }
        
        public void e_personalAttendantStateAsync() {
            this.e_personalAttendantStateAsync(null);
        }
        
        /// <summary>
        /// Reports through e_personalAttendantStateCompleted using the cached delegate.
        /// </summary>
        public void e_personalAttendantStateAsync(object userState) {
            if ((this.e_personalAttendantStateOperationCompleted == null)) {
                this.e_personalAttendantStateOperationCompleted = new System.Threading.SendOrPostCallback(this.One_personalAttendantStateOperationCompleted);
            }
            this.InvokeAsync("e_personalAttendantState", new object[0], this.e_personalAttendantStateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards results, error, cancellation and user state in
        /// e_personalAttendantStateCompletedEventArgs.
        /// </summary>
        private void One_personalAttendantStateOperationCompleted(object arg) {
            if ((this.e_personalAttendantStateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.e_personalAttendantStateCompleted(this, new e_personalAttendantStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Parameterless operation whose result, an UnansweredCallEvent, is read from the
        /// e_unanswdCallNotif element.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/phone/e_unanswdCallNotif", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("e_unanswdCallNotif")]
        public UnansweredCallEvent e_unanswdCallNotif() {
            // No arguments are sent, and the first result becomes the UnansweredCallEvent.
            object[] results = this.Invoke("e_unanswdCallNotif", new object[0]);
            return ((UnansweredCallEvent)(results[0]));
        }
        
        /// <summary>
        /// Begin form. Collect the event with Ende_unanswdCallNotif.
        /// </summary>
        public System.IAsyncResult Begine_unanswdCallNotif(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("e_unanswdCallNotif", new object[0], callback, asyncState);
        }
        
        /// <summary>
        /// Rethrows failures, and otherwise returns the UnansweredCallEvent.
        /// </summary>
        public UnansweredCallEvent Ende_unanswdCallNotif(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((UnansweredCallEvent)(results[0]));
        }
        
        public void e_unanswdCallNotifAsync() {
            this.e_unanswdCallNotifAsync(null);
        }
        
        /// <summary>
        /// Reports through e_unanswdCallNotifCompleted, creating the delegate only while its field
        /// is null.
        /// </summary>
        public void e_unanswdCallNotifAsync(object userState) {
            if ((this.e_unanswdCallNotifOperationCompleted == null)) {
                this.e_unanswdCallNotifOperationCompleted = new System.Threading.SendOrPostCallback(this.One_unanswdCallNotifOperationCompleted);
            }
            this.InvokeAsync("e_unanswdCallNotif", new object[0], this.e_unanswdCallNotifOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the outcome in e_unanswdCallNotifCompletedEventArgs for attached handlers.
        /// </summary>
        private void One_unanswdCallNotifOperationCompleted(object arg) {
            if ((this.e_unanswdCallNotifCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.e_unanswdCallNotifCompleted(this, new e_unanswdCallNotifCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Parameterless operation returning a callChangedEvent read from the e_callChange element,
        /// with the same namespace-qualified action style as the other e_ operations.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/phone/e_callChange", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("e_callChange")]
        public callChangedEvent e_callChange() {
            // Blocks for the round trip, and the first result is cast to callChangedEvent.
            object[] results = this.Invoke("e_callChange", new object[0]);
            return ((callChangedEvent)(results[0]));
        }
        
        /// <summary>
        /// Begin form with an empty argument array, paired with Ende_callChange.
        /// </summary>
        public System.IAsyncResult Begine_callChange(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("e_callChange", new object[0], callback, asyncState);
        }
        
        /// <summary>
        /// Waits if needed, rethrows any failure, and returns the callChangedEvent.
        /// </summary>
        public callChangedEvent Ende_callChange(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((callChangedEvent)(results[0]));
        }
        
        /// <summary>
        /// Passes a null user state to the other e_callChangeAsync overload.
        /// </summary>
        public void e_callChangeAsync() {
            this.e_callChangeAsync(null);
        }
    }
}
