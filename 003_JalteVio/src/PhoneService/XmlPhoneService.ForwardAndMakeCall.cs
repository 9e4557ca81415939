/*
 * Exposes remote phone operations, such as call control, forwarding, do-not-disturb and routing
 * state, as SOAP RPC calls made through the base protocol class. Each operation comes in three
 * forms: a blocking call, a Begin/End pair, and an event-based Async form. In the Async form, the
 * Async method registers a cached SendOrPostCallback, and a private On...Completed method turns
 * the raw completion into a typed event. The string given to Invoke, BeginInvoke and InvokeAsync
 * names the client method whose SOAP attributes shape the message, so it has to stay equal to that
 * method's name. Replies are cast from the first element of the returned object array.
 */
namespace JalteVio.PhoneService {
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System;
    using System.Web.Services.Protocols;
    
    
    public partial class XmlPhoneService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Reached only through the SendOrPostCallback that the matching Async method hands to
        /// InvokeAsync, so it runs on the synchronization context captured when that call started.
        /// The base class passes an InvokeCompletedEventArgs, which is why the cast holds. With no
        /// subscriber, the reply and any Error are dropped without notice.
        /// </summary>
        private void OncreateSDKOperationCompleted(object arg) {
            if ((this.createSDKCompleted != null)) {
                // Results, Error, Cancelled and UserState are passed on to the operation's own
                // args type, so subscribers see the same outcome through a typed wrapper.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.createSDKCompleted(this, new createSDKCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The first attribute argument becomes the SOAPAction header, and the two namespaces
        /// qualify the request and response wrapper elements. The return attribute names the reply
        /// element, "status", whose value comes back as results[0].
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("modifySDK", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus modifySDK(SetSDK invoke) {
            // Blocks until the reply arrives or the base class Timeout elapses. A SOAP fault from
            // the server surfaces here as a SoapException, and a transport failure as a
            // WebException. The array must keep the method's parameter order, and with RPC
            // encoding each value is written under its C# parameter name, so renaming invoke
            // changes the element on the wire.
            object[] results = this.Invoke("modifySDK", new object[] {
                        invoke});
            // results[0] holds the deserialized return value. If the server sends an element of
            // another type, this cast throws InvalidCastException.
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// Sends the same request without blocking. The callback may run on a worker thread rather
        /// than the caller's context, and asyncState comes back on the returned IAsyncResult. The
        /// result can only be collected by passing that IAsyncResult to EndmodifySDK.
        /// </summary>
        public System.IAsyncResult BeginmodifySDK(SetSDK invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("modifySDK", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// Blocks if the call is still running. A fault raised during the call is rethrown here,
        /// not at Begin, so callers must wrap End rather than Begin.
        /// </summary>
        public RallarexStatus EndmodifySDK(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        /// <summary>
        /// With a null userState, the completion args cannot tell this call apart from other
        /// null-state calls, and CancelAsync cannot target it alone.
        /// </summary>
        public void modifySDKAsync(SetSDK invoke) {
            this.modifySDKAsync(invoke, null);
        }
        
        /// <summary>
        /// The callback is created on first use and reused by every later call on this instance. If
        /// two first calls race, each creates an equivalent callback aimed at the same handler.
        /// InvokeAsync captures the caller's synchronization context, so modifySDKCompleted is
        /// raised there, for example on the UI thread of a forms application. A non-null userState
        /// must differ from that of any call still pending, or InvokeAsync throws
        /// InvalidOperationException.
        /// </summary>
        public void modifySDKAsync(SetSDK invoke, object userState) {
            if ((this.modifySDKOperationCompleted == null)) {
                this.modifySDKOperationCompleted = new System.Threading.SendOrPostCallback(this.OnmodifySDKOperationCompleted);
            }
            this.InvokeAsync("modifySDK", new object[] {
                        invoke}, this.modifySDKOperationCompleted, userState);
        }
        
        /// <summary>
        /// Same completion path as the other On...Completed methods. Only the args type and event
        /// differ, so a subscriber gets a modifySDKCompletedEventArgs built from the raw
        /// completion.
        /// </summary>
        private void OnmodifySDKOperationCompleted(object arg) {
            if ((this.modifySDKCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.modifySDKCompleted(this, new modifySDKCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Follows the same four forms as modifySDK and differs only in the request type and the
        /// SOAP names. The shared RallarexStatus reply type means callers inspect the status
        /// object, not an exception, for a refused delete.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("deleteSDK", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus deleteSDK(DeleteSDK invoke) {
            // The DeleteSDK object is the single RPC part. It is serialized under the name invoke,
            // so the server sees the same part name for this operation as for the modify request.
            object[] results = this.Invoke("deleteSDK", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        public System.IAsyncResult BegindeleteSDK(DeleteSDK invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("deleteSDK", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// Must receive the IAsyncResult from BegindeleteSDK. A result from another operation's
        /// Begin would be read with that operation's reply layout.
        /// </summary>
        public RallarexStatus EnddeleteSDK(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        public void deleteSDKAsync(DeleteSDK invoke) {
            this.deleteSDKAsync(invoke, null);
        }
        
        /// <summary>
        /// Reuses the lazily created deleteSDK callback. The uniqueness rule for a non-null
        /// userState applies across every pending Async call on this instance, not just deleteSDK
        /// ones.
        /// </summary>
        public void deleteSDKAsync(DeleteSDK invoke, object userState) {
            if ((this.deleteSDKOperationCompleted == null)) {
                this.deleteSDKOperationCompleted = new System.Threading.SendOrPostCallback(this.OndeleteSDKOperationCompleted);
            }
            this.InvokeAsync("deleteSDK", new object[] {
                        invoke}, this.deleteSDKOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises deleteSDKCompleted on the context captured by deleteSDKAsync. A failed call still
        /// reaches subscribers, with Error set, provided someone has subscribed.
        /// </summary>
        private void OndeleteSDKOperationCompleted(object arg) {
            if ((this.deleteSDKCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.deleteSDKCompleted(this, new deleteSDKCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Unlike the status operations, the reply is read from an element named "result" and cast
        /// to PhoneBookResult, so both the return attribute and the cast must change together if
        /// the reply shape changes.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getPhoneBook", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public PhoneBookResult getPhoneBook(GetPhoneBookInvoke invoke) {
            object[] results = this.Invoke("getPhoneBook", new object[] {
                        invoke});
            // A reply carrying a different element type fails at this cast rather than yielding a
            // partial result.
            return ((PhoneBookResult)(results[0]));
        }
        
        public System.IAsyncResult BegingetPhoneBook(GetPhoneBookInvoke invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getPhoneBook", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// Returns the same PhoneBookResult the blocking call would have produced. Errors from the
        /// request are rethrown here.
        /// </summary>
        public PhoneBookResult EndgetPhoneBook(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((PhoneBookResult)(results[0]));
        }
        
        public void getPhoneBookAsync(GetPhoneBookInvoke invoke) {
            this.getPhoneBookAsync(invoke, null);
        }
        
        /// <summary>
        /// The phone book callback is cached in its own field, separate from the other operations,
        /// so completions of different operations never reach each other's events.
        /// </summary>
        public void getPhoneBookAsync(GetPhoneBookInvoke invoke, object userState) {
            if ((this.getPhoneBookOperationCompleted == null)) {
                this.getPhoneBookOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetPhoneBookOperationCompleted);
            }
            this.InvokeAsync("getPhoneBook", new object[] {
                        invoke}, this.getPhoneBookOperationCompleted, userState);
        }
        
        private void OngetPhoneBookOperationCompleted(object arg) {
            if ((this.getPhoneBookCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // getPhoneBookCompleted is among the events declared with this class. Its args
                // wrap the raw Results array that holds the PhoneBookResult.
                this.getPhoneBookCompleted(this, new getPhoneBookCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a SetForwardInvoke request object and expects a "status" reply, following the same
        /// layout as the other request-object operations.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("activateForward", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus activateForward(SetForwardInvoke invoke) {
            object[] results = this.Invoke("activateForward", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        public System.IAsyncResult BeginactivateForward(SetForwardInvoke invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("activateForward", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// Reads the status from results[0], exactly as activateForward does, so the two forms
        /// cannot disagree on reply layout.
        /// </summary>
        public RallarexStatus EndactivateForward(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        public void activateForwardAsync(SetForwardInvoke invoke) {
            this.activateForwardAsync(invoke, null);
        }
        
        /// <summary>
        /// The forward callback is created once per instance. The event is raised on the context of
        /// the thread that calls this method.
        /// </summary>
        public void activateForwardAsync(SetForwardInvoke invoke, object userState) {
            if ((this.activateForwardOperationCompleted == null)) {
                this.activateForwardOperationCompleted = new System.Threading.SendOrPostCallback(this.OnactivateForwardOperationCompleted);
            }
            this.InvokeAsync("activateForward", new object[] {
                        invoke}, this.activateForwardOperationCompleted, userState);
        }
        
        private void OnactivateForwardOperationCompleted(object arg) {
            if ((this.activateForwardCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.activateForwardCompleted(this, new activateForwardCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Needs no request object: the session id string is the only RPC part, written under the
        /// name sessionId.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("cancelForward", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus cancelForward(string sessionId) {
            // The array holds just the session id, so any null or empty value is sent as given.
            // The server's reply decides what such a value means.
            object[] results = this.Invoke("cancelForward", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        public System.IAsyncResult BegincancelForward(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("cancelForward", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        public RallarexStatus EndcancelForward(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        public void cancelForwardAsync(string sessionId) {
            this.cancelForwardAsync(sessionId, null);
        }
        
        /// <summary>
        /// Same lazy callback pattern as the other Async methods, keyed to cancelForward's own
        /// field and handler.
        /// </summary>
        public void cancelForwardAsync(string sessionId, object userState) {
            if ((this.cancelForwardOperationCompleted == null)) {
                this.cancelForwardOperationCompleted = new System.Threading.SendOrPostCallback(this.OncancelForwardOperationCompleted);
            }
            this.InvokeAsync("cancelForward", new object[] {
                        sessionId}, this.cancelForwardOperationCompleted, userState);
        }
        
        private void OncancelForwardOperationCompleted(object arg) {
            if ((this.cancelForwardCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.cancelForwardCompleted(this, new cancelForwardCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The reply element is "getStaticStateReturn" rather than "status" or "result". This name
        /// must match what the server sends, or the value in results[0] will not deserialize as
        /// RallarexStaticState.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getStaticState", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("getStaticStateReturn")]
        public RallarexStaticState getStaticState(string sessionId) {
            object[] results = this.Invoke("getStaticState", new object[] {
                        sessionId});
            // The cast yields the static-state object that the return attribute's element name
            // picked out of the reply.
            return ((RallarexStaticState)(results[0]));
        }
        
        public System.IAsyncResult BegingetStaticState(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getStaticState", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        public RallarexStaticState EndgetStaticState(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStaticState)(results[0]));
        }
        
        public void getStaticStateAsync(string sessionId) {
            this.getStaticStateAsync(sessionId, null);
        }
        
        public void getStaticStateAsync(string sessionId, object userState) {
            if ((this.getStaticStateOperationCompleted == null)) {
                this.getStaticStateOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetStaticStateOperationCompleted);
            }
            this.InvokeAsync("getStaticState", new object[] {
                        sessionId}, this.getStaticStateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the static-state reply in getStaticStateCompletedEventArgs for
        /// getStaticStateCompleted subscribers, on the context captured by getStaticStateAsync.
        /// </summary>
        private void OngetStaticStateOperationCompleted(object arg) {
            if ((this.getStaticStateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getStaticStateCompleted(this, new getStaticStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Session-based like getStaticState, but the reply is the "result" element, cast to
        /// NomadicStateResult.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getNomadicState", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public NomadicStateResult getNomadicState(string sessionId) {
            object[] results = this.Invoke("getNomadicState", new object[] {
                        sessionId});
            return ((NomadicStateResult)(results[0]));
        }
        
        public System.IAsyncResult BegingetNomadicState(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getNomadicState", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        public NomadicStateResult EndgetNomadicState(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((NomadicStateResult)(results[0]));
        }
        
        public void getNomadicStateAsync(string sessionId) {
            this.getNomadicStateAsync(sessionId, null);
        }
        
        /// <summary>
        /// Caches its own callback. A pending getNomadicState call with a given userState blocks
        /// reuse of that userState by any other Async call until it completes.
        /// </summary>
        public void getNomadicStateAsync(string sessionId, object userState) {
            if ((this.getNomadicStateOperationCompleted == null)) {
                this.getNomadicStateOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetNomadicStateOperationCompleted);
            }
            this.InvokeAsync("getNomadicState", new object[] {
                        sessionId}, this.getNomadicStateOperationCompleted, userState);
        }
        
        private void OngetNomadicStateOperationCompleted(object arg) {
            if ((this.getNomadicStateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getNomadicStateCompleted(this, new getNomadicStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The SOAPAction header is "privateCommand", which the three dynamic-routing operations
        /// share. The request body still differs, because the Invoke name selects this method's
        /// metadata and the RPC wrapper element is named after the method. A server must therefore
        /// tell these calls apart by the body, not the header.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("privateCommand", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus activateDynamicRouting(ActivateDynamicRoutingInvoke invoke) {
            // The name here must stay "activateDynamicRouting", matching the method, even though
            // the attribute's action is "privateCommand".
            object[] results = this.Invoke("activateDynamicRouting", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        public System.IAsyncResult BeginactivateDynamicRouting(ActivateDynamicRoutingInvoke invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("activateDynamicRouting", new object[] {
                        invoke}, callback, asyncState);
        }
        
        public RallarexStatus EndactivateDynamicRouting(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        public void activateDynamicRoutingAsync(ActivateDynamicRoutingInvoke invoke) {
            this.activateDynamicRoutingAsync(invoke, null);
        }
        
        /// <summary>
        /// Reuses the activateDynamicRouting callback. The event fires on the captured context with
        /// the status reply wrapped in its typed args.
        /// </summary>
        public void activateDynamicRoutingAsync(ActivateDynamicRoutingInvoke invoke, object userState) {
            if ((this.activateDynamicRoutingOperationCompleted == null)) {
                this.activateDynamicRoutingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnactivateDynamicRoutingOperationCompleted);
            }
            this.InvokeAsync("activateDynamicRouting", new object[] {
                        invoke}, this.activateDynamicRoutingOperationCompleted, userState);
        }
        
        private void OnactivateDynamicRoutingOperationCompleted(object arg) {
            if ((this.activateDynamicRoutingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.activateDynamicRoutingCompleted(this, new activateDynamicRoutingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Shares the "privateCommand" action with the other routing operations. Only the
        /// method-named wrapper element and the sessionId part distinguish the request.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("privateCommand", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus cancelDynamicRouting(string sessionId) {
            // The Invoke name picks cancelDynamicRouting's metadata, not the action string, so the
            // two must not be confused when editing.
            object[] results = this.Invoke("cancelDynamicRouting", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        public System.IAsyncResult BegincancelDynamicRouting(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("cancelDynamicRouting", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        public RallarexStatus EndcancelDynamicRouting(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        public void cancelDynamicRoutingAsync(string sessionId) {
            this.cancelDynamicRoutingAsync(sessionId, null);
        }
        
        public void cancelDynamicRoutingAsync(string sessionId, object userState) {
            if ((this.cancelDynamicRoutingOperationCompleted == null)) {
                this.cancelDynamicRoutingOperationCompleted = new System.Threading.SendOrPostCallback(this.OncancelDynamicRoutingOperationCompleted);
            }
            this.InvokeAsync("cancelDynamicRouting", new object[] {
                        sessionId}, this.cancelDynamicRoutingOperationCompleted, userState);
        }
        
        private void OncancelDynamicRoutingOperationCompleted(object arg) {
            if ((this.cancelDynamicRoutingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.cancelDynamicRoutingCompleted(this, new cancelDynamicRoutingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// A third operation under the "privateCommand" action. Its reply is read from "result" as
        /// a DynamicRoutingResult instead of a status.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("privateCommand", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public DynamicRoutingResult getDynamicRouting(string sessionId) {
            // Sends only the session id. The reply layout comes from this method's return
            // attribute, not from the shared action.
            object[] results = this.Invoke("getDynamicRouting", new object[] {
                        sessionId});
            return ((DynamicRoutingResult)(results[0]));
        }
        
        public System.IAsyncResult BegingetDynamicRouting(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getDynamicRouting", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        public DynamicRoutingResult EndgetDynamicRouting(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((DynamicRoutingResult)(results[0]));
        }
        
        public void getDynamicRoutingAsync(string sessionId) {
            this.getDynamicRoutingAsync(sessionId, null);
        }
        
        public void getDynamicRoutingAsync(string sessionId, object userState) {
            if ((this.getDynamicRoutingOperationCompleted == null)) {
                this.getDynamicRoutingOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetDynamicRoutingOperationCompleted);
            }
            this.InvokeAsync("getDynamicRouting", new object[] {
                        sessionId}, this.getDynamicRoutingOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the DynamicRoutingResult reply for getDynamicRoutingCompleted, on the context
        /// captured when getDynamicRoutingAsync was called.
        /// </summary>
        private void OngetDynamicRoutingOperationCompleted(object arg) {
            if ((this.getDynamicRoutingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getDynamicRoutingCompleted(this, new getDynamicRoutingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Activates do-not-disturb for the session named by sessionId and returns a status, using
        /// the same action name as the method.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("activateDoNotDisturb", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus activateDoNotDisturb(string sessionId) {
            object[] results = this.Invoke("activateDoNotDisturb", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        public System.IAsyncResult BeginactivateDoNotDisturb(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("activateDoNotDisturb", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        public RallarexStatus EndactivateDoNotDisturb(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        public void activateDoNotDisturbAsync(string sessionId) {
            this.activateDoNotDisturbAsync(sessionId, null);
        }
        
        /// <summary>
        /// Caches the do-not-disturb callback once per instance. The event fires on the context
        /// that called this method.
        /// </summary>
        public void activateDoNotDisturbAsync(string sessionId, object userState) {
            if ((this.activateDoNotDisturbOperationCompleted == null)) {
                this.activateDoNotDisturbOperationCompleted = new System.Threading.SendOrPostCallback(this.OnactivateDoNotDisturbOperationCompleted);
            }
            this.InvokeAsync("activateDoNotDisturb", new object[] {
                        sessionId}, this.activateDoNotDisturbOperationCompleted, userState);
        }
        
        private void OnactivateDoNotDisturbOperationCompleted(object arg) {
            if ((this.activateDoNotDisturbCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.activateDoNotDisturbCompleted(this, new activateDoNotDisturbCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The counterpart of activateDoNotDisturb, with an identical call shape: session id in,
        /// "status" element out.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("cancelDoNotDisturb", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus cancelDoNotDisturb(string sessionId) {
            object[] results = this.Invoke("cancelDoNotDisturb", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        public System.IAsyncResult BegincancelDoNotDisturb(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("cancelDoNotDisturb", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        public RallarexStatus EndcancelDoNotDisturb(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        public void cancelDoNotDisturbAsync(string sessionId) {
            this.cancelDoNotDisturbAsync(sessionId, null);
        }
        
        /// <summary>
        /// Each operation keeps its own callback field, so a cancel and an activate running
        /// together raise separate events.
        /// </summary>
        public void cancelDoNotDisturbAsync(string sessionId, object userState) {
            if ((this.cancelDoNotDisturbOperationCompleted == null)) {
                this.cancelDoNotDisturbOperationCompleted = new System.Threading.SendOrPostCallback(this.OncancelDoNotDisturbOperationCompleted);
            }
            this.InvokeAsync("cancelDoNotDisturb", new object[] {
                        sessionId}, this.cancelDoNotDisturbOperationCompleted, userState);
        }
        
        private void OncancelDoNotDisturbOperationCompleted(object arg) {
            if ((this.cancelDoNotDisturbCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.cancelDoNotDisturbCompleted(this, new cancelDoNotDisturbCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a MakeCallInvoke request object. The returned status reports the server's answer
        /// to the request, while a SOAP fault is raised as an exception instead.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("makeCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus makeCall(MakeCallInvoke invoke) {
            // The request object is the only RPC part, written under the name invoke, like the
            // other request-object operations.
            object[] results = this.Invoke("makeCall", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        public System.IAsyncResult BeginmakeCall(MakeCallInvoke invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("makeCall", new object[] {
                        invoke}, callback, asyncState);
        }
        
        public RallarexStatus EndmakeCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        public void makeCallAsync(MakeCallInvoke invoke) {
            this.makeCallAsync(invoke, null);
        }
        
        /// <summary>
        /// Lazily creates the makeCall callback and starts the call. A non-null userState lets
        /// CancelAsync target this one call and comes back in makeCallCompletedEventArgs.
        /// </summary>
        public void makeCallAsync(MakeCallInvoke invoke, object userState) {
            if ((this.makeCallOperationCompleted == null)) {
                this.makeCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OnmakeCallOperationCompleted);
            }
            this.InvokeAsync("makeCall", new object[] {
                        invoke}, this.makeCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// Reached when makeCallAsync's request finishes, fails or is cancelled. Cancelled and
        /// Error travel in the args, so subscribers must check them before reading the result.
        /// </summary>
        private void OnmakeCallOperationCompleted(object arg) {
            if ((this.makeCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.makeCallCompleted(this, new makeCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes a TakeCallInvoke request object, whereas takeCurrentCall below needs only a
        /// session id. Both return a "status" element.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("takeCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus takeCall(TakeCallInvoke invoke) {
            object[] results = this.Invoke("takeCall", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        public System.IAsyncResult BegintakeCall(TakeCallInvoke invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("takeCall", new object[] {
                        invoke}, callback, asyncState);
        }
        
        public RallarexStatus EndtakeCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        public void takeCallAsync(TakeCallInvoke invoke) {
            this.takeCallAsync(invoke, null);
        }
        
        /// <summary>
        /// Same pattern as makeCallAsync, tied to the takeCall callback field and the
        /// takeCallCompleted event.
        /// </summary>
        public void takeCallAsync(TakeCallInvoke invoke, object userState) {
            if ((this.takeCallOperationCompleted == null)) {
                this.takeCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OntakeCallOperationCompleted);
            }
            this.InvokeAsync("takeCall", new object[] {
                        invoke}, this.takeCallOperationCompleted, userState);
        }
        
        private void OntakeCallOperationCompleted(object arg) {
            if ((this.takeCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.takeCallCompleted(this, new takeCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The session-only form of takeCall: the server acts on the session's current call, with
        /// the session id as the single part.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("takeCurrentCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus takeCurrentCall(string sessionId) {
            object[] results = this.Invoke("takeCurrentCall", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        public System.IAsyncResult BegintakeCurrentCall(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("takeCurrentCall", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        public RallarexStatus EndtakeCurrentCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        public void takeCurrentCallAsync(string sessionId) {
            this.takeCurrentCallAsync(sessionId, null);
        }
        
        /// <summary>
        /// Caches its own callback separately from takeCall's, so the two events never receive each
        /// other's completions.
        /// </summary>
        public void takeCurrentCallAsync(string sessionId, object userState) {
            if ((this.takeCurrentCallOperationCompleted == null)) {
                this.takeCurrentCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OntakeCurrentCallOperationCompleted);
            }
            this.InvokeAsync("takeCurrentCall", new object[] {
                        sessionId}, this.takeCurrentCallOperationCompleted, userState);
        }
        
        private void OntakeCurrentCallOperationCompleted(object arg) {
            if ((this.takeCurrentCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.takeCurrentCallCompleted(this, new takeCurrentCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a ClearCallInvoke request object and reads back a "status" element, in the same
        /// shape as makeCall and takeCall.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("clearCall", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus clearCall(ClearCallInvoke invoke) {
            object[] results = this.Invoke("clearCall", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        public System.IAsyncResult BeginclearCall(ClearCallInvoke invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("clearCall", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// Must be given the IAsyncResult from BeginclearCall. A fault during the call is rethrown
        /// here.
        /// </summary>
        public RallarexStatus EndclearCall(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        public void clearCallAsync(ClearCallInvoke invoke) {
            this.clearCallAsync(invoke, null);
        }
        
        /// <summary>
        /// Creates the clearCall callback on first use and starts the call. The result reaches
        /// subscribers through the handler that this callback targets, on the context captured
        /// here.
        /// </summary>
        public void clearCallAsync(ClearCallInvoke invoke, object userState) {
            if ((this.clearCallOperationCompleted == null)) {
                this.clearCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OnclearCallOperationCompleted);
            }
            this.InvokeAsync("clearCall", new object[] {
                        invoke}, this.clearCallOperationCompleted, userState);
        }
    }
}
