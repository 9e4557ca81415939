/*
 * Exposes the call-control operations of a remote SOAP phone service as client methods on a
 * SoapHttpClientProtocol subclass. Each operation comes in up to three calling styles, and each
 * style reaches the base class by passing the operation's name: a blocking method over Invoke, a
 * Begin/End pair over BeginInvoke and EndInvoke, and a pair of event-based Async overloads over
 * InvokeAsync. In the event-based style, a per-operation SendOrPostCallback field is created on
 * first use and routes the finished call to an On...Completed handler. That handler wraps the base
 * class's InvokeCompletedEventArgs in an operation-specific args type and raises the matching
 * Completed event. Most operations reply with a RallarexStatus taken from the first slot of the
 * results array, while getCallInfo and getCallCapabilities return their own result types.
 */
namespace JalteVio.PhoneServiceOXO400 {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    using System.Web.Services.Description;
    
    
    public partial class XmlPhoneService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// The userState passed here comes back unchanged in the completed event args, so a caller
        /// that starts several clearCurrentCall requests can tell their results apart. The callback
        /// delegate is allocated on the first asynchronous call only and is reused by every later
        /// one.
        /// </summary>
        public void clearCurrentCallAsync(string sessionId, object userState) {
            if ((this.clearCurrentCallOperationCompleted == null)) {
                this.clearCurrentCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OnclearCurrentCallOperationCompleted);
            }
            // InvokeAsync returns at once. The base class later hands the outcome to the callback
            // through the synchronization context that is current when this line runs, so a call
            // started on a UI thread completes on that thread.
            this.InvokeAsync("clearCurrentCall", new object[] {
                        sessionId}, this.clearCurrentCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs through the SendOrPostCallback once the clearCurrentCall request has finished,
        /// whether it succeeded, failed or was cancelled. If nothing is subscribed to
        /// clearCurrentCallCompleted, the outcome, including any error, is dropped here without
        /// notice.
        /// </summary>
        private void OnclearCurrentCallOperationCompleted(object arg) {
            if ((this.clearCurrentCallCompleted != null)) {
                // The base class passes its own InvokeCompletedEventArgs as the callback argument,
                // so this cast matches the delegate that clearCurrentCallAsync wires up.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The raw Results array, the Error, the Cancelled flag and the caller's userState
                // are copied into the typed args. Reading the status out of Results is left to
                // clearCurrentCallCompletedEventArgs.
                this.clearCurrentCallCompleted(this, new clearCurrentCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The attribute makes this an RPC-style SOAP operation: the action name is conferenceCall,
        /// the request and response wrappers use the given namespace, and the return value travels
        /// in an element named status. Every Invoke, BeginInvoke and InvokeAsync call for this
        /// operation passes the method name as a string, which the base class uses to find these
        /// attributes. Renaming the method without changing those strings therefore breaks all
        /// three calling styles.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("conferenceCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus conferenceCall(ConferenceCallInvoke invoke) {
            // Invoke blocks until the reply arrives. A SOAP fault returned by the server surfaces
            // as an exception, not as an RallarexStatus value.
            object[] results = this.Invoke("conferenceCall", new object[] {
                        invoke});
            // results[0] is the operation's return value. The cast to RallarexStatus throws if the
            // response was deserialized to a different type.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Sends the same conferenceCall request without blocking and returns a handle that must
        /// later be passed to EndconferenceCall. The callback runs when the reply arrives and is
        /// not marshalled back to the caller's thread, unlike conferenceCallAsync.
        /// </summary>
        public System.IAsyncResult BeginconferenceCall(ConferenceCallInvoke invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("conferenceCall", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// EndInvoke waits if the exchange has not finished yet. It rethrows any SOAP fault or
        /// transport failure from the call, so in the Begin/End style those errors appear here
        /// rather than as a status value.
        /// </summary>
        public RallarexStatus EndconferenceCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Starts the call with a null userState, so the completed event reports null as its
        /// UserState.
        /// </summary>
        public void conferenceCallAsync(ConferenceCallInvoke invoke) {
            this.conferenceCallAsync(invoke, null);
        }
        
        /// <summary>
        /// The delegate field is filled on the first call only. Every later conferenceCallAsync
        /// reuses it, and all of them end in OnconferenceCallOperationCompleted.
        /// </summary>
        public void conferenceCallAsync(ConferenceCallInvoke invoke, object userState) {
            if ((this.conferenceCallOperationCompleted == null)) {
                this.conferenceCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OnconferenceCallOperationCompleted);
            }
            // The invoke object is the only parameter. It is serialized against the signature of
            // the blocking conferenceCall method, which the name string selects.
            this.InvokeAsync("conferenceCall", new object[] {
                        invoke}, this.conferenceCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the asynchronous conferenceCall finishes. A null error with Cancelled false in
        /// the args means Results holds the deserialized status.
        /// </summary>
        private void OnconferenceCallOperationCompleted(object arg) {
            if ((this.conferenceCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args carry the same four pieces of data as the base args.
                // conferenceCallCompleted subscribers receive this proxy as the sender.
                this.conferenceCallCompleted(this, new conferenceCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Unlike conferenceCall, the request carries only a session id string, sent as an element
        /// named after the sessionId parameter because the encoding is RPC style. The reply is
        /// again read from the status element.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("conferenceCurrentCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus conferenceCurrentCall(string sessionId) {
            // A null sessionId is still sent; how the service treats an absent id is not decided
            // here.
            object[] results = this.Invoke("conferenceCurrentCall", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin half of the conferenceCurrentCall pair. The object array must keep the blocking
        /// method's single-parameter shape, or serialization against that signature fails.
        /// </summary>
        public System.IAsyncResult BeginconferenceCurrentCall(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("conferenceCurrentCall", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <summary>
        /// Must receive the IAsyncResult from BeginconferenceCurrentCall. A handle from another
        /// operation's Begin call would make the results array mismatch this cast.
        /// </summary>
        public RallarexStatus EndconferenceCurrentCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Null userState variant. Only one pending call can then be told apart by its state value.
        /// </summary>
        public void conferenceCurrentCallAsync(string sessionId) {
            this.conferenceCurrentCallAsync(sessionId, null);
        }
        
        /// <summary>
        /// Lazily creates the shared completion delegate for this operation, then queues the
        /// request.
        /// </summary>
        public void conferenceCurrentCallAsync(string sessionId, object userState) {
            if ((this.conferenceCurrentCallOperationCompleted == null)) {
                this.conferenceCurrentCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OnconferenceCurrentCallOperationCompleted);
            }
            this.InvokeAsync("conferenceCurrentCall", new object[] {
                        sessionId}, this.conferenceCurrentCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the finished conferenceCurrentCall to its event. If no handler is subscribed,
        /// even a failed call goes unreported.
        /// </summary>
        private void OnconferenceCurrentCallOperationCompleted(object arg) {
            if ((this.conferenceCurrentCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.conferenceCurrentCallCompleted(this, new conferenceCurrentCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The transfer request is sent as one structured TransferCallInvoke argument, and the
        /// reply is a RallarexStatus in the status element. The Invoke name string must match this
        /// method's name.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("transferCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus transferCall(TransferCallInvoke invoke) {
            // Blocks the calling thread for the whole round trip. A long-running UI should use
            // BegintransferCall or transferCallAsync instead.
            object[] results = this.Invoke("transferCall", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Non-blocking start of transferCall. The asyncState value comes back on the returned
        /// IAsyncResult as AsyncState.
        /// </summary>
        public System.IAsyncResult BegintransferCall(TransferCallInvoke invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("transferCall", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// Completes a BegintransferCall. Calling it before the exchange ends waits for the reply,
        /// and a server fault is raised here as an exception.
        /// </summary>
        public RallarexStatus EndtransferCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Delegates to the two-argument overload with a null userState.
        /// </summary>
        public void transferCallAsync(TransferCallInvoke invoke) {
            this.transferCallAsync(invoke, null);
        }
        
        /// <summary>
        /// The transferCallOperationCompleted delegate is built once and then shared by every
        /// asynchronous transferCall request on this proxy instance.
        /// </summary>
        public void transferCallAsync(TransferCallInvoke invoke, object userState) {
            if ((this.transferCallOperationCompleted == null)) {
                this.transferCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OntransferCallOperationCompleted);
            }
            this.InvokeAsync("transferCall", new object[] {
                        invoke}, this.transferCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Invoked through the synchronization context that was captured when transferCallAsync
        /// started the request. It raises transferCallCompleted if a handler is subscribed.
        /// </summary>
        private void OntransferCallOperationCompleted(object arg) {
            if ((this.transferCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.transferCallCompleted(this, new transferCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes two parameters, and the base class serializes them by position against this
        /// signature: sessionId first, then the toVM flag as a boolean element. Every object array
        /// built for this operation must list them in this order.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("transferCurrentCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus transferCurrentCall(string sessionId, bool toVM) {
            // The array order sessionId, toVM matches the method signature. Swapping the two
            // entries would misalign them with the parameter descriptions.
            object[] results = this.Invoke("transferCurrentCall", new object[] {
                        sessionId,
                        toVM});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin variant with the same two ordered parameters followed by the standard callback and
        /// state arguments.
        /// </summary>
        public System.IAsyncResult BegintransferCurrentCall(string sessionId, bool toVM, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("transferCurrentCall", new object[] {
                        sessionId,
                        toVM}, callback, asyncState);
        }
        
        /// <summary>
        /// Retrieves the status from the first result slot once the asynchronous
        /// transferCurrentCall has ended. Failures from the call are thrown here.
        /// </summary>
        public RallarexStatus EndtransferCurrentCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Two-argument convenience form. It forwards both values and a null userState.
        /// </summary>
        public void transferCurrentCallAsync(string sessionId, bool toVM) {
            this.transferCurrentCallAsync(sessionId, toVM, null);
        }
        
        /// <summary>
        /// Both call parameters and the userState are passed through. userState is not sent to the
        /// server; the base class only hands it back in the completed args.
        /// </summary>
        public void transferCurrentCallAsync(string sessionId, bool toVM, object userState) {
            if ((this.transferCurrentCallOperationCompleted == null)) {
                this.transferCurrentCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OntransferCurrentCallOperationCompleted);
            }
            // The parameter order matches the blocking transferCurrentCall signature, as it does
            // in the other two calling styles.
            this.InvokeAsync("transferCurrentCall", new object[] {
                        sessionId,
                        toVM}, this.transferCurrentCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the finished call's results for transferCurrentCallCompleted subscribers. With no
        /// subscriber, the result is discarded.
        /// </summary>
        private void OntransferCurrentCallOperationCompleted(object arg) {
            if ((this.transferCurrentCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.transferCurrentCallCompleted(this, new transferCurrentCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Places the call on hold using a structured HoldCallInvoke argument. The RallarexStatus
        /// reply is read from the status element.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("holdCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus holdCall(HoldCallInvoke invoke) {
            // Any SOAP fault thrown by Invoke propagates straight to the caller of holdCall, since
            // nothing here catches it.
            object[] results = this.Invoke("holdCall", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Starts holdCall in the background. Pair it with EndholdCall to get the status or the
        /// error.
        /// </summary>
        public System.IAsyncResult BeginholdCall(HoldCallInvoke invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("holdCall", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// The only place in the Begin/End style where the outcome of holdCall becomes visible,
        /// either as the returned status or as a thrown exception.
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
        /// The completion callback is created on first use and reused afterwards. The request then
        /// runs while this method returns.
        /// </summary>
        public void holdCallAsync(HoldCallInvoke invoke, object userState) {
            if ((this.holdCallOperationCompleted == null)) {
                this.holdCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OnholdCallOperationCompleted);
            }
            this.InvokeAsync("holdCall", new object[] {
                        invoke}, this.holdCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the completion of holdCallAsync and repackages it as
        /// holdCallCompletedEventArgs.
        /// </summary>
        private void OnholdCallOperationCompleted(object arg) {
            if ((this.holdCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.holdCallCompleted(this, new holdCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Hold variant addressed by session id string instead of a request object. The reply shape
        /// is the same status element.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("holdCurrentCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus holdCurrentCall(string sessionId) {
            // Sends one parameter named sessionId. The RallarexStatus comes back in results[0].
            object[] results = this.Invoke("holdCurrentCall", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Asynchronous start of holdCurrentCall. The caller owns the returned handle until it is
        /// passed to EndholdCurrentCall.
        /// </summary>
        public System.IAsyncResult BeginholdCurrentCall(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("holdCurrentCall", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <summary>
        /// Ends a BeginholdCurrentCall and casts the first result to RallarexStatus.
        /// </summary>
        public RallarexStatus EndholdCurrentCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void holdCurrentCallAsync(string sessionId) {
            this.holdCurrentCallAsync(sessionId, null);
        }
        
        /// <summary>
        /// Shares one lazily created delegate across all pending holdCurrentCallAsync requests. The
        /// userState keeps each request's completion distinct.
        /// </summary>
        public void holdCurrentCallAsync(string sessionId, object userState) {
            if ((this.holdCurrentCallOperationCompleted == null)) {
                this.holdCurrentCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OnholdCurrentCallOperationCompleted);
            }
            this.InvokeAsync("holdCurrentCall", new object[] {
                        sessionId}, this.holdCurrentCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises holdCurrentCallCompleted with the wrapped base args, if any handler is attached.
        /// </summary>
        private void OnholdCurrentCallOperationCompleted(object arg) {
            if ((this.holdCurrentCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.holdCurrentCallCompleted(this, new holdCurrentCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a SendDTMF request object as the single RPC parameter. Here the argument type is
        /// SendDTMF itself rather than a type with an Invoke suffix.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("sendDTMF", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus sendDTMF(SendDTMF invoke) {
            // Same blocking pattern as the other operations. The status comes from the first
            // result slot.
            object[] results = this.Invoke("sendDTMF", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin half of sendDTMF. The request object is passed through unchanged to BeginInvoke.
        /// </summary>
        public System.IAsyncResult BeginsendDTMF(SendDTMF invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("sendDTMF", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// Finishes the asynchronous sendDTMF and throws if the exchange failed.
        /// </summary>
        public RallarexStatus EndsendDTMF(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Null userState form of sendDTMFAsync.
        /// </summary>
        public void sendDTMFAsync(SendDTMF invoke) {
            this.sendDTMFAsync(invoke, null);
        }
        
        /// <summary>
        /// Creates the callback once per proxy instance and queues the sendDTMF request.
        /// </summary>
        public void sendDTMFAsync(SendDTMF invoke, object userState) {
            if ((this.sendDTMFOperationCompleted == null)) {
                this.sendDTMFOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsendDTMFOperationCompleted);
            }
            this.InvokeAsync("sendDTMF", new object[] {
                        invoke}, this.sendDTMFOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the completion into sendDTMFCompletedEventArgs and raises sendDTMFCompleted
        /// when it has subscribers.
        /// </summary>
        private void OnsendDTMFOperationCompleted(object arg) {
            if ((this.sendDTMFCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.sendDTMFCompleted(this, new sendDTMFCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Session-addressed operation with a single string parameter and a status reply. The
        /// Invoke name string must stay equal to the method name.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("invokeCallBackDuringCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus invokeCallBackDuringCall(string sessionId) {
            // Waits synchronously for the invokeCallBackDuringCall reply.
            object[] results = this.Invoke("invokeCallBackDuringCall", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Non-blocking start. The result is fetched with EndinvokeCallBackDuringCall using the
        /// handle returned here.
        /// </summary>
        public System.IAsyncResult BegininvokeCallBackDuringCall(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("invokeCallBackDuringCall", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <summary>
        /// Completes the Begin call and casts results[0] to RallarexStatus.
        /// </summary>
        public RallarexStatus EndinvokeCallBackDuringCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Passes a null userState to the full overload.
        /// </summary>
        public void invokeCallBackDuringCallAsync(string sessionId) {
            this.invokeCallBackDuringCallAsync(sessionId, null);
        }
        
        /// <summary>
        /// The delegate is allocated on the first asynchronous call and reused by every later one.
        /// The completion then reaches OninvokeCallBackDuringCallOperationCompleted.
        /// </summary>
        public void invokeCallBackDuringCallAsync(string sessionId, object userState) {
            if ((this.invokeCallBackDuringCallOperationCompleted == null)) {
                this.invokeCallBackDuringCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OninvokeCallBackDuringCallOperationCompleted);
            }
            this.InvokeAsync("invokeCallBackDuringCall", new object[] {
                        sessionId}, this.invokeCallBackDuringCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises invokeCallBackDuringCallCompleted with the typed args. Without a subscriber,
        /// nothing observes the result.
        /// </summary>
        private void OninvokeCallBackDuringCallOperationCompleted(object arg) {
            if ((this.invokeCallBackDuringCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.invokeCallBackDuringCallCompleted(this, new invokeCallBackDuringCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a BlindTransferCurrentCall object as the sole argument. In this operation the
        /// parameter type carries the same name as the operation itself.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("blindTransferCurrentCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus blindTransferCurrentCall(BlindTransferCurrentCall invoke) {
            // Blocking round trip. The status is read from the first result slot.
            object[] results = this.Invoke("blindTransferCurrentCall", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Starts the blind transfer asynchronously with the usual callback and state pair.
        /// </summary>
        public System.IAsyncResult BeginblindTransferCurrentCall(BlindTransferCurrentCall invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("blindTransferCurrentCall", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// Ends the asynchronous blind transfer. Any fault is raised from EndInvoke.
        /// </summary>
        public RallarexStatus EndblindTransferCurrentCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Convenience overload with a null userState.
        /// </summary>
        public void blindTransferCurrentCallAsync(BlindTransferCurrentCall invoke) {
            this.blindTransferCurrentCallAsync(invoke, null);
        }
        
        /// <summary>
        /// Lazily builds the completion delegate, then queues the request through InvokeAsync.
        /// </summary>
        public void blindTransferCurrentCallAsync(BlindTransferCurrentCall invoke, object userState) {
            if ((this.blindTransferCurrentCallOperationCompleted == null)) {
                this.blindTransferCurrentCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OnblindTransferCurrentCallOperationCompleted);
            }
            this.InvokeAsync("blindTransferCurrentCall", new object[] {
                        invoke}, this.blindTransferCurrentCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Repackages the base completion args for blindTransferCurrentCallCompleted subscribers.
        /// </summary>
        private void OnblindTransferCurrentCallOperationCompleted(object arg) {
            if ((this.blindTransferCurrentCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.blindTransferCurrentCallCompleted(this, new blindTransferCurrentCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes a ReconnectCall object and returns a RallarexStatus read from the status element.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("reconnectCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus reconnectCall(ReconnectCall invoke) {
            // The name string selects this method's SOAP attributes and signature for serializing
            // the single parameter.
            object[] results = this.Invoke("reconnectCall", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin half of reconnectCall. The returned handle must go to EndreconnectCall.
        /// </summary>
        public System.IAsyncResult BeginreconnectCall(ReconnectCall invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("reconnectCall", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// Waits for completion if needed and returns the status from results[0].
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
        /// The first call creates reconnectCallOperationCompleted, and later calls reuse it.
        /// </summary>
        public void reconnectCallAsync(ReconnectCall invoke, object userState) {
            if ((this.reconnectCallOperationCompleted == null)) {
                this.reconnectCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OnreconnectCallOperationCompleted);
            }
            this.InvokeAsync("reconnectCall", new object[] {
                        invoke}, this.reconnectCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Fires reconnectCallCompleted with the wrapped results when a handler is subscribed.
        /// </summary>
        private void OnreconnectCallOperationCompleted(object arg) {
            if ((this.reconnectCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.reconnectCallCompleted(this, new reconnectCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Session-addressed operation that sends a single sessionId string and reads the status
        /// reply.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("invokeIntrudeDuringCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus invokeIntrudeDuringCall(string sessionId) {
            // Blocking invocation. A SOAP fault from invokeIntrudeDuringCall surfaces as an
            // exception here.
            object[] results = this.Invoke("invokeIntrudeDuringCall", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Asynchronous start, paired with EndinvokeIntrudeDuringCall.
        /// </summary>
        public System.IAsyncResult BegininvokeIntrudeDuringCall(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("invokeIntrudeDuringCall", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <summary>
        /// Completes the pair and casts the first result to RallarexStatus.
        /// </summary>
        public RallarexStatus EndinvokeIntrudeDuringCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void invokeIntrudeDuringCallAsync(string sessionId) {
            this.invokeIntrudeDuringCallAsync(sessionId, null);
        }
        
        /// <summary>
        /// Creates the shared completion callback once, then queues the request.
        /// </summary>
        public void invokeIntrudeDuringCallAsync(string sessionId, object userState) {
            if ((this.invokeIntrudeDuringCallOperationCompleted == null)) {
                this.invokeIntrudeDuringCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OninvokeIntrudeDuringCallOperationCompleted);
            }
            this.InvokeAsync("invokeIntrudeDuringCall", new object[] {
                        sessionId}, this.invokeIntrudeDuringCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps and raises the completion for invokeIntrudeDuringCallCompleted subscribers.
        /// </summary>
        private void OninvokeIntrudeDuringCallOperationCompleted(object arg) {
            if ((this.invokeIntrudeDuringCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.invokeIntrudeDuringCallCompleted(this, new invokeIntrudeDuringCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a DeflectCall object and returns the reply's status element as RallarexStatus.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("deflectCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus deflectCall(DeflectCall invoke) {
            // Synchronous round trip through Invoke.
            object[] results = this.Invoke("deflectCall", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin half of deflectCall.
        /// </summary>
        public System.IAsyncResult BegindeflectCall(DeflectCall invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("deflectCall", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// End half. Errors from the exchange are thrown here.
        /// </summary>
        public RallarexStatus EnddeflectCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Null userState overload of deflectCallAsync.
        /// </summary>
        public void deflectCallAsync(DeflectCall invoke) {
            this.deflectCallAsync(invoke, null);
        }
        
        /// <summary>
        /// Lazily allocates the delegate and queues the deflectCall request.
        /// </summary>
        public void deflectCallAsync(DeflectCall invoke, object userState) {
            if ((this.deflectCallOperationCompleted == null)) {
                this.deflectCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OndeflectCallOperationCompleted);
            }
            this.InvokeAsync("deflectCall", new object[] {
                        invoke}, this.deflectCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises deflectCallCompleted with typed args, or drops the outcome if no handler is
        /// attached.
        /// </summary>
        private void OndeflectCallOperationCompleted(object arg) {
            if ((this.deflectCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.deflectCallCompleted(this, new deflectCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a PickupCall object and returns a RallarexStatus from the status element.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("pickupCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus pickupCall(PickupCall invoke) {
            // Blocks until the pickupCall reply or a fault arrives.
            object[] results = this.Invoke("pickupCall", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Non-blocking start of pickupCall.
        /// </summary>
        public System.IAsyncResult BeginpickupCall(PickupCall invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("pickupCall", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// Retrieves the pickupCall status, waiting if the reply is still pending.
        /// </summary>
        public RallarexStatus EndpickupCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void pickupCallAsync(PickupCall invoke) {
            this.pickupCallAsync(invoke, null);
        }
        
        /// <summary>
        /// Delegate created on first use, then reused for every pickupCallAsync request.
        /// </summary>
        public void pickupCallAsync(PickupCall invoke, object userState) {
            if ((this.pickupCallOperationCompleted == null)) {
                this.pickupCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OnpickupCallOperationCompleted);
            }
            this.InvokeAsync("pickupCall", new object[] {
                        invoke}, this.pickupCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Hands the finished pickupCall to pickupCallCompleted subscribers.
        /// </summary>
        private void OnpickupCallOperationCompleted(object arg) {
            if ((this.pickupCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.pickupCallCompleted(this, new pickupCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Single sessionId string parameter with a status reply, following the same wire shape as
        /// the other session-addressed operations.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("groupPickup", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus groupPickup(string sessionId) {
            // Synchronous invocation of groupPickup.
            object[] results = this.Invoke("groupPickup", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin half, paired with EndgroupPickup.
        /// </summary>
        public System.IAsyncResult BegingroupPickup(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("groupPickup", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <summary>
        /// Ends the pair and casts results[0] to RallarexStatus.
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
        /// Builds the completion delegate once and queues the request.
        /// </summary>
        public void groupPickupAsync(string sessionId, object userState) {
            if ((this.groupPickupOperationCompleted == null)) {
                this.groupPickupOperationCompleted = new System.Threading.SendOrPostCallback(this.OngroupPickupOperationCompleted);
            }
            this.InvokeAsync("groupPickup", new object[] {
                        sessionId}, this.groupPickupOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises groupPickupCompleted with the wrapped base args if any handler is subscribed.
        /// </summary>
        private void OngroupPickupOperationCompleted(object arg) {
            if ((this.groupPickupCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.groupPickupCompleted(this, new groupPickupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Unlike the status operations, the reply element is named result and deserializes to
        /// CallInfoResult. Changing the return element name here without matching the service would
        /// leave results[0] unfilled.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getCallInfo", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public CallInfoResult getCallInfo(GetCallInfo invoke) {
            // Sends the GetCallInfo request object and waits for the structured reply.
            object[] results = this.Invoke("getCallInfo", new object[] {
                        invoke});
            // The cast expects the base class to have deserialized the result element into a
            // CallInfoResult instance.
            return ((CallInfoResult)(results[0]));
        }
        
        /// <summary>
        /// Asynchronous start of getCallInfo with the standard callback and state arguments.
        /// </summary>
        public System.IAsyncResult BegingetCallInfo(GetCallInfo invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getCallInfo", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// Ends a BegingetCallInfo. The first result slot holds the CallInfoResult, and failures
        /// are thrown.
        /// </summary>
        public CallInfoResult EndgetCallInfo(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((CallInfoResult)(results[0]));
        }
        
        /// <summary>
        /// Null userState overload of getCallInfoAsync.
        /// </summary>
        public void getCallInfoAsync(GetCallInfo invoke) {
            this.getCallInfoAsync(invoke, null);
        }
        
        /// <summary>
        /// Lazily creates the shared callback, then queues the getCallInfo request.
        /// </summary>
        public void getCallInfoAsync(GetCallInfo invoke, object userState) {
            if ((this.getCallInfoOperationCompleted == null)) {
                this.getCallInfoOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetCallInfoOperationCompleted);
            }
            this.InvokeAsync("getCallInfo", new object[] {
                        invoke}, this.getCallInfoOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the completion into getCallInfoCompletedEventArgs, whose Results array carries the
        /// CallInfoResult, and raises getCallInfoCompleted.
        /// </summary>
        private void OngetCallInfoOperationCompleted(object arg) {
            if ((this.getCallInfoCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getCallInfoCompleted(this, new getCallInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Session-addressed query whose reply element result deserializes to
        /// CallCapabilitiesResult rather than a status.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getCallCapabilities", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public CallCapabilitiesResult getCallCapabilities(string sessionId) {
            // Sends the sessionId string as the single RPC parameter and blocks for the reply.
            object[] results = this.Invoke("getCallCapabilities", new object[] {
                        sessionId});
            return ((CallCapabilitiesResult)(results[0]));
        }
        
        /// <summary>
        /// Non-blocking start of getCallCapabilities. The handle must be passed to
        /// EndgetCallCapabilities.
        /// </summary>
        public System.IAsyncResult BegingetCallCapabilities(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getCallCapabilities", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <summary>
        /// Completes the asynchronous capabilities query. It waits if needed, rethrows any failure
        /// and casts results[0] to CallCapabilitiesResult.
        /// </summary>
        public CallCapabilitiesResult EndgetCallCapabilities(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((CallCapabilitiesResult)(results[0]));
        }
    }
}
