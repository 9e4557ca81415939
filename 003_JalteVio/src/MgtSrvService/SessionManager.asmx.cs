/*
 * Provides client-side calls to a remote SOAP service that cancels forwarding and the personal
 * assistant, deletes an access key, and reads or updates guest parameters, lines, mailboxes,
 * system information, the phone book and collective speed dials. Each operation comes in three
 * forms over one request. The blocking form passes an object array of inputs to Invoke and unpacks
 * the reply array: slot 0 is the status, and later slots hold out or ref values in declaration
 * order. Begin/End wraps BeginInvoke and EndInvoke. The event form caches a SendOrPostCallback per
 * operation and hands it to InvokeAsync, whose private completion handler raises the matching
 * Completed event. Every operation is marked with SoapHeaderAttribute("SessionValue"), so the
 * value of that member travels as a SOAP header with each request.
 */
namespace JalteVio.MgtSrvService {
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;

    public partial class SessionManager : System.Web.Services.Protocols.SoapHttpClientProtocol {

        /// <summary>
        /// Annule un renvoi d’appel.
        /// </summary>
        /// <param name="Edn">Numéro interne du manager</param>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/CancelForward", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RallarexStatus CancelForward(string Edn) {
            // Invoke serializes the single Edn argument into the CancelForward request and blocks
            // until the reply arrives. A SOAP fault comes back as an exception, not as a status
            // value, so callers must handle both.
            object[] results = this.Invoke("CancelForward", new object[] {
                        Edn});
            // Slot 0 of the reply array holds the operation's return value. CancelForward has no
            // out or ref parameters, so no other slot is read.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginCancelForward(string Edn, System.AsyncCallback callback, object asyncState) {
            // Sends the same request without blocking. The callback runs when the reply arrives,
            // and asyncState is handed back through the returned IAsyncResult.
            return this.BeginInvoke("CancelForward", new object[] {
                        Edn}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndCancelForward(System.IAsyncResult asyncResult) {
            // EndInvoke waits if the call has not finished and rethrows any error raised during
            // it. It must receive the IAsyncResult returned by BeginCancelForward, not one from
            // another operation.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void CancelForwardAsync(string Edn) {
            // Forwards with a null userState, so a completion handler cannot use the state to tell
            // concurrent CancelForward calls apart.
            this.CancelForwardAsync(Edn, null);
        }
        
        /// <remarks/>
        public void CancelForwardAsync(string Edn, object userState) {
            // The callback delegate is built only on the first asynchronous call and cached in the
            // field. Later calls reuse the same instance instead of allocating a new one.
            if ((this.CancelForwardOperationCompleted == null)) {
                this.CancelForwardOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCancelForwardOperationCompleted);
            }
            // InvokeAsync returns at once. When the reply arrives, the cached callback runs, and
            // it raises CancelForwardCompleted.
            this.InvokeAsync("CancelForward", new object[] {
                        Edn}, this.CancelForwardOperationCompleted, userState);
        }
        
