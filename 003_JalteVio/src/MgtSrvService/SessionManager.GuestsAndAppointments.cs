/*
 * Wraps remote SOAP operations on subscriber metering, guest DDI numbers, subscriber barring,
 * appointments, mailboxes, the server version and the phone book as ordinary methods of a client
 * proxy. Most operations come in up to three shapes: a blocking call that passes its arguments to
 * Invoke, a Begin/End pair built on BeginInvoke and EndInvoke, and an event-based Async overload.
 * The Async overload sends its completion through a lazily created SendOrPostCallback into a
 * Completed event for that operation. Every blocking method here carries a SoapHeader attribute
 * naming SessionValue, so that member's value is sent as a header with each request. Replies come
 * back as an object array: slot 0 holds the RallarexStatus and any later slots hold the out
 * values, in the order the out parameters are declared.
 */
namespace JalteVio.MgtSrvService {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.ComponentModel;
    
    public partial class SessionManager : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Finishes an asynchronous SetSubscriberMetering call. EndInvoke blocks until the reply
        /// arrives if it has not arrived yet, and it throws the fault or transport error of the
        /// call here rather than in the Begin call. Only the status in slot 0 is read, because the
        /// operation has no out values.
        /// </summary>
        public RallarexStatus EndSetSubscriberMetering(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Convenience overload that passes a null userState. A caller that starts several metering
        /// updates at once can't tell their completions apart through this overload.
        /// </summary>
        public void SetSubscriberMeteringAsync(string Edn, RallarexSubscriberMetering Metering) {
            this.SetSubscriberMeteringAsync(Edn, Metering, null);
        }
        
        /// <summary>
        /// Event-based variant: it returns at once, and the result is later raised through
        /// SetSubscriberMeteringCompleted together with the userState given here.
        /// </summary>
        public void SetSubscriberMeteringAsync(string Edn, RallarexSubscriberMetering Metering, object userState) {
            // The callback delegate is built on the first asynchronous call and kept in a field,
            // so later calls reuse the same instance instead of allocating a new one each time.
            if ((this.SetSubscriberMeteringOperationCompleted == null)) {
                this.SetSubscriberMeteringOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSetSubscriberMeteringOperationCompleted);
            }
            // The operation name must match the name of the blocking method that carries the SOAP
            // attributes, because the base class looks up its message and header settings by that
            // name. The array order Edn, Metering must follow that method's parameter order.
            this.InvokeAsync("SetSubscriberMetering", new object[] {
                        Edn,
                        Metering}, this.SetSubscriberMeteringOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once the asynchronous call ends, posted through the synchronization context that
        /// was current when the Async method was called. If no handler is attached to the event,
        /// the result and any error are discarded without notice.
        /// </summary>
        private void OnSetSubscriberMeteringOperationCompleted(object arg) {
            if ((this.SetSubscriberMeteringCompleted != null)) {
                // The base class always passes InvokeCompletedEventArgs as the callback argument,
                // so the cast holds. Results, Error, Cancelled and UserState are copied into the
                // event-args type specific to this operation.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SetSubscriberMeteringCompleted(this, new SetSubscriberMeteringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The action URI and namespaces here must match the service contract exactly. Wrapped
        /// style puts Edn inside one element named after the operation, and Literal use means it is
        /// serialized without SOAP encoding types.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/GetSubscriberMetering", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RallarexStatus GetSubscriberMetering(string Edn, out RallarexSubscriberMetering Metering) {
            // Blocking round trip: the caller's thread waits until the reply or a fault arrives. A
            // SOAP fault is thrown as an exception here and never comes back as a status value.
            object[] results = this.Invoke("GetSubscriberMetering", new object[] {
                        Edn});
            // Slot 1 holds the first out value of the reply. The out parameter is set before the
            // status is returned, so a caller reading Metering after a successful return sees the
            // deserialized object.
            Metering = ((RallarexSubscriberMetering)(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Starts the same operation without blocking. The header and message settings still come
        /// from the attributes on GetSubscriberMetering, because BeginInvoke finds them by the
        /// operation name.
        /// </summary>
        public System.IAsyncResult BeginGetSubscriberMetering(string Edn, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetSubscriberMetering", new object[] {
                        Edn}, callback, asyncState);
        }
        
        /// <summary>
        /// Must be passed the IAsyncResult that BeginGetSubscriberMetering returned. It unpacks
        /// slot 1 into Metering and slot 0 into the status, the same layout the blocking form
        /// reads.
        /// </summary>
        public RallarexStatus EndGetSubscriberMetering(System.IAsyncResult asyncResult, out RallarexSubscriberMetering Metering) {
            object[] results = this.EndInvoke(asyncResult);
            Metering = ((RallarexSubscriberMetering)(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Shortcut that passes a null userState, so the completion event can't be matched to a
        /// particular request.
        /// </summary>
        public void GetSubscriberMeteringAsync(string Edn) {
            this.GetSubscriberMeteringAsync(Edn, null);
        }
        
        /// <summary>
        /// Pass a distinct userState when several calls are outstanding so that handlers can tell
        /// their completions apart, and so that CancelAsync on the base class can target one of
        /// them.
        /// </summary>
        public void GetSubscriberMeteringAsync(string Edn, object userState) {
            if ((this.GetSubscriberMeteringOperationCompleted == null)) {
                this.GetSubscriberMeteringOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetSubscriberMeteringOperationCompleted);
            }
            // Only Edn is sent. Metering exists only in the reply, so it is not part of the
            // request array.
            this.InvokeAsync("GetSubscriberMetering", new object[] {
                        Edn}, this.GetSubscriberMeteringOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the raw results so that handlers of GetSubscriberMeteringCompleted can read the
        /// status and the metering data from typed event args.
        /// </summary>
        private void OnGetSubscriberMeteringOperationCompleted(object arg) {
            if ((this.GetSubscriberMeteringCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetSubscriberMeteringCompleted(this, new GetSubscriberMeteringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Attribute order has no effect; the header and the document-style settings apply alike to
        /// the blocking, Begin and Async forms of ResetGuestDDI.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/ResetGuestDDI", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        public RallarexStatus ResetGuestDDI(string Edn) {
            // Sends only the extension number. The reply carries no out values, so the status in
            // slot 0 is the only result.
            object[] results = this.Invoke("ResetGuestDDI", new object[] {
                        Edn});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Non-blocking start of ResetGuestDDI. The callback runs on a thread-pool thread, not on a
        /// synchronization context, unlike the Async variant.
        /// </summary>
        public System.IAsyncResult BeginResetGuestDDI(string Edn, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("ResetGuestDDI", new object[] {
                        Edn}, callback, asyncState);
        }
        
        /// <summary>
        /// Returns the status of the ResetGuestDDI call that the given IAsyncResult stands for, or
        /// rethrows its failure.
        /// </summary>
        public RallarexStatus EndResetGuestDDI(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Null-state shortcut for the event-based ResetGuestDDI.
        /// </summary>
        public void ResetGuestDDIAsync(string Edn) {
            this.ResetGuestDDIAsync(Edn, null);
        }
        
        /// <summary>
        /// The shared ResetGuestDDIOperationCompleted delegate is created on first use. Every later
        /// call reuses it, and userState is the only thing that separates concurrent requests.
        /// </summary>
        public void ResetGuestDDIAsync(string Edn, object userState) {
            if ((this.ResetGuestDDIOperationCompleted == null)) {
                this.ResetGuestDDIOperationCompleted = new System.Threading.SendOrPostCallback(this.OnResetGuestDDIOperationCompleted);
            }
            this.InvokeAsync("ResetGuestDDI", new object[] {
                        Edn}, this.ResetGuestDDIOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ResetGuestDDICompleted only if a handler is attached. Error, when set, reports a
        /// failure that the handler has to check itself, since nothing is thrown here.
        /// </summary>
        private void OnResetGuestDDIOperationCompleted(object arg) {
            if ((this.ResetGuestDDICompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ResetGuestDDICompleted(this, new ResetGuestDDICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Setting a guest DDI takes both the extension and the number to assign, and both go into
        /// the wrapped request element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/SetGuestDDI", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        public RallarexStatus SetGuestDDI(string Edn, string DDI) {
            // The order Edn, DDI mirrors the parameter list; if it were swapped, the serializer
            // would place each value under the wrong element.
            object[] results = this.Invoke("SetGuestDDI", new object[] {
                        Edn,
                        DDI});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin form of SetGuestDDI. asyncState is handed back unchanged on the IAsyncResult, for
        /// the callback to use.
        /// </summary>
        public System.IAsyncResult BeginSetGuestDDI(string Edn, string DDI, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("SetGuestDDI", new object[] {
                        Edn,
                        DDI}, callback, asyncState);
        }
        
        /// <summary>
        /// Ends SetGuestDDI. Calling it twice for the same IAsyncResult, or with a result from
        /// another proxy, is not supported by the base class.
        /// </summary>
        public RallarexStatus EndSetGuestDDI(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Null-state shortcut for the event-based SetGuestDDI.
        /// </summary>
        public void SetGuestDDIAsync(string Edn, string DDI) {
            this.SetGuestDDIAsync(Edn, DDI, null);
        }
        
        /// <summary>
        /// Event-based SetGuestDDI: control returns right away, and the outcome arrives later on
        /// SetGuestDDICompleted.
        /// </summary>
        public void SetGuestDDIAsync(string Edn, string DDI, object userState) {
            if ((this.SetGuestDDIOperationCompleted == null)) {
                this.SetGuestDDIOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSetGuestDDIOperationCompleted);
            }
            this.InvokeAsync("SetGuestDDI", new object[] {
                        Edn,
                        DDI}, this.SetGuestDDIOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the generic completion argument into SetGuestDDICompletedEventArgs for
        /// subscribers.
        /// </summary>
        private void OnSetGuestDDIOperationCompleted(object arg) {
            if ((this.SetGuestDDICompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SetGuestDDICompleted(this, new SetGuestDDICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// GetNewGuestDDI asks the server for a number and returns it as an out string next to the
        /// status.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/GetNewGuestDDI", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RallarexStatus GetNewGuestDDI(string Edn, out string DDI) {
            // Only the extension is sent; the number comes back in the reply.
            object[] results = this.Invoke("GetNewGuestDDI", new object[] {
                        Edn});
            // Slot 1 is cast to string. If the server leaves the element out, the deserialized
            // value is null, and a null cast to string also yields null, so callers should check
            // DDI before using it.
            DDI = ((string)(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin form; pair every call with EndGetNewGuestDDI to collect the number and the status.
        /// </summary>
        public System.IAsyncResult BeginGetNewGuestDDI(string Edn, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetNewGuestDDI", new object[] {
                        Edn}, callback, asyncState);
        }
        
        /// <summary>
        /// Reads the same two slots as the blocking form: the number from slot 1 into DDI, the
        /// status from slot 0.
        /// </summary>
        public RallarexStatus EndGetNewGuestDDI(System.IAsyncResult asyncResult, out string DDI) {
            object[] results = this.EndInvoke(asyncResult);
            DDI = ((string)(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        public void GetNewGuestDDIAsync(string Edn) {
            this.GetNewGuestDDIAsync(Edn, null);
        }
        
        /// <summary>
        /// Event-based GetNewGuestDDI. The number is delivered through
        /// GetNewGuestDDICompletedEventArgs, not through an out parameter.
        /// </summary>
        public void GetNewGuestDDIAsync(string Edn, object userState) {
            if ((this.GetNewGuestDDIOperationCompleted == null)) {
                this.GetNewGuestDDIOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetNewGuestDDIOperationCompleted);
            }
            this.InvokeAsync("GetNewGuestDDI", new object[] {
                        Edn}, this.GetNewGuestDDIOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the completion to GetNewGuestDDICompleted if it has subscribers; otherwise the
        /// returned number is dropped.
        /// </summary>
        private void OnGetNewGuestDDIOperationCompleted(object arg) {
            if ((this.GetNewGuestDDICompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetNewGuestDDICompleted(this, new GetNewGuestDDICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Writes a barring setting for one extension. The RallarexSubscriberBarring object is
        /// serialized as a child of the wrapped request.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/SetSubscriberBarring", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        public RallarexStatus SetSubscriberBarring(string Edn, RallarexSubscriberBarring SubscriberBarring) {
            // The barring object is sent as given; what it holds depends on the caller and is not
            // checked before sending.
            object[] results = this.Invoke("SetSubscriberBarring", new object[] {
                        Edn,
                        SubscriberBarring});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin form of SetSubscriberBarring; the same two request values come before the callback
        /// and state.
        /// </summary>
        public System.IAsyncResult BeginSetSubscriberBarring(string Edn, RallarexSubscriberBarring SubscriberBarring, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("SetSubscriberBarring", new object[] {
                        Edn,
                        SubscriberBarring}, callback, asyncState);
        }
        
        /// <summary>
        /// Returns the status of a finished SetSubscriberBarring request and throws if that request
        /// failed.
        /// </summary>
        public RallarexStatus EndSetSubscriberBarring(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        public void SetSubscriberBarringAsync(string Edn, RallarexSubscriberBarring SubscriberBarring) {
            this.SetSubscriberBarringAsync(Edn, SubscriberBarring, null);
        }
        
        /// <summary>
        /// Event-based SetSubscriberBarring. The completion delegate is cached in
        /// SetSubscriberBarringOperationCompleted after the first call.
        /// </summary>
        public void SetSubscriberBarringAsync(string Edn, RallarexSubscriberBarring SubscriberBarring, object userState) {
            if ((this.SetSubscriberBarringOperationCompleted == null)) {
                this.SetSubscriberBarringOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSetSubscriberBarringOperationCompleted);
            }
            this.InvokeAsync("SetSubscriberBarring", new object[] {
                        Edn,
                        SubscriberBarring}, this.SetSubscriberBarringOperationCompleted, userState);
        }
        
        /// <summary>
        /// Packs Results, Error, Cancelled and UserState into
        /// SetSubscriberBarringCompletedEventArgs for the handler.
        /// </summary>
        private void OnSetSubscriberBarringOperationCompleted(object arg) {
            if ((this.SetSubscriberBarringCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SetSubscriberBarringCompleted(this, new SetSubscriberBarringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Reading barring needs a category in addition to the extension, so the request carries
        /// two values while the reply carries the status and one barring object.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/GetSubscriberBarring", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RallarexStatus GetSubscriberBarring(string Edn, OCAPIBarringCategory BarringCategory, out RallarexSubscriberBarring SubscriberBarring) {
            // BarringCategory is an enum value and is serialized by name as an XML element. Edn
            // comes first to match the parameter order.
            object[] results = this.Invoke("GetSubscriberBarring", new object[] {
                        Edn,
                        BarringCategory});
            // Slot 1 is the barring object for the requested category. A cast failure here would
            // mean the reply did not match the expected schema.
            SubscriberBarring = ((RallarexSubscriberBarring)(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin form; the category must be given at start time, since End takes only the
        /// IAsyncResult.
        /// </summary>
        public System.IAsyncResult BeginGetSubscriberBarring(string Edn, OCAPIBarringCategory BarringCategory, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetSubscriberBarring", new object[] {
                        Edn,
                        BarringCategory}, callback, asyncState);
        }
        
        /// <summary>
        /// Unpacks the barring object and the status from the finished call, in the same order as
        /// the blocking form.
        /// </summary>
        public RallarexStatus EndGetSubscriberBarring(System.IAsyncResult asyncResult, out RallarexSubscriberBarring SubscriberBarring) {
            object[] results = this.EndInvoke(asyncResult);
            SubscriberBarring = ((RallarexSubscriberBarring)(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        public void GetSubscriberBarringAsync(string Edn, OCAPIBarringCategory BarringCategory) {
            this.GetSubscriberBarringAsync(Edn, BarringCategory, null);
        }
        
        /// <summary>
        /// Event-based GetSubscriberBarring. Both Edn and BarringCategory are fixed when the call
        /// starts, and userState comes back on the event args.
        /// </summary>
        public void GetSubscriberBarringAsync(string Edn, OCAPIBarringCategory BarringCategory, object userState) {
            if ((this.GetSubscriberBarringOperationCompleted == null)) {
                this.GetSubscriberBarringOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetSubscriberBarringOperationCompleted);
            }
            this.InvokeAsync("GetSubscriberBarring", new object[] {
                        Edn,
                        BarringCategory}, this.GetSubscriberBarringOperationCompleted, userState);
        }
        
        /// <summary>
        /// Hands the barring result to GetSubscriberBarringCompleted subscribers, if there are any.
        /// </summary>
        private void OnGetSubscriberBarringOperationCompleted(object arg) {
            if ((this.GetSubscriberBarringCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetSubscriberBarringCompleted(this, new GetSubscriberBarringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Reads the appointment data of one extension; the appointment object comes back as an out
        /// value.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/GetSubscriberAppointment", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        public RallarexStatus GetSubscriberAppointment(string Edn, out RallarexSubscriberAppointment Appointment) {
            // One request value, Edn. The reply fills two slots: the status and the appointment.
            object[] results = this.Invoke("GetSubscriberAppointment", new object[] {
                        Edn});
            Appointment = ((RallarexSubscriberAppointment)(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin form of GetSubscriberAppointment.
        /// </summary>
        public System.IAsyncResult BeginGetSubscriberAppointment(string Edn, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetSubscriberAppointment", new object[] {
                        Edn}, callback, asyncState);
        }
        
        /// <summary>
        /// Sets Appointment from slot 1 before it returns the status from slot 0, matching
        /// GetSubscriberAppointment.
        /// </summary>
        public RallarexStatus EndGetSubscriberAppointment(System.IAsyncResult asyncResult, out RallarexSubscriberAppointment Appointment) {
            object[] results = this.EndInvoke(asyncResult);
            Appointment = ((RallarexSubscriberAppointment)(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        public void GetSubscriberAppointmentAsync(string Edn) {
            this.GetSubscriberAppointmentAsync(Edn, null);
        }
        
        /// <summary>
        /// Event-based GetSubscriberAppointment; the appointment arrives on
        /// GetSubscriberAppointmentCompleted.
        /// </summary>
        public void GetSubscriberAppointmentAsync(string Edn, object userState) {
            if ((this.GetSubscriberAppointmentOperationCompleted == null)) {
                this.GetSubscriberAppointmentOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetSubscriberAppointmentOperationCompleted);
            }
            this.InvokeAsync("GetSubscriberAppointment", new object[] {
                        Edn}, this.GetSubscriberAppointmentOperationCompleted, userState);
        }
        
        /// <summary>
        /// Does nothing if GetSubscriberAppointmentCompleted has no handlers, including when the
        /// call failed.
        /// </summary>
        private void OnGetSubscriberAppointmentOperationCompleted(object arg) {
            if ((this.GetSubscriberAppointmentCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetSubscriberAppointmentCompleted(this, new GetSubscriberAppointmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Writes an appointment object for an extension and returns only a status.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/SetSubscriberAppointment", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        public RallarexStatus SetSubscriberAppointment(string Edn, RallarexSubscriberAppointment Appointment) {
            // Edn and Appointment go into the wrapped element in declaration order.
            object[] results = this.Invoke("SetSubscriberAppointment", new object[] {
                        Edn,
                        Appointment});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin form of SetSubscriberAppointment; the appointment object is captured in the
        /// argument array when the call starts.
        /// </summary>
        public System.IAsyncResult BeginSetSubscriberAppointment(string Edn, RallarexSubscriberAppointment Appointment, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("SetSubscriberAppointment", new object[] {
                        Edn,
                        Appointment}, callback, asyncState);
        }
        
        /// <summary>
        /// Collects the status of a finished SetSubscriberAppointment call.
        /// </summary>
        public RallarexStatus EndSetSubscriberAppointment(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        public void SetSubscriberAppointmentAsync(string Edn, RallarexSubscriberAppointment Appointment) {
            this.SetSubscriberAppointmentAsync(Edn, Appointment, null);
        }
        
        /// <summary>
        /// Event-based SetSubscriberAppointment, with the cached completion delegate and the
        /// userState passed through.
        /// </summary>
        public void SetSubscriberAppointmentAsync(string Edn, RallarexSubscriberAppointment Appointment, object userState) {
            if ((this.SetSubscriberAppointmentOperationCompleted == null)) {
                this.SetSubscriberAppointmentOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSetSubscriberAppointmentOperationCompleted);
            }
            this.InvokeAsync("SetSubscriberAppointment", new object[] {
                        Edn,
                        Appointment}, this.SetSubscriberAppointmentOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SetSubscriberAppointmentCompleted with the results wrapped in typed args.
        /// </summary>
        private void OnSetSubscriberAppointmentOperationCompleted(object arg) {
            if ((this.SetSubscriberAppointmentCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SetSubscriberAppointmentCompleted(this, new SetSubscriberAppointmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Cancelling takes an optional timer type. The AppointmentSpecified flag is marked
        /// XmlIgnore, so it is never sent as an element itself; instead it tells the serializer
        /// whether to write the Appointment element.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/CancelSubscriberAppointment", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RallarexStatus CancelSubscriberAppointment(string Edn, OCAPIAppointmentTimerType Appointment, [System.Xml.Serialization.XmlIgnoreAttribute()] bool AppointmentSpecified) {
            // All three values are placed in the array because they match the method's parameters,
            // but by the XmlSerializer "Specified" convention only Edn and, when
            // AppointmentSpecified is true, Appointment appear on the wire. With
            // AppointmentSpecified false, the Appointment value is not serialized at all.
            object[] results = this.Invoke("CancelSubscriberAppointment", new object[] {
                        Edn,
                        Appointment,
                        AppointmentSpecified});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin form of CancelSubscriberAppointment. It still needs AppointmentSpecified, because
        /// serialization follows the blocking method's signature, which includes the flag.
        /// </summary>
        public System.IAsyncResult BeginCancelSubscriberAppointment(string Edn, OCAPIAppointmentTimerType Appointment, bool AppointmentSpecified, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("CancelSubscriberAppointment", new object[] {
                        Edn,
                        Appointment,
                        AppointmentSpecified}, callback, asyncState);
        }
        
        /// <summary>
        /// Returns the status of the cancel request; the reply carries no other values.
        /// </summary>
        public RallarexStatus EndCancelSubscriberAppointment(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Null-state shortcut for CancelSubscriberAppointmentAsync; the flag must still be set to
        /// true for Appointment to be sent.
        /// </summary>
        public void CancelSubscriberAppointmentAsync(string Edn, OCAPIAppointmentTimerType Appointment, bool AppointmentSpecified) {
            this.CancelSubscriberAppointmentAsync(Edn, Appointment, AppointmentSpecified, null);
        }
        
        /// <summary>
        /// Event-based cancel. The same rule holds: with AppointmentSpecified false, the request
        /// names no timer type.
        /// </summary>
        public void CancelSubscriberAppointmentAsync(string Edn, OCAPIAppointmentTimerType Appointment, bool AppointmentSpecified, object userState) {
            if ((this.CancelSubscriberAppointmentOperationCompleted == null)) {
                this.CancelSubscriberAppointmentOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCancelSubscriberAppointmentOperationCompleted);
            }
            this.InvokeAsync("CancelSubscriberAppointment", new object[] {
                        Edn,
                        Appointment,
                        AppointmentSpecified}, this.CancelSubscriberAppointmentOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the cancel completion to CancelSubscriberAppointmentCompleted if that event has
        /// handlers.
        /// </summary>
        private void OnCancelSubscriberAppointmentOperationCompleted(object arg) {
            if ((this.CancelSubscriberAppointmentCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CancelSubscriberAppointmentCompleted(this, new CancelSubscriberAppointmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// ResetMailBox sends the extension and a boolean Erase, which is serialized as an XML
        /// boolean element inside the wrapped request.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/ResetMailBox", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        public RallarexStatus ResetMailBox(string Edn, bool Erase) {
            // Both values are sent for every call; there is no "Specified" flag, so Erase always
            // appears, as true or false.
            object[] results = this.Invoke("ResetMailBox", new object[] {
                        Edn,
                        Erase});
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin form of ResetMailBox.
        /// </summary>
        public System.IAsyncResult BeginResetMailBox(string Edn, bool Erase, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("ResetMailBox", new object[] {
                        Edn,
                        Erase}, callback, asyncState);
        }
        
        /// <summary>
        /// Ends ResetMailBox and returns its status, rethrowing any error from the call.
        /// </summary>
        public RallarexStatus EndResetMailBox(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        public void ResetMailBoxAsync(string Edn, bool Erase) {
            this.ResetMailBoxAsync(Edn, Erase, null);
        }
        
        /// <summary>
        /// Event-based ResetMailBox, with a lazily cached completion delegate.
        /// </summary>
        public void ResetMailBoxAsync(string Edn, bool Erase, object userState) {
            if ((this.ResetMailBoxOperationCompleted == null)) {
                this.ResetMailBoxOperationCompleted = new System.Threading.SendOrPostCallback(this.OnResetMailBoxOperationCompleted);
            }
            this.InvokeAsync("ResetMailBox", new object[] {
                        Edn,
                        Erase}, this.ResetMailBoxOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ResetMailBoxCompleted when the call ends, provided a handler is attached.
        /// </summary>
        private void OnResetMailBoxOperationCompleted(object arg) {
            if ((this.ResetMailBoxCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ResetMailBoxCompleted(this, new ResetMailBoxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Reads the guest DDI now assigned to an extension, unlike GetNewGuestDDI, which asks for
        /// a new one; both return the number as an out string.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/GetCurrentGuestDDI", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        public RallarexStatus GetCurrentGuestDDI(string Edn, out string DDI) {
            // Sends only Edn; the current number comes back in slot 1.
            object[] results = this.Invoke("GetCurrentGuestDDI", new object[] {
                        Edn});
            DDI = ((string)(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin form of GetCurrentGuestDDI.
        /// </summary>
        public System.IAsyncResult BeginGetCurrentGuestDDI(string Edn, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetCurrentGuestDDI", new object[] {
                        Edn}, callback, asyncState);
        }
        
        /// <summary>
        /// Fills DDI from slot 1 and returns the status from slot 0; DDI can be null if the reply
        /// leaves it out.
        /// </summary>
        public RallarexStatus EndGetCurrentGuestDDI(System.IAsyncResult asyncResult, out string DDI) {
            object[] results = this.EndInvoke(asyncResult);
            DDI = ((string)(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        public void GetCurrentGuestDDIAsync(string Edn) {
            this.GetCurrentGuestDDIAsync(Edn, null);
        }
        
        /// <summary>
        /// Event-based GetCurrentGuestDDI; the number is read from the event args in the handler.
        /// </summary>
        public void GetCurrentGuestDDIAsync(string Edn, object userState) {
            if ((this.GetCurrentGuestDDIOperationCompleted == null)) {
                this.GetCurrentGuestDDIOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetCurrentGuestDDIOperationCompleted);
            }
            this.InvokeAsync("GetCurrentGuestDDI", new object[] {
                        Edn}, this.GetCurrentGuestDDIOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the completion for GetCurrentGuestDDICompleted subscribers.
        /// </summary>
        private void OnGetCurrentGuestDDIOperationCompleted(object arg) {
            if ((this.GetCurrentGuestDDICompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetCurrentGuestDDICompleted(this, new GetCurrentGuestDDICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// GetVersion takes no input but still carries the session header, so SessionValue is sent
        /// even for this request.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/GetVersion", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RallarexStatus GetVersion(out string Version) {
            // An empty array sends an empty wrapped element. The version string comes back in slot
            // 1.
            object[] results = this.Invoke("GetVersion", new object[0]);
            Version = ((string)(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Begin form with no request values; only the callback and the state are passed.
        /// </summary>
        public System.IAsyncResult BeginGetVersion(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetVersion", new object[0], callback, asyncState);
        }
        
        /// <summary>
        /// Sets Version from slot 1 of the finished call and returns the status from slot 0.
        /// </summary>
        public RallarexStatus EndGetVersion(System.IAsyncResult asyncResult, out string Version) {
            object[] results = this.EndInvoke(asyncResult);
            Version = ((string)(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        public void GetVersionAsync() {
            this.GetVersionAsync(null);
        }
        
        /// <summary>
        /// Event-based GetVersion; the empty argument array matches the blocking form.
        /// </summary>
        public void GetVersionAsync(object userState) {
            if ((this.GetVersionOperationCompleted == null)) {
                this.GetVersionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetVersionOperationCompleted);
            }
            this.InvokeAsync("GetVersion", new object[0], this.GetVersionOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GetVersionCompleted, which carries the version string and the status, if the
        /// event has handlers.
        /// </summary>
        private void OnGetVersionOperationCompleted(object arg) {
            if ((this.GetVersionCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetVersionCompleted(this, new GetVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Clears the phone book on the server with a single parameterless request; only the status
        /// comes back.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/RemoveAllEntriesInPhoneBook", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        public RallarexStatus RemoveAllEntriesInPhoneBook() {
            // No request values; the status in slot 0 is the whole result.
            object[] results = this.Invoke("RemoveAllEntriesInPhoneBook", new object[0]);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Starts RemoveAllEntriesInPhoneBook without blocking; EndInvoke on the returned
        /// IAsyncResult yields its one-slot result array.
        /// </summary>
        public System.IAsyncResult BeginRemoveAllEntriesInPhoneBook(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("RemoveAllEntriesInPhoneBook", new object[0], callback, asyncState);
        }
    }
}
