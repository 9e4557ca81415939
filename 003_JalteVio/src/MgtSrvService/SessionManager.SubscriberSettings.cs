/*
 * Turns each subscriber-settings SOAP operation of the session service into client calls on
 * SessionManager: phone book, prefixes, repertory entries, static state, DR, guest, line, mailbox,
 * personal assistant, set password and metering. Each operation comes in up to three forms: a
 * blocking call through Invoke, a Begin/End pair over BeginInvoke and EndInvoke, and an event form
 * through InvokeAsync that raises a matching Completed event. The base protocol builds the request
 * from an object array in parameter order. It returns the response as an array whose slot 0 is the
 * RallarexStatus and whose later slots are the out values in declaration order. Every operation
 * declared with SoapDocumentMethod here also sends whatever the SessionValue member holds as a
 * SOAP header.
 */
namespace JalteVio.MgtSrvService {
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;


    public partial class SessionManager : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public void SetPhoneBookAsync(RallarexPhoneBookDescription[] PhoneBookDescription, bool ErasePhoneBook, bool ErasePhoneBookSpecified, object userState) {
            // The completion delegate is created the first time it is needed and kept in its
            // field. Later SetPhoneBookAsync calls reuse that one SendOrPostCallback instead of
            // allocating a new one per call.
            if ((this.SetPhoneBookOperationCompleted == null)) {
                this.SetPhoneBookOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSetPhoneBookOperationCompleted);
            }
            // The array order must match the operation's parameter order, because the base class
            // writes the entries positionally as children of the wrapper element.
            // ErasePhoneBookSpecified follows the serializer's Specified convention: when it is
            // false, ErasePhoneBook is left out of the request whatever its value. userState comes
            // back in the Completed event and is the key that CancelAsync uses to cancel this one
            // call.
            this.InvokeAsync("SetPhoneBook", new object[] {
                        PhoneBookDescription,
                        ErasePhoneBook,
                        ErasePhoneBookSpecified}, this.SetPhoneBookOperationCompleted, userState);
        }
        
        /// <summary>
        /// The base class runs this callback through the synchronization context captured when
        /// InvokeAsync was called. Under a UI context, the Completed handler therefore runs on the
        /// UI thread.
        /// </summary>
        private void OnSetPhoneBookOperationCompleted(object arg) {
            // When no handler is attached, the finished result is discarded without notice, and
            // that includes any error.
            if ((this.SetPhoneBookCompleted != null)) {
                // The cast holds because InvokeAsync hands its completion callback an
                // InvokeCompletedEventArgs.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // A fault or cancellation is not thrown here. It travels in Error and Cancelled,
                // and handlers must check those before reading any result.
                this.SetPhoneBookCompleted(this, new SetPhoneBookCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/GetPrefix", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RallarexStatus GetPrefix(out RallarexNumberingPlanDesc[] EODPrefixResult) {
            // GetPrefix takes no input, so the request body is an empty wrapper and SessionValue
            // is the only data sent with it. Invoke throws on a SOAP fault, so the lines below run
            // only once a response has arrived.
            object[] results = this.Invoke("GetPrefix", new object[0]);
            // Slot 1 holds the single out element. The explicit cast throws InvalidCastException
            // if the slot holds any other type.
            EODPrefixResult = ((RallarexNumberingPlanDesc[])(results[1]));
            // Slot 0 is always the operation's return value in the base class's result layout.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetPrefix(System.AsyncCallback callback, object asyncState) {
            // BeginInvoke returns at once. The IAsyncResult it gives back must later go to
            // EndGetPrefix, from the callback or elsewhere, to obtain the status and the prefix
            // array.
            return this.BeginInvoke("GetPrefix", new object[0], callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndGetPrefix(System.IAsyncResult asyncResult, out RallarexNumberingPlanDesc[] EODPrefixResult) {
            // EndInvoke waits if the call has not finished yet. It rethrows any transport error or
            // SOAP fault as an exception, so an RallarexStatus only comes back when a response was
            // actually received.
            object[] results = this.EndInvoke(asyncResult);
            // Same layout as the blocking GetPrefix: status in slot 0, prefix array in slot 1.
            EODPrefixResult = ((RallarexNumberingPlanDesc[])(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void GetPrefixAsync() {
            // A null userState leaves the caller with no key to tell this call apart in the
            // Completed event or to cancel it alone.
            this.GetPrefixAsync(null);
        }
        
        /// <remarks/>
        public void GetPrefixAsync(object userState) {
            // Lazy creation as in the other operations; the field keeps one delegate for every
            // GetPrefixAsync call.
            if ((this.GetPrefixOperationCompleted == null)) {
                this.GetPrefixOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetPrefixOperationCompleted);
            }
            // An empty argument array is still required, because the base class expects one entry
            // per input parameter and GetPrefix has none.
            this.InvokeAsync("GetPrefix", new object[0], this.GetPrefixOperationCompleted, userState);
        }
        
        /// <summary>
        /// Bridges the base class completion to the public GetPrefixCompleted event.
        /// </summary>
        private void OnGetPrefixOperationCompleted(object arg) {
            if ((this.GetPrefixCompleted != null)) {
                // The cast relies on the base class passing InvokeCompletedEventArgs to every
                // completion callback.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are copied into the typed event args
                // unchanged, so a failed call still raises this event rather than throwing.
                this.GetPrefixCompleted(this, new GetPrefixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/GetSDK", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RallarexStatus GetSDK(string Edn, out RallarexIndividualRepertoryElement[] SDK) {
            // With the wrapped literal style, the parameter name Edn becomes the element name in
            // the request. Renaming the C# parameter would therefore change what goes on the wire.
            object[] results = this.Invoke("GetSDK", new object[] {
                        Edn});
            // The repertory entries arrive in slot 1 as an array; the status is read from slot 0
            // on the next line.
            SDK = ((RallarexIndividualRepertoryElement[])(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetSDK(string Edn, System.AsyncCallback callback, object asyncState) {
            // Only Edn is sent; callback and asyncState stay on the client and come back through
            // the IAsyncResult.
            return this.BeginInvoke("GetSDK", new object[] {
                        Edn}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndGetSDK(System.IAsyncResult asyncResult, out RallarexIndividualRepertoryElement[] SDK) {
            // The IAsyncResult passed in must be the one BeginGetSDK returned, since EndInvoke
            // reads that call's response.
            object[] results = this.EndInvoke(asyncResult);
            // Slot layout matches GetSDK: slot 1 is the entry array and slot 0 is the status.
            SDK = ((RallarexIndividualRepertoryElement[])(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void GetSDKAsync(string Edn) {
            // Forwards with a null userState, so the call cannot be singled out later by its state
            // object.
            this.GetSDKAsync(Edn, null);
        }
        
        /// <remarks/>
        public void GetSDKAsync(string Edn, object userState) {
            // The delegate is built once and then reused for every GetSDKAsync call on this
            // instance.
            if ((this.GetSDKOperationCompleted == null)) {
                this.GetSDKOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetSDKOperationCompleted);
            }
            // userState is kept with the pending call and handed back unchanged in
            // GetSDKCompleted.
            this.InvokeAsync("GetSDK", new object[] {
                        Edn}, this.GetSDKOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GetSDKCompleted from the completion the base class posts back on the captured
        /// context.
        /// </summary>
        private void OnGetSDKOperationCompleted(object arg) {
            // Without a subscriber, the response and any error are dropped here.
            if ((this.GetSDKCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args receive the raw Results array, so readers of the event see the
                // same slot layout as EndGetSDK.
                this.GetSDKCompleted(this, new GetSDKCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/GetStaticState", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        public RallarexStatus GetStaticState(string Edn, out RallarexForwardState FwdState, out RallarexGlobalDRState DRState, out bool DNDState, out int Timer1) {
            // One input, Edn, yields four out values plus the status, so the results array holds
            // five entries.
            object[] results = this.Invoke("GetStaticState", new object[] {
                        Edn});
            // Out values follow declaration order. In the five-entry array, slot 1 is FwdState, 2
            // is DRState, 3 is DNDState and 4 is Timer1.
            FwdState = ((RallarexForwardState)(results[1]));
            DRState = ((RallarexGlobalDRState)(results[2]));
            // Unboxing to bool and to int needs exactly that boxed type in the slot; any other
            // type throws InvalidCastException.
            DNDState = ((bool)(results[3]));
            Timer1 = ((int)(results[4]));
            // The status is read last, but it sits in slot 0 as for every operation.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetStaticState(string Edn, System.AsyncCallback callback, object asyncState) {
            // The Begin form sends the same single Edn element as GetStaticState.
            return this.BeginInvoke("GetStaticState", new object[] {
                        Edn}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndGetStaticState(System.IAsyncResult asyncResult, out RallarexForwardState FwdState, out RallarexGlobalDRState DRState, out bool DNDState, out int Timer1) {
            // The response array has the same five-slot layout as the blocking call.
            object[] results = this.EndInvoke(asyncResult);
            // Slots 1 to 4 are read in the same order as in GetStaticState; a change to one
            // method's slot mapping has to be copied to the other.
            FwdState = ((RallarexForwardState)(results[1]));
            DRState = ((RallarexGlobalDRState)(results[2]));
            DNDState = ((bool)(results[3]));
            // Timer1 is unboxed from slot 4 exactly as in the blocking method.
            Timer1 = ((int)(results[4]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void GetStaticStateAsync(string Edn) {
            // Delegates with a null userState.
            this.GetStaticStateAsync(Edn, null);
        }
        
        /// <remarks/>
        public void GetStaticStateAsync(string Edn, object userState) {
            // The completion delegate is created once and kept for every later GetStaticStateAsync
            // call.
            if ((this.GetStaticStateOperationCompleted == null)) {
                this.GetStaticStateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetStaticStateOperationCompleted);
            }
            // The array holds only Edn. The four out values reach the handler inside the Results
            // carried by GetStaticStateCompleted.
            this.InvokeAsync("GetStaticState", new object[] {
                        Edn}, this.GetStaticStateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Turns the base class completion into the GetStaticStateCompleted event.
        /// </summary>
        private void OnGetStaticStateOperationCompleted(object arg) {
            if ((this.GetStaticStateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error, Cancelled and UserState pass through untouched next to the raw Results.
                this.GetStaticStateCompleted(this, new GetStaticStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/ResetDR", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        public RallarexStatus ResetDR(string Edn, bool InternalDR, bool ExternalDR) {
            // InternalDR and ExternalDR are both bool, so swapping them still compiles but changes
            // which flag the server receives.
            object[] results = this.Invoke("ResetDR", new object[] {
                        Edn,
                        InternalDR,
                        ExternalDR});
            // ResetDR has no out parameters, so results holds only the status in slot 0.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginResetDR(string Edn, bool InternalDR, bool ExternalDR, System.AsyncCallback callback, object asyncState) {
            // The argument order here has to match ResetDR exactly, or the Begin form would send
            // the flags to the wrong elements.
            return this.BeginInvoke("ResetDR", new object[] {
                        Edn,
                        InternalDR,
                        ExternalDR}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndResetDR(System.IAsyncResult asyncResult) {
            // Only slot 0 is read, because the operation returns nothing but the status.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void ResetDRAsync(string Edn, bool InternalDR, bool ExternalDR) {
            // Delegates with a null userState, so the call cannot be cancelled on its own by state
            // object.
            this.ResetDRAsync(Edn, InternalDR, ExternalDR, null);
        }
        
        /// <remarks/>
        public void ResetDRAsync(string Edn, bool InternalDR, bool ExternalDR, object userState) {
            // Builds the completion delegate on first use only.
            if ((this.ResetDROperationCompleted == null)) {
                this.ResetDROperationCompleted = new System.Threading.SendOrPostCallback(this.OnResetDROperationCompleted);
            }
            // Same three-entry argument layout as ResetDR and BeginResetDR.
            this.InvokeAsync("ResetDR", new object[] {
                        Edn,
                        InternalDR,
                        ExternalDR}, this.ResetDROperationCompleted, userState);
        }
        
        /// <summary>
        /// Bridges the base class completion to ResetDRCompleted.
        /// </summary>
        private void OnResetDROperationCompleted(object arg) {
            // With no handler, the result of the reset, and any failure, goes unreported.
            if ((this.ResetDRCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Cancellation and error reach the handler through the args rather than as an
                // exception.
                this.ResetDRCompleted(this, new ResetDRCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/SetDR", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        public RallarexStatus SetDR(string Edn, RallarexDRState internalDR, RallarexDRState externalDR, int Timer1) {
            // internalDR and externalDR share the RallarexDRState type, so their order is not checked
            // by the compiler. Timer1 goes fourth as an int.
            object[] results = this.Invoke("SetDR", new object[] {
                        Edn,
                        internalDR,
                        externalDR,
                        Timer1});
            // The request returns only the status, so slot 0 is the sole entry read.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginSetDR(string Edn, RallarexDRState internalDR, RallarexDRState externalDR, int Timer1, System.AsyncCallback callback, object asyncState) {
            // Begin form of SetDR with the same four-entry argument order.
            return this.BeginInvoke("SetDR", new object[] {
                        Edn,
                        internalDR,
                        externalDR,
                        Timer1}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndSetDR(System.IAsyncResult asyncResult) {
            // EndInvoke yields the array from which slot 0, the status, is unboxed.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void SetDRAsync(string Edn, RallarexDRState internalDR, RallarexDRState externalDR, int Timer1) {
            // Forwards with a null userState.
            this.SetDRAsync(Edn, internalDR, externalDR, Timer1, null);
        }
        
        /// <remarks/>
        public void SetDRAsync(string Edn, RallarexDRState internalDR, RallarexDRState externalDR, int Timer1, object userState) {
            // One delegate is kept and reused for every SetDRAsync call.
            if ((this.SetDROperationCompleted == null)) {
                this.SetDROperationCompleted = new System.Threading.SendOrPostCallback(this.OnSetDROperationCompleted);
            }
            // The argument order must match SetDR, or internalDR and externalDR would be swapped
            // without any compile error.
            this.InvokeAsync("SetDR", new object[] {
                        Edn,
                        internalDR,
                        externalDR,
                        Timer1}, this.SetDROperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SetDRCompleted once the base class posts the completion.
        /// </summary>
        private void OnSetDROperationCompleted(object arg) {
            if ((this.SetDRCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results go into the typed args unchanged; the status is at index 0 of that
                // array.
                this.SetDRCompleted(this, new SetDRCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/SetGuestParameters", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        public RallarexStatus SetGuestParameters(string Edn, RallarexGuestParameters GuestParameters) {
            // GuestParameters is serialized as one nested element after Edn, so its members go
            // inside that element.
            object[] results = this.Invoke("SetGuestParameters", new object[] {
                        Edn,
                        GuestParameters});
            // Only the status comes back from SetGuestParameters.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginSetGuestParameters(string Edn, RallarexGuestParameters GuestParameters, System.AsyncCallback callback, object asyncState) {
            // Begin form with the same two-entry argument array.
            return this.BeginInvoke("SetGuestParameters", new object[] {
                        Edn,
                        GuestParameters}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndSetGuestParameters(System.IAsyncResult asyncResult) {
            // The IAsyncResult must come from BeginSetGuestParameters on this same instance.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void SetGuestParametersAsync(string Edn, RallarexGuestParameters GuestParameters) {
            // Forwards with a null userState.
            this.SetGuestParametersAsync(Edn, GuestParameters, null);
        }
        
        /// <remarks/>
        public void SetGuestParametersAsync(string Edn, RallarexGuestParameters GuestParameters, object userState) {
            // The completion delegate is allocated only on the first SetGuestParametersAsync call.
            if ((this.SetGuestParametersOperationCompleted == null)) {
                this.SetGuestParametersOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSetGuestParametersOperationCompleted);
            }
            // userState returns unchanged in SetGuestParametersCompleted and is the key
            // CancelAsync accepts.
            this.InvokeAsync("SetGuestParameters", new object[] {
                        Edn,
                        GuestParameters}, this.SetGuestParametersOperationCompleted, userState);
        }
        
        /// <summary>
        /// Connects the base class completion to SetGuestParametersCompleted.
        /// </summary>
        private void OnSetGuestParametersOperationCompleted(object arg) {
            if ((this.SetGuestParametersCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled must be checked before any result is read from these args.
                this.SetGuestParametersCompleted(this, new SetGuestParametersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/SetLine", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RallarexStatus SetLine(string Edn, string Language, string Name, string FirstName) {
            // Edn, Language, Name and FirstName are all strings. Swapping any two of them compiles
            // but sends each value under the wrong element name.
            object[] results = this.Invoke("SetLine", new object[] {
                        Edn,
                        Language,
                        Name,
                        FirstName});
            // SetLine returns only the status, in slot 0.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginSetLine(string Edn, string Language, string Name, string FirstName, System.AsyncCallback callback, object asyncState) {
            // The four strings must stay in the same order as in SetLine.
            return this.BeginInvoke("SetLine", new object[] {
                        Edn,
                        Language,
                        Name,
                        FirstName}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndSetLine(System.IAsyncResult asyncResult) {
            // Only the status is read from the response array.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void SetLineAsync(string Edn, string Language, string Name, string FirstName) {
            // Forwards with a null userState.
            this.SetLineAsync(Edn, Language, Name, FirstName, null);
        }
        
        /// <remarks/>
        public void SetLineAsync(string Edn, string Language, string Name, string FirstName, object userState) {
            // The completion delegate is created once per instance and then reused.
            if ((this.SetLineOperationCompleted == null)) {
                this.SetLineOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSetLineOperationCompleted);
            }
            // The argument order repeats the blocking SetLine, with Name ahead of FirstName.
            this.InvokeAsync("SetLine", new object[] {
                        Edn,
                        Language,
                        Name,
                        FirstName}, this.SetLineOperationCompleted, userState);
        }
        
        /// <summary>
        /// Turns the base class completion into SetLineCompleted.
        /// </summary>
        private void OnSetLineOperationCompleted(object arg) {
            if ((this.SetLineCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The handler gets the untouched Results, Error, Cancelled and UserState.
                this.SetLineCompleted(this, new SetLineCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/SetMailBox", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        public RallarexStatus SetMailBox(string Edn, MailBoxType MailBoxMode) {
            // MailBoxMode is serialized through its MailBoxType, so changing that type changes the
            // element sent after Edn.
            object[] results = this.Invoke("SetMailBox", new object[] {
                        Edn,
                        MailBoxMode});
            // Only the status returns from SetMailBox.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginSetMailBox(string Edn, MailBoxType MailBoxMode, System.AsyncCallback callback, object asyncState) {
            // Begin form with the two-entry array of SetMailBox.
            return this.BeginInvoke("SetMailBox", new object[] {
                        Edn,
                        MailBoxMode}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndSetMailBox(System.IAsyncResult asyncResult) {
            // Slot 0 holds the status; the array has no other slots.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void SetMailBoxAsync(string Edn, MailBoxType MailBoxMode) {
            // Forwards with a null userState.
            this.SetMailBoxAsync(Edn, MailBoxMode, null);
        }
        
        /// <remarks/>
        public void SetMailBoxAsync(string Edn, MailBoxType MailBoxMode, object userState) {
            // One delegate is kept for all SetMailBoxAsync calls.
            if ((this.SetMailBoxOperationCompleted == null)) {
                this.SetMailBoxOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSetMailBoxOperationCompleted);
            }
            // userState is returned in SetMailBoxCompleted so that overlapping calls can be told
            // apart.
            this.InvokeAsync("SetMailBox", new object[] {
                        Edn,
                        MailBoxMode}, this.SetMailBoxOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SetMailBoxCompleted on the captured context.
        /// </summary>
        private void OnSetMailBoxOperationCompleted(object arg) {
            if ((this.SetMailBoxCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // A failed call still reaches the handler, with the fault in Error.
                this.SetMailBoxCompleted(this, new SetMailBoxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/SetPersonnalAssistant", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RallarexStatus SetPersonnalAssistant(string Edn, RallarexPersonnalAssistant PersonnalAssistant) {
            // PersonnalAssistant is serialized as one nested element under its name as spelled
            // here, so renaming the parameter changes that element.
            object[] results = this.Invoke("SetPersonnalAssistant", new object[] {
                        Edn,
                        PersonnalAssistant});
            // Only the status returns.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginSetPersonnalAssistant(string Edn, RallarexPersonnalAssistant PersonnalAssistant, System.AsyncCallback callback, object asyncState) {
            // Argument order matches SetPersonnalAssistant.
            return this.BeginInvoke("SetPersonnalAssistant", new object[] {
                        Edn,
                        PersonnalAssistant}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndSetPersonnalAssistant(System.IAsyncResult asyncResult) {
            // Reads the status from slot 0 of the response array.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void SetPersonnalAssistantAsync(string Edn, RallarexPersonnalAssistant PersonnalAssistant) {
            // Forwards with a null userState.
            this.SetPersonnalAssistantAsync(Edn, PersonnalAssistant, null);
        }
        
        /// <remarks/>
        public void SetPersonnalAssistantAsync(string Edn, RallarexPersonnalAssistant PersonnalAssistant, object userState) {
            // Lazily builds the completion delegate for this operation.
            if ((this.SetPersonnalAssistantOperationCompleted == null)) {
                this.SetPersonnalAssistantOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSetPersonnalAssistantOperationCompleted);
            }
            // The same two entries as the blocking call, with the completion delegate and
            // userState passed along.
            this.InvokeAsync("SetPersonnalAssistant", new object[] {
                        Edn,
                        PersonnalAssistant}, this.SetPersonnalAssistantOperationCompleted, userState);
        }
        
        /// <summary>
        /// Bridges the base class completion to SetPersonnalAssistantCompleted.
        /// </summary>
        private void OnSetPersonnalAssistantOperationCompleted(object arg) {
            if ((this.SetPersonnalAssistantCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args carry the base class values as they arrived.
                this.SetPersonnalAssistantCompleted(this, new SetPersonnalAssistantCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/SetSDK", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        public RallarexStatus SetSDK(string Edn, RallarexIndividualRepertoryElement RepertoryEntry) {
            // SetSDK sends a single RallarexIndividualRepertoryElement, while GetSDK returns an
            // array of them.
            object[] results = this.Invoke("SetSDK", new object[] {
                        Edn,
                        RepertoryEntry});
            // Only the status comes back.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginSetSDK(string Edn, RallarexIndividualRepertoryElement RepertoryEntry, System.AsyncCallback callback, object asyncState) {
            // Begin form with the same Edn and RepertoryEntry order.
            return this.BeginInvoke("SetSDK", new object[] {
                        Edn,
                        RepertoryEntry}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndSetSDK(System.IAsyncResult asyncResult) {
            // The status is in slot 0; there are no out slots.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void SetSDKAsync(string Edn, RallarexIndividualRepertoryElement RepertoryEntry) {
            // Forwards with a null userState.
            this.SetSDKAsync(Edn, RepertoryEntry, null);
        }
        
        /// <remarks/>
        public void SetSDKAsync(string Edn, RallarexIndividualRepertoryElement RepertoryEntry, object userState) {
            // One delegate is reused for every SetSDKAsync call.
            if ((this.SetSDKOperationCompleted == null)) {
                this.SetSDKOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSetSDKOperationCompleted);
            }
            // The argument array matches SetSDK.
            this.InvokeAsync("SetSDK", new object[] {
                        Edn,
                        RepertoryEntry}, this.SetSDKOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SetSDKCompleted once the call ends.
        /// </summary>
        private void OnSetSDKOperationCompleted(object arg) {
            if ((this.SetSDKCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The handler must check Error and Cancelled before it uses the result.
                this.SetSDKCompleted(this, new SetSDKCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/SetSubscriberSetPassword", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        public RallarexStatus SetSubscriberSetPassword(string Edn, string Password) {
            // Password goes into the SOAP body as a plain element beside Edn; the SoapHeader
            // attribute adds only SessionValue.
            object[] results = this.Invoke("SetSubscriberSetPassword", new object[] {
                        Edn,
                        Password});
            // Only the status returns from setting the password.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginSetSubscriberSetPassword(string Edn, string Password, System.AsyncCallback callback, object asyncState) {
            // Begin form with Edn then Password, the same order as the blocking call.
            return this.BeginInvoke("SetSubscriberSetPassword", new object[] {
                        Edn,
                        Password}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndSetSubscriberSetPassword(System.IAsyncResult asyncResult) {
            // The status is read from slot 0.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void SetSubscriberSetPasswordAsync(string Edn, string Password) {
            // Forwards with a null userState.
            this.SetSubscriberSetPasswordAsync(Edn, Password, null);
        }
        
        /// <remarks/>
        public void SetSubscriberSetPasswordAsync(string Edn, string Password, object userState) {
            // The completion delegate is created only once.
            if ((this.SetSubscriberSetPasswordOperationCompleted == null)) {
                this.SetSubscriberSetPasswordOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSetSubscriberSetPasswordOperationCompleted);
            }
            // The same two entries are sent as in SetSubscriberSetPassword.
            this.InvokeAsync("SetSubscriberSetPassword", new object[] {
                        Edn,
                        Password}, this.SetSubscriberSetPasswordOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SetSubscriberSetPasswordCompleted when the call ends.
        /// </summary>
        private void OnSetSubscriberSetPasswordOperationCompleted(object arg) {
            if ((this.SetSubscriberSetPasswordCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled arrive in the args rather than being thrown.
                this.SetSubscriberSetPasswordCompleted(this, new SetSubscriberSetPasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/GetSubscriberSetPassword", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RallarexStatus GetSubscriberSetPassword(string Edn, out string Password) {
            // Only Edn is sent; the password comes back as an out element.
            object[] results = this.Invoke("GetSubscriberSetPassword", new object[] {
                        Edn});
            // Slot 1 holds the password string; slot 0 holds the status.
            Password = ((string)(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetSubscriberSetPassword(string Edn, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetSubscriberSetPassword", new object[] {
                        Edn}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndGetSubscriberSetPassword(System.IAsyncResult asyncResult, out string Password) {
            // The IAsyncResult must come from BeginGetSubscriberSetPassword.
            object[] results = this.EndInvoke(asyncResult);
            // Same slot layout as the blocking call.
            Password = ((string)(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void GetSubscriberSetPasswordAsync(string Edn) {
            // Forwards with a null userState.
            this.GetSubscriberSetPasswordAsync(Edn, null);
        }
        
        /// <remarks/>
        public void GetSubscriberSetPasswordAsync(string Edn, object userState) {
            // The completion delegate is built once and kept for later calls.
            if ((this.GetSubscriberSetPasswordOperationCompleted == null)) {
                this.GetSubscriberSetPasswordOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetSubscriberSetPasswordOperationCompleted);
            }
            // The password reaches the handler inside Results, not as a separate argument.
            this.InvokeAsync("GetSubscriberSetPassword", new object[] {
                        Edn}, this.GetSubscriberSetPasswordOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GetSubscriberSetPasswordCompleted on the captured context.
        /// </summary>
        private void OnGetSubscriberSetPasswordOperationCompleted(object arg) {
            if ((this.GetSubscriberSetPasswordCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The raw Results, slot 1 included, pass into the typed args unchanged.
                this.GetSubscriberSetPasswordCompleted(this, new GetSubscriberSetPasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/SetSubscriberMetering", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        public RallarexStatus SetSubscriberMetering(string Edn, RallarexSubscriberMetering Metering) {
            // Metering is serialized as one nested element after Edn.
            object[] results = this.Invoke("SetSubscriberMetering", new object[] {
                        Edn,
                        Metering});
            // Only the status returns from SetSubscriberMetering.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginSetSubscriberMetering(string Edn, RallarexSubscriberMetering Metering, System.AsyncCallback callback, object asyncState) {
            // The returned IAsyncResult tracks the pending SetSubscriberMetering call, and
            // callback and asyncState are handed back through it when the call ends.
            return this.BeginInvoke("SetSubscriberMetering", new object[] {
                        Edn,
                        Metering}, callback, asyncState);
        }   
    }
}
