/*
 * Sends call-control requests to a phone service as RPC-style SOAP messages, relying on the
 * request, serialization and async plumbing inherited from SoapHttpClientProtocol. Each operation
 * comes in four forms that share one wire name. A blocking method calls Invoke and casts the first
 * slot of the returned array. A Begin/End pair wraps BeginInvoke and EndInvoke. An event-based
 * pair calls InvokeAsync with a SendOrPostCallback that is created on first use and then cached in
 * a field. That callback repackages the generic InvokeCompletedEventArgs into the operation's own
 * event-args type and raises the matching Completed event, but only when something has subscribed
 * to it.
 */
namespace JalteVio.PhoneService {
    using System.Xml.Serialization;
    using System;
    using System.Web.Services.Protocols;
    using System.Web.Services;
    
    public partial class XmlPhoneService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Completion callback for the event-based clearCall call, run through the
        /// SendOrPostCallback that InvokeAsync received. It turns the generic
        /// InvokeCompletedEventArgs into clearCallCompletedEventArgs, so subscribers get the
        /// operation's own argument type. Every On...OperationCompleted method below follows this
        /// same shape.
        /// </summary>
        private void OnclearCallOperationCompleted(object arg) {
            // When clearCallCompleted has no subscribers, the outcome is dropped, including any
            // Error the request produced, so a failed fire-and-forget call leaves no trace.
            if ((this.clearCallCompleted != null)) {
                // SendOrPostCallback takes an untyped object, and InvokeAsync posts an
                // InvokeCompletedEventArgs here, so this cast matches what it sends.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled are passed through unchanged, so a handler has to check them
                // before relying on anything decoded from Results.
                this.clearCallCompleted(this, new clearCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// SoapRpcMethodAttribute makes the call RPC-style with SOAP encoding. Its first argument
        /// is the SOAPAction value, and the two namespaces set the XML namespace of the request and
        /// response wrapper elements. The return attribute names the response element "status",
        /// which is where the returned status is read from.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("clearCurrentCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus clearCurrentCall(string sessionId) {
            // Invoke finds this method's SOAP description by the string name, so the string must
            // match the C# method name. It then serializes the argument array in parameter order,
            // blocks until the reply arrives, and throws a SoapException if the service answers
            // with a fault.
            object[] results = this.Invoke("clearCurrentCall", new object[] {
                        sessionId});
            // The returned array holds the return value first and any out or ref values after it;
            // this operation has none, so index 0 is the whole result.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Starts the same request without blocking. The callback fires when the reply arrives, and
        /// it is not marshalled to the caller's synchronization context. asyncState is never sent
        /// to the service; it comes back only through IAsyncResult.AsyncState.
        /// </summary>
        public System.IAsyncResult BeginclearCurrentCall(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("clearCurrentCall", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <summary>
        /// Must be given the IAsyncResult returned by BeginclearCurrentCall. EndInvoke waits if the
        /// request is still running, and any fault or transport error is rethrown here rather than
        /// in the Begin method.
        /// </summary>
        public RallarexStatus EndclearCurrentCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Convenience overload that passes a null userState, so the completed event cannot tell
        /// this call apart from other pending clearCurrentCall calls started the same way.
        /// </summary>
        public void clearCurrentCallAsync(string sessionId) {
            this.clearCurrentCallAsync(sessionId, null);
        }
        
        /// <summary>
        /// The delegate is created on first use and kept in a field, so later calls reuse one
        /// callback instead of allocating a new one per request.
        /// </summary>
        public void clearCurrentCallAsync(string sessionId, object userState) {
            if ((this.clearCurrentCallOperationCompleted == null)) {
                this.clearCurrentCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OnclearCurrentCallOperationCompleted);
            }
            // InvokeAsync captures the caller's synchronization context, so the completion method
            // runs there (for example on a UI thread) rather than on a worker thread. userState
            // comes back in the event args and can be passed to CancelAsync to cancel this
            // particular request.
            this.InvokeAsync("clearCurrentCall", new object[] {
                        sessionId}, this.clearCurrentCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raised on the context captured by clearCurrentCallAsync. The event args carry back the
        /// userState passed there, which lets one handler match replies to concurrent requests.
        /// </summary>
        private void OnclearCurrentCallOperationCompleted(object arg) {
            // No subscriber means no event-args object is built and the status is discarded.
            if ((this.clearCurrentCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.clearCurrentCallCompleted(this, new clearCurrentCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Unlike the session-id operations, conferenceCall sends one complex argument. The XML
        /// serializer encodes the ConferenceCallInvoke object as a single SOAP parameter built from
        /// its members.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("conferenceCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus conferenceCall(ConferenceCallInvoke invoke) {
            // The array has exactly one entry because the method has one parameter; Invoke matches
            // entries to parameters by position.
            object[] results = this.Invoke("conferenceCall", new object[] {
                        invoke});
            // If the first reply part were not a RallarexStatus, this cast would throw
            // InvalidCastException.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Same request as conferenceCall, started without blocking; asyncState only rides along in
        /// the IAsyncResult for the callback's own use.
        /// </summary>
        public System.IAsyncResult BeginconferenceCall(ConferenceCallInvoke invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("conferenceCall", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// Blocks the caller if the request has not finished yet, then returns the status from the
        /// first result slot.
        /// </summary>
        public RallarexStatus EndconferenceCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Forwards to the two-argument overload with a null userState.
        /// </summary>
        public void conferenceCallAsync(ConferenceCallInvoke invoke) {
            this.conferenceCallAsync(invoke, null);
        }
        
        /// <summary>
        /// Uses its own callback field, so conferenceCall completions reach only
        /// conferenceCallCompleted and never another operation's handler.
        /// </summary>
        public void conferenceCallAsync(ConferenceCallInvoke invoke, object userState) {
            if ((this.conferenceCallOperationCompleted == null)) {
                this.conferenceCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OnconferenceCallOperationCompleted);
            }
            // Returns once the request is started; a fault or transport error from the request is
            // reported through conferenceCallCompleted's Error instead of being thrown here.
            this.InvokeAsync("conferenceCall", new object[] {
                        invoke}, this.conferenceCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Builds conferenceCallCompletedEventArgs only when a handler is attached.
        /// </summary>
        private void OnconferenceCallOperationCompleted(object arg) {
            if ((this.conferenceCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.conferenceCallCompleted(this, new conferenceCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Works on the session's current call, identified only by sessionId, whereas
        /// conferenceCall sends a full ConferenceCallInvoke.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("conferenceCurrentCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus conferenceCurrentCall(string sessionId) {
            // Renaming the C# method also requires changing this string, because Invoke looks up
            // the method's SOAP description by it.
            object[] results = this.Invoke("conferenceCurrentCall", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Non-blocking form; the reply status is read with EndconferenceCurrentCall.
        /// </summary>
        public System.IAsyncResult BeginconferenceCurrentCall(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("conferenceCurrentCall", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <summary>
        /// Any fault raised by the service while handling the conference surfaces here as an
        /// exception.
        /// </summary>
        public RallarexStatus EndconferenceCurrentCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Null userState overload.
        /// </summary>
        public void conferenceCurrentCallAsync(string sessionId) {
            this.conferenceCurrentCallAsync(sessionId, null);
        }
        
        /// <summary>
        /// The cached delegate always points at OnconferenceCurrentCallOperationCompleted, whatever
        /// userState each call passes.
        /// </summary>
        public void conferenceCurrentCallAsync(string sessionId, object userState) {
            if ((this.conferenceCurrentCallOperationCompleted == null)) {
                this.conferenceCurrentCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OnconferenceCurrentCallOperationCompleted);
            }
            // The session id is the only payload, so concurrent calls for different sessions can
            // be told apart only by the userState the caller supplies.
            this.InvokeAsync("conferenceCurrentCall", new object[] {
                        sessionId}, this.conferenceCurrentCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Hands the decoded status, error flag and userState to conferenceCurrentCallCompleted
        /// subscribers.
        /// </summary>
        private void OnconferenceCurrentCallOperationCompleted(object arg) {
            if ((this.conferenceCurrentCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.conferenceCurrentCallCompleted(this, new conferenceCurrentCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Transfers a call described by a TransferCallInvoke object, which is serialized as the
        /// single encoded parameter.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("transferCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus transferCall(TransferCallInvoke invoke) {
            // One entry for one parameter; the request object is not inspected or validated before
            // it is sent.
            object[] results = this.Invoke("transferCall", new object[] {
                        invoke});
            // The status element named on the return attribute becomes results[0].
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin form of transferCall; callback and asyncState are used only on the client side.
        /// </summary>
        public System.IAsyncResult BegintransferCall(TransferCallInvoke invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("transferCall", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// Pairs with BegintransferCall and rethrows the request's error, if there was one.
        /// </summary>
        public RallarexStatus EndtransferCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Starts transferCall with a null userState.
        /// </summary>
        public void transferCallAsync(TransferCallInvoke invoke) {
            this.transferCallAsync(invoke, null);
        }
        
        /// <summary>
        /// Lazily creates the shared transferCall completion delegate on first use.
        /// </summary>
        public void transferCallAsync(TransferCallInvoke invoke, object userState) {
            if ((this.transferCallOperationCompleted == null)) {
                this.transferCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OntransferCallOperationCompleted);
            }
            // Completion is posted to the context captured at this point, not to the thread that
            // finishes the network I/O.
            this.InvokeAsync("transferCall", new object[] {
                        invoke}, this.transferCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the generic completion data into transferCallCompletedEventArgs for
        /// subscribers.
        /// </summary>
        private void OntransferCallOperationCompleted(object arg) {
            if ((this.transferCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.transferCallCompleted(this, new transferCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The only operation in this group with two parameters: toVM is written as an encoded
        /// boolean next to sessionId.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("transferCurrentCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus transferCurrentCall(string sessionId, bool toVM) {
            // Entries follow the declared parameter order, sessionId then toVM, because Invoke
            // serializes them by position; for example, transferCurrentCall("s1", true) sends
            // sessionId "s1" and toVM true.
            object[] results = this.Invoke("transferCurrentCall", new object[] {
                        sessionId,
                        toVM});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Both call arguments come before callback and asyncState, in the same order as in the
        /// synchronous method.
        /// </summary>
        public System.IAsyncResult BegintransferCurrentCall(string sessionId, bool toVM, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("transferCurrentCall", new object[] {
                        sessionId,
                        toVM}, callback, asyncState);
        }
        
        /// <summary>
        /// Returns the status of the transfer once the request has finished, blocking until then if
        /// needed.
        /// </summary>
        public RallarexStatus EndtransferCurrentCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Forwards both call arguments with a null userState.
        /// </summary>
        public void transferCurrentCallAsync(string sessionId, bool toVM) {
            this.transferCurrentCallAsync(sessionId, toVM, null);
        }
        
        /// <summary>
        /// Same lazy delegate setup as the other operations, applied to the transferCurrentCall
        /// field.
        /// </summary>
        public void transferCurrentCallAsync(string sessionId, bool toVM, object userState) {
            if ((this.transferCurrentCallOperationCompleted == null)) {
                this.transferCurrentCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OntransferCurrentCallOperationCompleted);
            }
            // Both call arguments go into the array in the same order as in the blocking form.
            this.InvokeAsync("transferCurrentCall", new object[] {
                        sessionId,
                        toVM}, this.transferCurrentCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises transferCurrentCallCompleted on the captured context when it has subscribers.
        /// </summary>
        private void OntransferCurrentCallOperationCompleted(object arg) {
            if ((this.transferCurrentCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.transferCurrentCallCompleted(this, new transferCurrentCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Places the call described by a HoldCallInvoke object on hold, in contrast to
        /// holdCurrentCall, which only names a session.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("holdCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus holdCall(HoldCallInvoke invoke) {
            // The request object is sent as the lone encoded parameter.
            object[] results = this.Invoke("holdCall", new object[] {
                        invoke});
            // Like the other operations, the service's answer is reduced to a single status value.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Non-blocking holdCall; the result is collected with EndholdCall.
        /// </summary>
        public System.IAsyncResult BeginholdCall(HoldCallInvoke invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("holdCall", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// Rethrows any error from the holdCall request when called.
        /// </summary>
        public RallarexStatus EndholdCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Null userState overload of holdCallAsync.
        /// </summary>
        public void holdCallAsync(HoldCallInvoke invoke) {
            this.holdCallAsync(invoke, null);
        }
        
        /// <summary>
        /// The delegate is created once and reused for every later holdCallAsync call on this
        /// instance.
        /// </summary>
        public void holdCallAsync(HoldCallInvoke invoke, object userState) {
            if ((this.holdCallOperationCompleted == null)) {
                this.holdCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OnholdCallOperationCompleted);
            }
            // Starts the request and returns immediately; the result arrives through
            // holdCallCompleted.
            this.InvokeAsync("holdCall", new object[] {
                        invoke}, this.holdCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivers the holdCall outcome to holdCallCompleted subscribers.
        /// </summary>
        private void OnholdCallOperationCompleted(object arg) {
            if ((this.holdCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.holdCallCompleted(this, new holdCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Holds the session's current call, identified by sessionId alone.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("holdCurrentCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus holdCurrentCall(string sessionId) {
            // The action string must match the method name, as with every operation here.
            object[] results = this.Invoke("holdCurrentCall", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin form of holdCurrentCall.
        /// </summary>
        public System.IAsyncResult BeginholdCurrentCall(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("holdCurrentCall", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <summary>
        /// Blocks until the holdCurrentCall reply is in, then returns its status.
        /// </summary>
        public RallarexStatus EndholdCurrentCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Null userState overload of holdCurrentCallAsync.
        /// </summary>
        public void holdCurrentCallAsync(string sessionId) {
            this.holdCurrentCallAsync(sessionId, null);
        }
        
        /// <summary>
        /// Shares the cached callback field for holdCurrentCall across all calls.
        /// </summary>
        public void holdCurrentCallAsync(string sessionId, object userState) {
            if ((this.holdCurrentCallOperationCompleted == null)) {
                this.holdCurrentCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OnholdCurrentCallOperationCompleted);
            }
            // The result is reported later through holdCurrentCallCompleted.
            this.InvokeAsync("holdCurrentCall", new object[] {
                        sessionId}, this.holdCurrentCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises holdCurrentCallCompleted only if a handler is attached.
        /// </summary>
        private void OnholdCurrentCallOperationCompleted(object arg) {
            if ((this.holdCurrentCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.holdCurrentCallCompleted(this, new holdCurrentCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Here SendDTMF is the request type of the parameter; its serialized members make up the
        /// whole payload of the sendDTMF operation.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("sendDTMF", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus sendDTMF(SendDTMF invoke) {
            // The SendDTMF object is the only encoded argument.
            object[] results = this.Invoke("sendDTMF", new object[] {
                        invoke});
            // The reply is reduced to a status, so no other data comes back from this operation.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Non-blocking sendDTMF.
        /// </summary>
        public System.IAsyncResult BeginsendDTMF(SendDTMF invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("sendDTMF", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// Returns the sendDTMF status and rethrows the request's error, if there was one.
        /// </summary>
        public RallarexStatus EndsendDTMF(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Null userState overload of sendDTMFAsync.
        /// </summary>
        public void sendDTMFAsync(SendDTMF invoke) {
            this.sendDTMFAsync(invoke, null);
        }
        
        /// <summary>
        /// The sendDTMF completion delegate is created once per client instance.
        /// </summary>
        public void sendDTMFAsync(SendDTMF invoke, object userState) {
            if ((this.sendDTMFOperationCompleted == null)) {
                this.sendDTMFOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsendDTMFOperationCompleted);
            }
            // The request runs asynchronously; the outcome is delivered through sendDTMFCompleted.
            this.InvokeAsync("sendDTMF", new object[] {
                        invoke}, this.sendDTMFOperationCompleted, userState);
        }
        
        /// <summary>
        /// Builds sendDTMFCompletedEventArgs for subscribers, or does nothing when there are none.
        /// </summary>
        private void OnsendDTMFOperationCompleted(object arg) {
            if ((this.sendDTMFCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.sendDTMFCompleted(this, new sendDTMFCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Session-scoped operation: only sessionId is sent.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("invokeCallBackDuringCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus invokeCallBackDuringCall(string sessionId) {
            // The array entry is the raw session id; an unknown session is for the service to
            // reject through the returned status or a fault.
            object[] results = this.Invoke("invokeCallBackDuringCall", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin form of invokeCallBackDuringCall.
        /// </summary>
        public System.IAsyncResult BegininvokeCallBackDuringCall(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("invokeCallBackDuringCall", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <summary>
        /// Completes the request started by BegininvokeCallBackDuringCall.
        /// </summary>
        public RallarexStatus EndinvokeCallBackDuringCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Null userState overload.
        /// </summary>
        public void invokeCallBackDuringCallAsync(string sessionId) {
            this.invokeCallBackDuringCallAsync(sessionId, null);
        }
        
        /// <summary>
        /// Reuses one cached callback for invokeCallBackDuringCall.
        /// </summary>
        public void invokeCallBackDuringCallAsync(string sessionId, object userState) {
            if ((this.invokeCallBackDuringCallOperationCompleted == null)) {
                this.invokeCallBackDuringCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OninvokeCallBackDuringCallOperationCompleted);
            }
            // Completion is posted to the captured context.
            this.InvokeAsync("invokeCallBackDuringCall", new object[] {
                        sessionId}, this.invokeCallBackDuringCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises invokeCallBackDuringCallCompleted when it has subscribers.
        /// </summary>
        private void OninvokeCallBackDuringCallOperationCompleted(object arg) {
            if ((this.invokeCallBackDuringCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.invokeCallBackDuringCallCompleted(this, new invokeCallBackDuringCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes a BlindTransferCurrentCall object instead of a bare session id, so it can carry
        /// more than the session.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("blindTransferCurrentCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus blindTransferCurrentCall(BlindTransferCurrentCall invoke) {
            // The object is sent as the single encoded parameter.
            object[] results = this.Invoke("blindTransferCurrentCall", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Non-blocking blindTransferCurrentCall.
        /// </summary>
        public System.IAsyncResult BeginblindTransferCurrentCall(BlindTransferCurrentCall invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("blindTransferCurrentCall", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// Returns the blind-transfer status, blocking until the reply arrives if needed.
        /// </summary>
        public RallarexStatus EndblindTransferCurrentCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Null userState overload.
        /// </summary>
        public void blindTransferCurrentCallAsync(BlindTransferCurrentCall invoke) {
            this.blindTransferCurrentCallAsync(invoke, null);
        }
        
        /// <summary>
        /// The delegate for this operation is created on first use only.
        /// </summary>
        public void blindTransferCurrentCallAsync(BlindTransferCurrentCall invoke, object userState) {
            if ((this.blindTransferCurrentCallOperationCompleted == null)) {
                this.blindTransferCurrentCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OnblindTransferCurrentCallOperationCompleted);
            }
            // The result is reported through blindTransferCurrentCallCompleted.
            this.InvokeAsync("blindTransferCurrentCall", new object[] {
                        invoke}, this.blindTransferCurrentCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises the blindTransferCurrentCall completion event on the captured context.
        /// </summary>
        private void OnblindTransferCurrentCallOperationCompleted(object arg) {
            if ((this.blindTransferCurrentCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.blindTransferCurrentCallCompleted(this, new blindTransferCurrentCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a ReconnectCall request object and returns the service status.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("reconnectCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus reconnectCall(ReconnectCall invoke) {
            // One parameter, one array entry.
            object[] results = this.Invoke("reconnectCall", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin form of reconnectCall.
        /// </summary>
        public System.IAsyncResult BeginreconnectCall(ReconnectCall invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("reconnectCall", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// Ends reconnectCall and surfaces any error from the request.
        /// </summary>
        public RallarexStatus EndreconnectCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Null userState overload.
        /// </summary>
        public void reconnectCallAsync(ReconnectCall invoke) {
            this.reconnectCallAsync(invoke, null);
        }
        
        /// <summary>
        /// Cached delegate for reconnectCall.
        /// </summary>
        public void reconnectCallAsync(ReconnectCall invoke, object userState) {
            if ((this.reconnectCallOperationCompleted == null)) {
                this.reconnectCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OnreconnectCallOperationCompleted);
            }
            // Asynchronous request whose result is delivered through reconnectCallCompleted.
            this.InvokeAsync("reconnectCall", new object[] {
                        invoke}, this.reconnectCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises reconnectCallCompleted if subscribed.
        /// </summary>
        private void OnreconnectCallOperationCompleted(object arg) {
            if ((this.reconnectCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.reconnectCallCompleted(this, new reconnectCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Session-scoped operation taking only sessionId.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("invokeIntrudeDuringCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus invokeIntrudeDuringCall(string sessionId) {
            // Sends the session id as the only encoded parameter.
            object[] results = this.Invoke("invokeIntrudeDuringCall", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin form of invokeIntrudeDuringCall.
        /// </summary>
        public System.IAsyncResult BegininvokeIntrudeDuringCall(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("invokeIntrudeDuringCall", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <summary>
        /// Collects the status for invokeIntrudeDuringCall.
        /// </summary>
        public RallarexStatus EndinvokeIntrudeDuringCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Null userState overload.
        /// </summary>
        public void invokeIntrudeDuringCallAsync(string sessionId) {
            this.invokeIntrudeDuringCallAsync(sessionId, null);
        }
        
        /// <summary>
        /// Caches the invokeIntrudeDuringCall completion delegate.
        /// </summary>
        public void invokeIntrudeDuringCallAsync(string sessionId, object userState) {
            if ((this.invokeIntrudeDuringCallOperationCompleted == null)) {
                this.invokeIntrudeDuringCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OninvokeIntrudeDuringCallOperationCompleted);
            }
            // Result is posted later to invokeIntrudeDuringCallCompleted.
            this.InvokeAsync("invokeIntrudeDuringCall", new object[] {
                        sessionId}, this.invokeIntrudeDuringCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises invokeIntrudeDuringCallCompleted when subscribed.
        /// </summary>
        private void OninvokeIntrudeDuringCallOperationCompleted(object arg) {
            if ((this.invokeIntrudeDuringCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.invokeIntrudeDuringCallCompleted(this, new invokeIntrudeDuringCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a DeflectCall request object; the deflection target travels inside that object,
        /// not as a separate argument.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("deflectCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus deflectCall(DeflectCall invoke) {
            // Single-entry argument array.
            object[] results = this.Invoke("deflectCall", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin form of deflectCall.
        /// </summary>
        public System.IAsyncResult BegindeflectCall(DeflectCall invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("deflectCall", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// Ends deflectCall and rethrows any error from the request.
        /// </summary>
        public RallarexStatus EnddeflectCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Null userState overload.
        /// </summary>
        public void deflectCallAsync(DeflectCall invoke) {
            this.deflectCallAsync(invoke, null);
        }
        
        /// <summary>
        /// Lazily creates the deflectCall callback.
        /// </summary>
        public void deflectCallAsync(DeflectCall invoke, object userState) {
            if ((this.deflectCallOperationCompleted == null)) {
                this.deflectCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OndeflectCallOperationCompleted);
            }
            // Completion is reported through deflectCallCompleted.
            this.InvokeAsync("deflectCall", new object[] {
                        invoke}, this.deflectCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises deflectCallCompleted if subscribed.
        /// </summary>
        private void OndeflectCallOperationCompleted(object arg) {
            if ((this.deflectCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.deflectCallCompleted(this, new deflectCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a PickupCall request object, as opposed to groupPickup, which sends only a session
        /// id.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("pickupCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus pickupCall(PickupCall invoke) {
            // Single-entry argument array holding the PickupCall object.
            object[] results = this.Invoke("pickupCall", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin form of pickupCall.
        /// </summary>
        public System.IAsyncResult BeginpickupCall(PickupCall invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("pickupCall", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// Returns the pickupCall status once finished.
        /// </summary>
        public RallarexStatus EndpickupCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Null userState overload.
        /// </summary>
        public void pickupCallAsync(PickupCall invoke) {
            this.pickupCallAsync(invoke, null);
        }
        
        /// <summary>
        /// Cached delegate for pickupCall completions.
        /// </summary>
        public void pickupCallAsync(PickupCall invoke, object userState) {
            if ((this.pickupCallOperationCompleted == null)) {
                this.pickupCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OnpickupCallOperationCompleted);
            }
            // The result is delivered via pickupCallCompleted.
            this.InvokeAsync("pickupCall", new object[] {
                        invoke}, this.pickupCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises pickupCallCompleted when handlers exist.
        /// </summary>
        private void OnpickupCallOperationCompleted(object arg) {
            if ((this.pickupCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.pickupCallCompleted(this, new pickupCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Session-scoped pickup: only sessionId is sent.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("groupPickup", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus groupPickup(string sessionId) {
            // The session id is the sole encoded parameter.
            object[] results = this.Invoke("groupPickup", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin form of groupPickup.
        /// </summary>
        public System.IAsyncResult BegingroupPickup(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("groupPickup", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <summary>
        /// Ends groupPickup and surfaces any error from the request.
        /// </summary>
        public RallarexStatus EndgroupPickup(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Null userState overload.
        /// </summary>
        public void groupPickupAsync(string sessionId) {
            this.groupPickupAsync(sessionId, null);
        }
        
        /// <summary>
        /// Creates the groupPickup callback once and reuses it.
        /// </summary>
        public void groupPickupAsync(string sessionId, object userState) {
            if ((this.groupPickupOperationCompleted == null)) {
                this.groupPickupOperationCompleted = new System.Threading.SendOrPostCallback(this.OngroupPickupOperationCompleted);
            }
            // The outcome arrives through groupPickupCompleted.
            this.InvokeAsync("groupPickup", new object[] {
                        sessionId}, this.groupPickupOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises groupPickupCompleted when subscribed.
        /// </summary>
        private void OngroupPickupOperationCompleted(object arg) {
            if ((this.groupPickupCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.groupPickupCompleted(this, new groupPickupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Unlike the other operations, this one returns CallInfoResult read from the element
        /// "result", not an RallarexStatus from "status".
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getCallInfo", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public CallInfoResult getCallInfo(GetCallInfo invoke) {
            // The GetCallInfo object is the single encoded argument.
            object[] results = this.Invoke("getCallInfo", new object[] {
                        invoke});
            // The cast targets CallInfoResult, matching the "result" element named on the return
            // attribute.
            return ((CallInfoResult)(results[0]));
        }
        
        /// <summary>
        /// Begin form of getCallInfo; the reply is read with EndgetCallInfo.
        /// </summary>
        public System.IAsyncResult BegingetCallInfo(GetCallInfo invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getCallInfo", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// EndInvoke yields the decoded reply, and slot 0 is cast to CallInfoResult instead of a
        /// status.
        /// </summary>
        public CallInfoResult EndgetCallInfo(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((CallInfoResult)(results[0]));
        }
        
        /// <summary>
        /// Null userState overload.
        /// </summary>
        public void getCallInfoAsync(GetCallInfo invoke) {
            this.getCallInfoAsync(invoke, null);
        }
        
        /// <summary>
        /// Event-based form: the decoded CallInfoResult reaches the caller through the completion
        /// callback stored in getCallInfoOperationCompleted.
        /// </summary>
        public void getCallInfoAsync(GetCallInfo invoke, object userState) {
            // Created only on the first call and cached afterwards, like every other operation's
            // callback.
            if ((this.getCallInfoOperationCompleted == null)) {
                this.getCallInfoOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetCallInfoOperationCompleted);
            }
            // Starts the request and returns at once; the completion is posted to the context
            // captured here.
            this.InvokeAsync("getCallInfo", new object[] {
                        invoke}, this.getCallInfoOperationCompleted, userState);
        }
    }
}