        /// <summary>
        /// Bridges the framework's untyped completion to the typed event. The arg value is the
        /// InvokeCompletedEventArgs that InvokeAsync produces for this call.
        /// </summary>
        private void OnCancelForwardOperationCompleted(object arg) {
            // With no subscriber, the result and any error are dropped without notice, so a caller
            // must subscribe before starting the call to see the outcome.
            if ((this.CancelForwardCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results stays a raw object array. The typed args read the status from it, and
                // Error is set instead when the call failed or Cancelled is true.
                this.CancelForwardCompleted(this, new CancelForwardCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Annule l’assistant personnel.
        /// </summary>
        /// <param name="Edn">Numéro interne du manager</param>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/CancelPersonnalAssistant", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RallarexStatus CancelPersonnalAssistant(string Edn) {
            // Same single-argument shape as CancelForward. Edn is the only body element, and the
            // reply carries just a status.
            object[] results = this.Invoke("CancelPersonnalAssistant", new object[] {
                        Edn});
            // Only slot 0 is read, because the operation returns no out values.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginCancelPersonnalAssistant(string Edn, System.AsyncCallback callback, object asyncState) {
            // Uses the operation name string rather than a method reference. The name must match
            // the SOAP method exactly, or the framework cannot find its metadata.
            return this.BeginInvoke("CancelPersonnalAssistant", new object[] {
                        Edn}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndCancelPersonnalAssistant(System.IAsyncResult asyncResult) {
            // Throws here, not in BeginCancelPersonnalAssistant, when the remote call failed.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void CancelPersonnalAssistantAsync(string Edn) {
            this.CancelPersonnalAssistantAsync(Edn, null);
        }
        
        /// <remarks/>
        public void CancelPersonnalAssistantAsync(string Edn, object userState) {
            // Lazy creation keeps one delegate per operation. Each operation has its own field, so
            // completions of different operations never share a handler.
            if ((this.CancelPersonnalAssistantOperationCompleted == null)) {
                this.CancelPersonnalAssistantOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCancelPersonnalAssistantOperationCompleted);
            }
            // The completed event fires through the cached callback, carrying userState unchanged
            // so the caller can match the reply to its request.
            this.InvokeAsync("CancelPersonnalAssistant", new object[] {
                        Edn}, this.CancelPersonnalAssistantOperationCompleted, userState);
        }
        
        private void OnCancelPersonnalAssistantOperationCompleted(object arg) {
            // The event is read and checked in one step here. A handler removed from another
            // thread just before the call may still receive this completion.
            if ((this.CancelPersonnalAssistantCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the generic completion data in the operation-specific args type so
                // subscribers get a typed view of the same results array.
                this.CancelPersonnalAssistantCompleted(this, new CancelPersonnalAssistantCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Annule la programmation de la touche d’accès.
        /// </summary>
        /// <param name="Edn">Numéro interne du manager</param>
        /// <param name="RepertoryEntry">Description de la touche d’accès</param>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/DeleteSDK", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RallarexStatus DeleteSDK(string Edn, RallarexIndividualRepertoryElement RepertoryEntry) {
            // The argument order Edn, RepertoryEntry must match the order of the parameters,
            // because Invoke maps array positions to request elements.
            object[] results = this.Invoke("DeleteSDK", new object[] {
                        Edn,
                        RepertoryEntry});
            // DeleteSDK returns only a status. The RepertoryEntry object sent in is not updated
            // from the reply.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginDeleteSDK(string Edn, RallarexIndividualRepertoryElement RepertoryEntry, System.AsyncCallback callback, object asyncState) {
            // Both inputs are captured at call time. Changing RepertoryEntry after Begin returns
            // may race with its serialization, so leave it untouched until End.
            return this.BeginInvoke("DeleteSDK", new object[] {
                        Edn,
                        RepertoryEntry}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndDeleteSDK(System.IAsyncResult asyncResult) {
            // Pair with BeginDeleteSDK only, since the reply array layout is specific to this
            // operation.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void DeleteSDKAsync(string Edn, RallarexIndividualRepertoryElement RepertoryEntry) {
            // Null userState again. Pass a distinct state object through the other overload when
            // several deletions run at once.
            this.DeleteSDKAsync(Edn, RepertoryEntry, null);
        }
        
        /// <remarks/>
        public void DeleteSDKAsync(string Edn, RallarexIndividualRepertoryElement RepertoryEntry, object userState) {
            // Same lazy cache as the other operations: the delegate is built once and then reused.
            if ((this.DeleteSDKOperationCompleted == null)) {
                this.DeleteSDKOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDeleteSDKOperationCompleted);
            }
            // Sends both inputs in the same order as the blocking form, so all three forms produce
            // identical requests.
            this.InvokeAsync("DeleteSDK", new object[] {
                        Edn,
                        RepertoryEntry}, this.DeleteSDKOperationCompleted, userState);
        }
        
        /// <summary>
        /// Invoked when the DeleteSDK request completes, successfully or not.
        /// </summary>
        private void OnDeleteSDKOperationCompleted(object arg) {
            if ((this.DeleteSDKCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args receive Error rather than throwing, so subscribers must check
                // Error before reading the result.
                this.DeleteSDKCompleted(this, new DeleteSDKCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Lit les éléments d'un accueilli.
        /// </summary>
        /// <param name="Edn">Numéro interne du manager</param>
        /// <param name="GuestParameters">Description des éléments de l'utilisateur</param>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/GetGuestParameters", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RallarexStatus GetGuestParameters(string Edn, ref RallarexGuestParameters GuestParameters) {
            // GuestParameters is passed by ref. Its current value is sent in the request, and the
            // server's version comes back in the reply.
            object[] results = this.Invoke("GetGuestParameters", new object[] {
                        Edn,
                        GuestParameters});
            // Slot 1 holds the returned GuestParameters. The caller's variable is overwritten
            // whatever the status in slot 0 says, so keep a copy first if the old value matters.
            GuestParameters = ((RallarexGuestParameters)(results[1]));
            // The status is read after the ref value is assigned. Both come from the same reply
            // array, so the order has no effect.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetGuestParameters(string Edn, RallarexGuestParameters GuestParameters, System.AsyncCallback callback, object asyncState) {
            // The Begin form takes GuestParameters by value. The updated copy is available only
            // through the out parameter of EndGetGuestParameters.
            return this.BeginInvoke("GetGuestParameters", new object[] {
                        Edn,
                        GuestParameters}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndGetGuestParameters(System.IAsyncResult asyncResult, out RallarexGuestParameters GuestParameters) {
            // Slot layout matches the blocking form: status in 0, parameters in 1.
            object[] results = this.EndInvoke(asyncResult);
            // Becomes out here because the value that was passed in at Begin time cannot be
            // updated in place.
            GuestParameters = ((RallarexGuestParameters)(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void GetGuestParametersAsync(string Edn, RallarexGuestParameters GuestParameters) {
            // The event form also sends the current parameters. The server's copy is reachable
            // only through the completed event args.
            this.GetGuestParametersAsync(Edn, GuestParameters, null);
        }
        
        /// <remarks/>
        public void GetGuestParametersAsync(string Edn, RallarexGuestParameters GuestParameters, object userState) {
            // Cached per operation, like the other completion callbacks.
            if ((this.GetGuestParametersOperationCompleted == null)) {
                this.GetGuestParametersOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetGuestParametersOperationCompleted);
            }
            // Both the Edn and the current GuestParameters go into the request, matching the
            // synchronous form.
            this.InvokeAsync("GetGuestParameters", new object[] {
                        Edn,
                        GuestParameters}, this.GetGuestParametersOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GetGuestParametersCompleted, whose args hold the status and the returned
        /// parameters.
        /// </summary>
        private void OnGetGuestParametersOperationCompleted(object arg) {
            if ((this.GetGuestParametersCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results holds both the status and the returned parameters, in slots 0 and 1.
                this.GetGuestParametersCompleted(this, new GetGuestParametersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Retourne la description d'une ligne téléphonique.
        /// </summary>
        /// <param name="Edn">Numéro interne de la ligne</param>
        /// <param name="userLineDescription">Description de la ligne téléphonique</param>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/GetLine", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        public RallarexStatus GetLine(string Edn, out RallarexUserLineDescription userLineDescription) {
            // Only Edn is sent. Because userLineDescription is out, nothing of it goes into the
            // request.
            object[] results = this.Invoke("GetLine", new object[] {
                        Edn});
            // The line description arrives in slot 1, after the status in slot 0. A status other
            // than success does not stop this assignment.
            userLineDescription = ((RallarexUserLineDescription)(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetLine(string Edn, System.AsyncCallback callback, object asyncState) {
            // Begin sends only Edn. The description comes back through EndGetLine.
            return this.BeginInvoke("GetLine", new object[] {
                        Edn}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndGetLine(System.IAsyncResult asyncResult, out RallarexUserLineDescription userLineDescription) {
            // Blocks until the reply is in if the call is still pending.
            object[] results = this.EndInvoke(asyncResult);
            // Same slot as the blocking form, so both forms return the same data for the same
            // reply.
            userLineDescription = ((RallarexUserLineDescription)(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void GetLineAsync(string Edn) {
            // Convenience overload with no user state.
            this.GetLineAsync(Edn, null);
        }
        
        /// <remarks/>
        public void GetLineAsync(string Edn, object userState) {
            // Reuses the GetLine callback once it has been built.
            if ((this.GetLineOperationCompleted == null)) {
                this.GetLineOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetLineOperationCompleted);
            }
            // Sends Edn alone. The returned description is delivered through GetLineCompleted.
            this.InvokeAsync("GetLine", new object[] {
                        Edn}, this.GetLineOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the generic completion into GetLineCompleted.
        /// </summary>
        private void OnGetLineOperationCompleted(object arg) {
            if ((this.GetLineCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Subscribers receive the description and status through the typed args built from
                // invokeArgs.Results.
                this.GetLineCompleted(this, new GetLineCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Retourne la description des lignes téléphoniques du site.
        /// </summary>
        /// <param name="UserDescription">Description de l’ensemble des lignes téléphoniques du site.</param>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/GetLines", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RallarexStatus GetLines(out RallarexUserLineDescription[] UserDescription) {
            // An empty argument array sends a request with no body parameters, only the header,
            // and fetches every line of the site.
            object[] results = this.Invoke("GetLines", new object[0]);
            // The reply's slot 1 is cast to an array of descriptions, one per line returned.
            UserDescription = ((RallarexUserLineDescription[])(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetLines(System.AsyncCallback callback, object asyncState) {
            // No inputs are needed to start the request, only the callback and state.
            return this.BeginInvoke("GetLines", new object[0], callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndGetLines(System.IAsyncResult asyncResult, out RallarexUserLineDescription[] UserDescription) {
            // Ends the call started by BeginGetLines and rethrows any failure.
            object[] results = this.EndInvoke(asyncResult);
            // The array comes from slot 1, as in the blocking form.
            UserDescription = ((RallarexUserLineDescription[])(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void GetLinesAsync() {
            // Passes null state. See the overload below for the shared callback.
            this.GetLinesAsync(null);
        }
        
        /// <remarks/>
        public void GetLinesAsync(object userState) {
            // First use builds the delegate, and later uses reuse it.
            if ((this.GetLinesOperationCompleted == null)) {
                this.GetLinesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetLinesOperationCompleted);
            }
            // No inputs. The line array reaches the caller through GetLinesCompleted.
            this.InvokeAsync("GetLines", new object[0], this.GetLinesOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raised once per finished GetLines request.
        /// </summary>
        private void OnGetLinesOperationCompleted(object arg) {
            if ((this.GetLinesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args expose the array and status from Results.
                this.GetLinesCompleted(this, new GetLinesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Retourne la description d'une boîte vocale liée au numéro interne entré en paramètre.
        /// </summary>
        /// <param name="Edn">Numéro interne du manager associé à une boîte vocale</param>
        /// <param name="MailBoxNumber">Numéro de la boîte vocale associée au numéro interne</param>
        /// <param name="MailBoxMode">Type de la boîte vocale associée au numéro interne</param>
        /// <param name="RecordOnlineAllowed">Possibilité pour l’utilisateur du numéro interne d’enregistrer son mail en ligne</param>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/GetMailBox", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RallarexStatus GetMailBox(string Edn, out string MailBoxNumber, out MailBoxType MailBoxMode, out bool RecordOnlineAllowed) {
            // Sends only Edn. The mailbox number, mode and record-online flag are all out values
            // returned in the reply.
            object[] results = this.Invoke("GetMailBox", new object[] {
                        Edn});
            // Out values are unpacked in declaration order: number in slot 1, mode in slot 2, flag
            // in slot 3. Reordering the parameters would shift these indexes.
            MailBoxNumber = ((string)(results[1]));
            // MailBoxType is an enum, so this cast unboxes the value rather than converting a
            // reference.
            MailBoxMode = ((MailBoxType)(results[2]));
            // The bool is unboxed the same way. Slot 3 is the last entry in the reply array.
            RecordOnlineAllowed = ((bool)(results[3]));
            // Status is read last, but it still comes from slot 0.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetMailBox(string Edn, System.AsyncCallback callback, object asyncState) {
            // Only Edn is sent, exactly as in the blocking call.
            return this.BeginInvoke("GetMailBox", new object[] {
                        Edn}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndGetMailBox(System.IAsyncResult asyncResult, out string MailBoxNumber, out MailBoxType MailBoxMode, out bool RecordOnlineAllowed) {
            // EndInvoke returns the same four-slot array as Invoke.
            object[] results = this.EndInvoke(asyncResult);
            // Same slot order as the blocking form. Keep the three reads in step with any change
            // there.
            MailBoxNumber = ((string)(results[1]));
            MailBoxMode = ((MailBoxType)(results[2]));
            RecordOnlineAllowed = ((bool)(results[3]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void GetMailBoxAsync(string Edn) {
            // Forwards with null state.
            this.GetMailBoxAsync(Edn, null);
        }
        
        /// <remarks/>
        public void GetMailBoxAsync(string Edn, object userState) {
            // Cached delegate for GetMailBox completions.
            if ((this.GetMailBoxOperationCompleted == null)) {
                this.GetMailBoxOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetMailBoxOperationCompleted);
            }
            // The three out values come back through GetMailBoxCompleted, not through this method.
            this.InvokeAsync("GetMailBox", new object[] {
                        Edn}, this.GetMailBoxOperationCompleted, userState);
        }
        
        /// <summary>
        /// Routes the finished GetMailBox call to its event.
        /// </summary>
        private void OnGetMailBoxOperationCompleted(object arg) {
            if ((this.GetMailBoxCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args read the number, mode and flag from Results by the same slot
                // positions.
                this.GetMailBoxCompleted(this, new GetMailBoxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Retourne les informations générales du central téléphonique.
        /// </summary>
        /// <param name="SystemInfo">Informations du système PABX</param>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/GetPbxParameters", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RallarexStatus GetPbxParameters(out RallarexSystemInfoStruct SystemInfo) {
            // Takes no inputs and returns the system information in slot 1.
            object[] results = this.Invoke("GetPbxParameters", new object[0]);
            // Assigned even when the status reports an error, so check the returned status before
            // relying on it.
            SystemInfo = ((RallarexSystemInfoStruct)(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetPbxParameters(System.AsyncCallback callback, object asyncState) {
            // Starts the parameter-less request.
            return this.BeginInvoke("GetPbxParameters", new object[0], callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndGetPbxParameters(System.IAsyncResult asyncResult, out RallarexSystemInfoStruct SystemInfo) {
            // Must be paired with BeginGetPbxParameters.
            object[] results = this.EndInvoke(asyncResult);
            // Slot 1, matching the blocking form.
            SystemInfo = ((RallarexSystemInfoStruct)(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void GetPbxParametersAsync() {
            // Null state forward.
            this.GetPbxParametersAsync(null);
        }
        
        /// <remarks/>
        public void GetPbxParametersAsync(object userState) {
            // Builds the callback once for GetPbxParameters.
            if ((this.GetPbxParametersOperationCompleted == null)) {
                this.GetPbxParametersOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetPbxParametersOperationCompleted);
            }
            // Sends an empty argument array, as the blocking form does.
            this.InvokeAsync("GetPbxParameters", new object[0], this.GetPbxParametersOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GetPbxParametersCompleted when the request ends.
        /// </summary>
        private void OnGetPbxParametersOperationCompleted(object arg) {
            if ((this.GetPbxParametersCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error, Cancelled and UserState are copied straight from the framework args.
                this.GetPbxParametersCompleted(this, new GetPbxParametersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Retourne la description de l’assistant personnel associé au numéro interne entré en paramètre.
        /// </summary>
        /// <param name="Edn">Numéro interne du manager</param>
        /// <param name="PersonnalAssistant">Informations de l’assistant</param>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/GetPersonnalAssistant", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        public RallarexStatus GetPersonnalAssistant(string Edn, out RallarexPersonnalAssistant PersonnalAssistant) {
            // Sends Edn. The assistant description is returned as an out value.
            object[] results = this.Invoke("GetPersonnalAssistant", new object[] {
                        Edn});
            // Slot 1 holds the assistant data, slot 0 the status.
            PersonnalAssistant = ((RallarexPersonnalAssistant)(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetPersonnalAssistant(string Edn, System.AsyncCallback callback, object asyncState) {
            // Non-blocking start with the same single input.
            return this.BeginInvoke("GetPersonnalAssistant", new object[] {
                        Edn}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndGetPersonnalAssistant(System.IAsyncResult asyncResult, out RallarexPersonnalAssistant PersonnalAssistant) {
            // Rethrows failures from the remote call.
            object[] results = this.EndInvoke(asyncResult);
            // Same slot as the blocking form.
            PersonnalAssistant = ((RallarexPersonnalAssistant)(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void GetPersonnalAssistantAsync(string Edn) {
            // No user state.
            this.GetPersonnalAssistantAsync(Edn, null);
        }
        
        /// <remarks/>
        public void GetPersonnalAssistantAsync(string Edn, object userState) {
            // One callback per operation, created on first use.
            if ((this.GetPersonnalAssistantOperationCompleted == null)) {
                this.GetPersonnalAssistantOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetPersonnalAssistantOperationCompleted);
            }
            // The assistant data comes back through GetPersonnalAssistantCompleted.
            this.InvokeAsync("GetPersonnalAssistant", new object[] {
                        Edn}, this.GetPersonnalAssistantOperationCompleted, userState);
        }
        
        /// <summary>
        /// Translates the generic completion for GetPersonnalAssistant.
        /// </summary>
        private void OnGetPersonnalAssistantOperationCompleted(object arg) {
            if ((this.GetPersonnalAssistantCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args carry the assistant description from Results.
                this.GetPersonnalAssistantCompleted(this, new GetPersonnalAssistantCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Retourne les touches d’accès des numéros abrégés du site à partir du numéro d’abonné 1 de la multimêlée
        /// </summary>
        /// <param name="CollectiveSpeedDialDescription">Description des touches d’accès collectives du site</param>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/GetCollectiveSpeedDial", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RallarexStatus GetCollectiveSpeedDial(out RallarexCollectiveSpeedDialDescription[] CollectiveSpeedDialDescription) {
            // No inputs. Every collective speed dial entry comes back as one array in slot 1.
            object[] results = this.Invoke("GetCollectiveSpeedDial", new object[0]);
            // Cast to an array of descriptions, one per entry.
            CollectiveSpeedDialDescription = ((RallarexCollectiveSpeedDialDescription[])(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetCollectiveSpeedDial(System.AsyncCallback callback, object asyncState) {
            // Starts the parameter-less read.
            return this.BeginInvoke("GetCollectiveSpeedDial", new object[0], callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndGetCollectiveSpeedDial(System.IAsyncResult asyncResult, out RallarexCollectiveSpeedDialDescription[] CollectiveSpeedDialDescription) {
            // Pair with BeginGetCollectiveSpeedDial.
            object[] results = this.EndInvoke(asyncResult);
            // Slot 1, as in the blocking form.
            CollectiveSpeedDialDescription = ((RallarexCollectiveSpeedDialDescription[])(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void GetCollectiveSpeedDialAsync() {
            // Null state forward.
            this.GetCollectiveSpeedDialAsync(null);
        }
        
        /// <remarks/>
        public void GetCollectiveSpeedDialAsync(object userState) {
            // Lazily built callback for this operation.
            if ((this.GetCollectiveSpeedDialOperationCompleted == null)) {
                this.GetCollectiveSpeedDialOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetCollectiveSpeedDialOperationCompleted);
            }
            // Results arrive through GetCollectiveSpeedDialCompleted.
            this.InvokeAsync("GetCollectiveSpeedDial", new object[0], this.GetCollectiveSpeedDialOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raised when the speed dial read finishes.
        /// </summary>
        private void OnGetCollectiveSpeedDialOperationCompleted(object arg) {
            if ((this.GetCollectiveSpeedDialCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Subscribers read the array and status from the typed args.
                this.GetCollectiveSpeedDialCompleted(this, new GetCollectiveSpeedDialCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Met à jour les touches d’accès des numéros abrégés collectif du site à partir du numéro d’abonné 1 de la multimêlée.
        /// </summary>
        /// <param name="CollectiveSpeedDialDescription">Description des touches d’accès collectives du site</param>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/SetCollectiveSpeedDial", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        public RallarexStatus SetCollectiveSpeedDial(RallarexCollectiveSpeedDialDescription[] CollectiveSpeedDialDescription) {
            // The whole array is sent as one argument, and the reply carries only a status. A
            // typical round trip reads the array with GetCollectiveSpeedDial, edits it, and sends
            // it back here.
            object[] results = this.Invoke("SetCollectiveSpeedDial", new object[] {
                        CollectiveSpeedDialDescription});
            // No out values to read, only the status.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginSetCollectiveSpeedDial(RallarexCollectiveSpeedDialDescription[] CollectiveSpeedDialDescription, System.AsyncCallback callback, object asyncState) {
            // The array is captured by reference. Avoid modifying it until
            // EndSetCollectiveSpeedDial returns.
            return this.BeginInvoke("SetCollectiveSpeedDial", new object[] {
                        CollectiveSpeedDialDescription}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndSetCollectiveSpeedDial(System.IAsyncResult asyncResult) {
            // Rethrows any error from the update.
            object[] results = this.EndInvoke(asyncResult);
            // Only the status is returned.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void SetCollectiveSpeedDialAsync(RallarexCollectiveSpeedDialDescription[] CollectiveSpeedDialDescription) {
            // Null state forward.
            this.SetCollectiveSpeedDialAsync(CollectiveSpeedDialDescription, null);
        }
        
        /// <remarks/>
        public void SetCollectiveSpeedDialAsync(RallarexCollectiveSpeedDialDescription[] CollectiveSpeedDialDescription, object userState) {
            // Cached callback for SetCollectiveSpeedDial.
            if ((this.SetCollectiveSpeedDialOperationCompleted == null)) {
                this.SetCollectiveSpeedDialOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSetCollectiveSpeedDialOperationCompleted);
            }
            // Same single-array argument as the blocking form.
            this.InvokeAsync("SetCollectiveSpeedDial", new object[] {
                        CollectiveSpeedDialDescription}, this.SetCollectiveSpeedDialOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raised when the speed dial update completes.
        /// </summary>
        private void OnSetCollectiveSpeedDialOperationCompleted(object arg) {
            if ((this.SetCollectiveSpeedDialCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Typed args expose the status, or Error if the call failed.
                this.SetCollectiveSpeedDialCompleted(this, new SetCollectiveSpeedDialCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Retourne les noms des utilisateurs du site à partir du numéro d’abonné 1 de la multimêlée.
        /// </summary>
        /// <param name="SubscriberMask">Mask de l’utilisateur</param>
        /// <param name="SubscriberMaskSpecified">Spécifie si le mask de l’utilisateur est présent</param>
        /// <param name="PhoneBookDescription">Description de l’ensemble des lignes téléphoniques du site</param>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/GetPhoneBook", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RallarexStatus GetPhoneBook(int SubscriberMask, [System.Xml.Serialization.XmlIgnoreAttribute()] bool SubscriberMaskSpecified, out RallarexPhoneBookDescription[] PhoneBookDescription) {
            // SubscriberMaskSpecified is marked XmlIgnore, so it is never written as an element
            // itself. Under the XmlSerializer Specified convention, it decides whether
            // SubscriberMask is written. For example, calling with 5 and false sends the request
            // without the mask.
            object[] results = this.Invoke("GetPhoneBook", new object[] {
                        SubscriberMask,
                        SubscriberMaskSpecified});
            // PhoneBookDescription is read from slot 1 even though two inputs were sent, because
            // reply slots are numbered separately from request arguments.
            PhoneBookDescription = ((RallarexPhoneBookDescription[])(results[1]));
            // The status is always in slot 0 of the reply.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetPhoneBook(int SubscriberMask, bool SubscriberMaskSpecified, System.AsyncCallback callback, object asyncState) {
            // Both values are passed, so the Specified flag controls the mask in this form too.
            return this.BeginInvoke("GetPhoneBook", new object[] {
                        SubscriberMask,
                        SubscriberMaskSpecified}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndGetPhoneBook(System.IAsyncResult asyncResult, out RallarexPhoneBookDescription[] PhoneBookDescription) {
            // EndInvoke returns the status and the phone book array.
            object[] results = this.EndInvoke(asyncResult);
            // Same slot layout as the blocking form.
            PhoneBookDescription = ((RallarexPhoneBookDescription[])(results[1]));
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void GetPhoneBookAsync(int SubscriberMask, bool SubscriberMaskSpecified) {
            // Null state forward, keeping both mask arguments.
            this.GetPhoneBookAsync(SubscriberMask, SubscriberMaskSpecified, null);
        }
        
        /// <remarks/>
        public void GetPhoneBookAsync(int SubscriberMask, bool SubscriberMaskSpecified, object userState) {
            // Callback cached for GetPhoneBook completions.
            if ((this.GetPhoneBookOperationCompleted == null)) {
                this.GetPhoneBookOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetPhoneBookOperationCompleted);
            }
            // Mask and flag are sent in the same order as the blocking form.
            this.InvokeAsync("GetPhoneBook", new object[] {
                        SubscriberMask,
                        SubscriberMaskSpecified}, this.GetPhoneBookOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raised once the phone book read finishes.
        /// </summary>
        private void OnGetPhoneBookOperationCompleted(object arg) {
            if ((this.GetPhoneBookCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args read the array and status from Results.
                this.GetPhoneBookCompleted(this, new GetPhoneBookCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Met à jour les noms des utilisateurs du site à partir du numéro d’abonné 1 de la multimêlée.
        /// </summary>
        /// <param name="PhoneBookDescription">Description de l’ensemble des lignes téléphoniques du site</param>
        /// <param name="ErasePhoneBook">Indique si on efface ou non les noms de l’annuaire téléphoniques pour les remplacer par les nouveaux</param>
        /// <param name="ErasePhoneBookSpecified">Indique que le paramètre ErasePhoneBook est à prendre en compte pour compléter l’annuaire téléphonique</param>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/SetPhoneBook", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        public RallarexStatus SetPhoneBook(RallarexPhoneBookDescription[] PhoneBookDescription, bool ErasePhoneBook, [System.Xml.Serialization.XmlIgnoreAttribute()] bool ErasePhoneBookSpecified) {
            // ErasePhoneBookSpecified decides whether ErasePhoneBook is written at all. Calling
            // with true and false sends no erase element, so the true value never reaches the
            // server.
            object[] results = this.Invoke("SetPhoneBook", new object[] {
                        PhoneBookDescription,
                        ErasePhoneBook,
                        ErasePhoneBookSpecified});
            // Only a status comes back, because the phone book array is input only.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginSetPhoneBook(RallarexPhoneBookDescription[] PhoneBookDescription, bool ErasePhoneBook, bool ErasePhoneBookSpecified, System.AsyncCallback callback, object asyncState) {
            // All three values are captured when the request starts.
            return this.BeginInvoke("SetPhoneBook", new object[] {
                        PhoneBookDescription,
                        ErasePhoneBook,
                        ErasePhoneBookSpecified}, callback, asyncState);
        }
        
        /// <remarks/>
        public RallarexStatus EndSetPhoneBook(System.IAsyncResult asyncResult) {
            // Must be paired with BeginSetPhoneBook.
            object[] results = this.EndInvoke(asyncResult);
            // Only slot 0 is present to read.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <remarks/>
        public void SetPhoneBookAsync(RallarexPhoneBookDescription[] PhoneBookDescription, bool ErasePhoneBook, bool ErasePhoneBookSpecified) {
            // Forwards all three inputs with a null user state.
            this.SetPhoneBookAsync(PhoneBookDescription, ErasePhoneBook, ErasePhoneBookSpecified, null);
        }
    }
}
