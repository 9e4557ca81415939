/*
 * Wraps the phone server's call-recording SOAP operations (capability query, start, stop, pause,
 * continue, cancel and state query) plus a parameterless e_callChange async call; every operation
 * other than e_callChange sends only a session id. Each of these operations is exposed three ways
 * over the inherited SoapHttpClientProtocol plumbing: a blocking call, a Begin/End pair, and an
 * event-based Async method. That Async method's completion handler copies InvokeCompletedEventArgs
 * into a typed event args object. The Begin, End and Async forms pass the same operation name
 * string as the blocking method, so they reuse its SOAP attributes. Callback delegates are created
 * on first use and cached per instance, and CancelAsync cancels pending event-based calls by their
 * userState.
 */
namespace JalteVio.PhoneServiceOXO400 {
    public partial class XmlPhoneService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public void e_callChangeAsync(object userState) {
            // The delegate is built on the first call and kept in the field, so later calls reuse
            // it instead of allocating a new callback each time.
            if ((this.e_callChangeOperationCompleted == null)) {
                this.e_callChangeOperationCompleted = new System.Threading.SendOrPostCallback(this.One_callChangeOperationCompleted);
            }
            // The empty argument array means the request carries no parameters. The name must
            // match a method of this class that carries the SOAP method attribute, because the
            // protocol looks up the message layout by that name. Completion is reported through
            // One_callChangeOperationCompleted.
            this.InvokeAsync("e_callChange", new object[0], this.e_callChangeOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the InvokeAsync request finishes, posted through the synchronization context
        /// captured when the call began. If nothing is subscribed to e_callChangeCompleted, the
        /// outcome, including any error, is dropped.
        /// </summary>
        private void One_callChangeOperationCompleted(object arg) {
            if ((this.e_callChangeCompleted != null)) {
                // Results, Error, Cancelled and UserState are copied unchanged into the typed
                // args. When Error is set or Cancelled is true, Results holds no usable reply.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.e_callChangeCompleted(this, new e_callChangeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getCallRecordCapabilities", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public RallarexCallRecordCapabilities getCallRecordCapabilities(string sessionId) {
            // "getCallRecordCapabilities" is this method's own name, which is how Invoke finds the
            // attributes above and serializes sessionId as the single parameter. A SOAP fault from
            // the server surfaces here as an exception, not as a return value.
            object[] results = this.Invoke("getCallRecordCapabilities", new object[] {
                        sessionId});
            // results[0] holds the value deserialized from the "result" element. A reply of
            // another type would throw InvalidCastException at this cast.
            return ((RallarexCallRecordCapabilities)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetCallRecordCapabilities(string sessionId, System.AsyncCallback callback, object asyncState) {
            // Sends the same request without blocking. The callback runs when it finishes, and
            // asyncState comes back through IAsyncResult.AsyncState.
            return this.BeginInvoke("getCallRecordCapabilities", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexCallRecordCapabilities EndgetCallRecordCapabilities(System.IAsyncResult asyncResult) {
            // Must be given the IAsyncResult returned by BegingetCallRecordCapabilities. It waits
            // if the request is still running and rethrows any error the request hit.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexCallRecordCapabilities)(results[0]));
        }
        
        /// <remarks/>
        public void getCallRecordCapabilitiesAsync(string sessionId) {
            // Forwards with a null userState, so the completed event reports null in UserState.
            this.getCallRecordCapabilitiesAsync(sessionId, null);
        }
        
        /// <remarks/>
        public void getCallRecordCapabilitiesAsync(string sessionId, object userState) {
            if ((this.getCallRecordCapabilitiesOperationCompleted == null)) {
                // Points at OngetCallRecordCapabilitiesOperationCompleted, which raises the public
                // getCallRecordCapabilitiesCompleted event.
                this.getCallRecordCapabilitiesOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetCallRecordCapabilitiesOperationCompleted);
            }
            // The outcome arrives through getCallRecordCapabilitiesCompleted rather than a return
            // value. Errors are carried in the event args instead of being thrown to the caller.
            this.InvokeAsync("getCallRecordCapabilities", new object[] {
                        sessionId}, this.getCallRecordCapabilitiesOperationCompleted, userState);
        }
        
        private void OngetCallRecordCapabilitiesOperationCompleted(object arg) {
            if ((this.getCallRecordCapabilitiesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args receive the raw Results array together with the error, cancel
                // flag and caller's userState.
                this.getCallRecordCapabilitiesCompleted(this, new getCallRecordCapabilitiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("startRecord", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus startRecord(string sessionId) {
            // This and the other recording calls below read an RallarexStatus from the "status"
            // element. Each blocks the calling thread until the reply arrives or the request
            // fails.
            object[] results = this.Invoke("startRecord", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginstartRecord(string sessionId, System.AsyncCallback callback, object asyncState) {
            // Uses the "startRecord" name so the request is built from the attributes on
            // startRecord. Pair it with EndstartRecord to get the status or the error.
            return this.BeginInvoke("startRecord", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndstartRecord(System.IAsyncResult asyncResult) {
            // Throws any exception the request raised, so a caller using Begin/End sees faults
            // here rather than in BeginstartRecord.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void startRecordAsync(string sessionId) {
            // A null userState is carried through to startRecordCompleted unchanged.
            this.startRecordAsync(sessionId, null);
        }
        
        /// <remarks/>
        public void startRecordAsync(string sessionId, object userState) {
            if ((this.startRecordOperationCompleted == null)) {
                this.startRecordOperationCompleted = new System.Threading.SendOrPostCallback(this.OnstartRecordOperationCompleted);
            }
            // The status arrives in startRecordCompleted rather than being returned from this
            // method.
            this.InvokeAsync("startRecord", new object[] {
                        sessionId}, this.startRecordOperationCompleted, userState);
        }
        
        private void OnstartRecordOperationCompleted(object arg) {
            // With no subscriber, the status and any error of this call are lost.
            if ((this.startRecordCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.startRecordCompleted(this, new startRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("stopRecord", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus stopRecord(string sessionId) {
            // Same request shape as startRecord: only sessionId is sent, and the reply is read
            // from the "status" element.
            object[] results = this.Invoke("stopRecord", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginstopRecord(string sessionId, System.AsyncCallback callback, object asyncState) {
            // Must be finished with EndstopRecord to obtain the status and to see any error.
            return this.BeginInvoke("stopRecord", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndstopRecord(System.IAsyncResult asyncResult) {
            // results[0] is the deserialized status; a mismatched type throws InvalidCastException
            // at the cast below.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void stopRecordAsync(string sessionId) {
            this.stopRecordAsync(sessionId, null);
        }
        
        /// <remarks/>
        public void stopRecordAsync(string sessionId, object userState) {
            // Cached after the first call, like the other callback fields in this class.
            if ((this.stopRecordOperationCompleted == null)) {
                this.stopRecordOperationCompleted = new System.Threading.SendOrPostCallback(this.OnstopRecordOperationCompleted);
            }
            this.InvokeAsync("stopRecord", new object[] {
                        sessionId}, this.stopRecordOperationCompleted, userState);
        }
        
        private void OnstopRecordOperationCompleted(object arg) {
            // Nothing is raised when stopRecordCompleted has no handlers.
            if ((this.stopRecordCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.stopRecordCompleted(this, new stopRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("pauseRecord", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus pauseRecord(string sessionId) {
            // Sends only sessionId under the "pauseRecord" operation; the server's answer comes
            // back as a status, and a SOAP fault becomes an exception.
            object[] results = this.Invoke("pauseRecord", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginpauseRecord(string sessionId, System.AsyncCallback callback, object asyncState) {
            // The string must stay "pauseRecord" so BeginInvoke reuses the attributes of
            // pauseRecord.
            return this.BeginInvoke("pauseRecord", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndpauseRecord(System.IAsyncResult asyncResult) {
            // Blocks until the request started by BeginpauseRecord completes and rethrows its
            // error, if any.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void pauseRecordAsync(string sessionId) {
            this.pauseRecordAsync(sessionId, null);
        }
        
        /// <remarks/>
        public void pauseRecordAsync(string sessionId, object userState) {
            if ((this.pauseRecordOperationCompleted == null)) {
                this.pauseRecordOperationCompleted = new System.Threading.SendOrPostCallback(this.OnpauseRecordOperationCompleted);
            }
            // The completion is delivered to pauseRecordCompleted through
            // OnpauseRecordOperationCompleted.
            this.InvokeAsync("pauseRecord", new object[] {
                        sessionId}, this.pauseRecordOperationCompleted, userState);
        }
        
        private void OnpauseRecordOperationCompleted(object arg) {
            if ((this.pauseRecordCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.pauseRecordCompleted(this, new pauseRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("continueRecord", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus continueRecord(string sessionId) {
            // Same single-parameter request as the other recording calls, under the
            // "continueRecord" operation name.
            object[] results = this.Invoke("continueRecord", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegincontinueRecord(string sessionId, System.AsyncCallback callback, object asyncState) {
            // Completes through EndcontinueRecord, which casts the first result to RallarexStatus.
            return this.BeginInvoke("continueRecord", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndcontinueRecord(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void continueRecordAsync(string sessionId) {
            // Delegates with a null userState.
            this.continueRecordAsync(sessionId, null);
        }
        
        /// <remarks/>
        public void continueRecordAsync(string sessionId, object userState) {
            if ((this.continueRecordOperationCompleted == null)) {
                this.continueRecordOperationCompleted = new System.Threading.SendOrPostCallback(this.OncontinueRecordOperationCompleted);
            }
            // Errors are reported in continueRecordCompleted's event args instead of being thrown
            // here.
            this.InvokeAsync("continueRecord", new object[] {
                        sessionId}, this.continueRecordOperationCompleted, userState);
        }
        
        private void OncontinueRecordOperationCompleted(object arg) {
            if ((this.continueRecordCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.continueRecordCompleted(this, new continueRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("cancelRecord", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus cancelRecord(string sessionId) {
            // Sends only sessionId under "cancelRecord". This is a server operation and is
            // unrelated to CancelAsync, which cancels a pending client-side request.
            object[] results = this.Invoke("cancelRecord", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegincancelRecord(string sessionId, System.AsyncCallback callback, object asyncState) {
            // Must be paired with EndcancelRecord to read the status.
            return this.BeginInvoke("cancelRecord", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndcancelRecord(System.IAsyncResult asyncResult) {
            // Rethrows a failure of the request started by BegincancelRecord.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void cancelRecordAsync(string sessionId) {
            this.cancelRecordAsync(sessionId, null);
        }
        
        /// <remarks/>
        public void cancelRecordAsync(string sessionId, object userState) {
            if ((this.cancelRecordOperationCompleted == null)) {
                this.cancelRecordOperationCompleted = new System.Threading.SendOrPostCallback(this.OncancelRecordOperationCompleted);
            }
            // The outcome is delivered to cancelRecordCompleted.
            this.InvokeAsync("cancelRecord", new object[] {
                        sessionId}, this.cancelRecordOperationCompleted, userState);
        }
        
        private void OncancelRecordOperationCompleted(object arg) {
            // Skips raising when cancelRecordCompleted has no handlers, so the outcome is not
            // observed.
            if ((this.cancelRecordCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.cancelRecordCompleted(this, new cancelRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getRecordState", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public RecordStateResult getRecordState(string sessionId) {
            // This call returns RecordStateResult from the "result" element, not RallarexStatus.
            // EndgetRecordState casts to the same type, so both must change together.
            object[] results = this.Invoke("getRecordState", new object[] {
                        sessionId});
            return ((RecordStateResult)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetRecordState(string sessionId, System.AsyncCallback callback, object asyncState) {
            // Uses the "getRecordState" name, so the attributes on getRecordState decide the
            // request and the "result" reply element.
            return this.BeginInvoke("getRecordState", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        /// <remarks/>
        public RecordStateResult EndgetRecordState(System.IAsyncResult asyncResult) {
            // Waits for and rethrows the outcome of BegingetRecordState, then casts the first
            // result to RecordStateResult.
            object[] results = this.EndInvoke(asyncResult);
            return ((RecordStateResult)(results[0]));
        }
        
        /// <remarks/>
        public void getRecordStateAsync(string sessionId) {
            this.getRecordStateAsync(sessionId, null);
        }
        
        /// <remarks/>
        public void getRecordStateAsync(string sessionId, object userState) {
            if ((this.getRecordStateOperationCompleted == null)) {
                this.getRecordStateOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetRecordStateOperationCompleted);
            }
            // The RecordStateResult is delivered to getRecordStateCompleted rather than returned
            // here.
            this.InvokeAsync("getRecordState", new object[] {
                        sessionId}, this.getRecordStateOperationCompleted, userState);
        }
        
        private void OngetRecordStateOperationCompleted(object arg) {
            if ((this.getRecordStateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args wrap the raw results; their Error and Cancelled values come
                // straight from the completed invocation.
                this.getRecordStateCompleted(this, new getRecordStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        public new void CancelAsync(object userState) {
            // Hides the base method only to expose it here. The userState passed to an Async
            // method selects which pending call to cancel, and that call's completed event then
            // reports Cancelled.
            base.CancelAsync(userState);
        }

        /// <summary>
        /// Returns true only for a URL whose host is localhost, compared case-insensitively, and
        /// whose port is 1024 or higher. A null or empty URL returns false before any parsing.
        /// </summary>
        private bool IsLocalFileSystemWebService(string url) {
            if (((url == null) 
                        || (url == string.Empty))) {
                return false;
            }
            // A relative or malformed URL makes the Uri constructor throw UriFormatException
            // instead of returning false.
            System.Uri wsUri = new System.Uri(url);
            if (((wsUri.Port >= 1024) 
                        && (string.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) == 0))) {
                return true;
            }
            return false;
        }
    }
}
