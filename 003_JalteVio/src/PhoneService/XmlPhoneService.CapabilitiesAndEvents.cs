/*
 * Wraps SOAP RPC operations of a phone service as typed methods on XmlPhoneService: capability and
 * state queries, forwarding and do-not-disturb settings, personal attendant commands, and
 * parameterless e_ operations that return event objects. Most operations come in three call
 * styles, all built on the SoapHttpClientProtocol base class. A blocking method calls Invoke. A
 * Begin/End pair calls BeginInvoke and EndInvoke. An event-based XxxAsync method calls
 * InvokeAsync, and the base routes its completion through a private OnXxxOperationCompleted
 * handler into the public XxxCompleted event. The only state the methods share is one lazily
 * created SendOrPostCallback field and one Completed event per operation. The string passed to
 * Invoke, BeginInvoke or InvokeAsync must equal the C# method name, because the base class finds
 * the method's SOAP attributes by that name.
 */
using System;
using System.Xml.Serialization;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.ComponentModel;
using System.CodeDom.Compiler;
using System.Web.Services.Description;

namespace JalteVio.PhoneService {
	using System.Xml.Serialization;
	using System.Web.Services;
	using System.ComponentModel;
	
	public partial class XmlPhoneService : System.Web.Services.Protocols.SoapHttpClientProtocol {

		/// <summary>
		/// Completion handler for the event-based getCallInfo call. InvokeAsync runs it through the
		/// caller's synchronization context, so a UI caller gets the event on its own thread. It
		/// turns the base class's untyped completion data into the typed getCallInfoCompleted
		/// event.
		/// </summary>
		private void OngetCallInfoOperationCompleted(object arg) {
			// With no subscriber the completed call ends here, and its result or error is
			// discarded without being raised anywhere.
			if ((this.getCallInfoCompleted != null)) {
				// For callbacks registered through InvokeAsync the base class passes an
				// InvokeCompletedEventArgs. Results holds the deserialized return values, and
				// Error holds any fault or transport exception in place of a throw.
				System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
				this.getCallInfoCompleted(this, new getCallInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
			}
		}

		/// <summary>
		/// Marks an RPC-style SOAP operation whose action is "getCallCapabilities", with request
		/// and response in the shared phone namespace. The return attribute tells the serializer to
		/// read the return value from the response element named "result".
		/// </summary>
		[System.Web.Services.Protocols.SoapRpcMethodAttribute("getCallCapabilities", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
		[return: System.Xml.Serialization.SoapElementAttribute("result")]
		public CallCapabilitiesResult getCallCapabilities(string sessionId) {
			// Blocks until the response arrives. The argument array is serialized in the same
			// order as the method's parameters. A SOAP fault is thrown as SoapException, and a
			// transport failure as WebException.
			object[] results = this.Invoke("getCallCapabilities", new object[] {
						sessionId});
			// Element 0 of the results array is the deserialized return value. There are no out
			// parameters, so nothing else follows it.
			return ((CallCapabilitiesResult)(results[0]));
		}
		
		/// <summary>
		/// Starts the call and returns at once. The callback runs on whatever thread completes the
		/// request, not on the caller's synchronization context. That is the difference from
		/// getCallCapabilitiesAsync.
		/// </summary>
		public System.IAsyncResult BegingetCallCapabilities(string sessionId, System.AsyncCallback callback, object asyncState) {
			return this.BeginInvoke("getCallCapabilities", new object[] {
						sessionId}, callback, asyncState);
		}
		
		/// <summary>
		/// Must receive the IAsyncResult returned by BegingetCallCapabilities on this instance. It
		/// blocks if the call is still running, and rethrows any fault or transport error, so it
		/// should always be called even when the result is not needed.
		/// </summary>
		public CallCapabilitiesResult EndgetCallCapabilities(System.IAsyncResult asyncResult) {
			object[] results = this.EndInvoke(asyncResult);
			return ((CallCapabilitiesResult)(results[0]));
		}

		/// <summary>
		/// Same unwrapping as the getCallInfo handler, but it builds
		/// getCallCapabilitiesCompletedEventArgs so that subscribers get a typed result.
		/// </summary>
		private void OngetCallCapabilitiesOperationCompleted(object arg) {
			if ((this.getCallCapabilitiesCompleted != null)) {
				System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
				this.getCallCapabilitiesCompleted(this, new getCallCapabilitiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
			}
		}

		/// <summary>
		/// Convenience overload that passes a null userState. The completion args then carry no
		/// caller token to tell concurrent calls apart.
		/// </summary>
		public void getCallCapabilitiesAsync(string sessionId) {
			this.getCallCapabilitiesAsync(sessionId, null);
		}
		
		public void getCallCapabilitiesAsync(string sessionId, object userState) {
			// The delegate is created on first use and cached in the field, so later calls reuse
			// one SendOrPostCallback instead of allocating a new one each time.
			if ((this.getCallCapabilitiesOperationCompleted == null)) {
				this.getCallCapabilitiesOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetCallCapabilitiesOperationCompleted);
			}
			// Queues the request and returns. userState is handed back unchanged in the completed
			// event args and is the key CancelAsync uses to cancel this call. Two outstanding
			// calls with the same non-null userState are rejected by the base class with an
			// ArgumentException.
			this.InvokeAsync("getCallCapabilities", new object[] {
						sessionId}, this.getCallCapabilitiesOperationCompleted, userState);
		}

		/// <summary>
		/// Same three-style pattern as getCallCapabilities, for the "getCurrentCallCapabilities"
		/// action. The result type is CurrentCallCapabilitiesResult, read from the "result"
		/// element.
		/// </summary>
		[System.Web.Services.Protocols.SoapRpcMethodAttribute("getCurrentCallCapabilities", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
		[return: System.Xml.Serialization.SoapElementAttribute("result")]
		public CurrentCallCapabilitiesResult getCurrentCallCapabilities(string sessionId) {
			object[] results = this.Invoke("getCurrentCallCapabilities", new object[] {
						sessionId});
			return ((CurrentCallCapabilitiesResult)(results[0]));
		}
		
		/// <summary>
		/// Asynchronous start for getCurrentCallCapabilities. Pair it with
		/// EndgetCurrentCallCapabilities on the same instance.
		/// </summary>
		public System.IAsyncResult BegingetCurrentCallCapabilities(string sessionId, System.AsyncCallback callback, object asyncState) {
			return this.BeginInvoke("getCurrentCallCapabilities", new object[] {
						sessionId}, callback, asyncState);
		}
		
		public CurrentCallCapabilitiesResult EndgetCurrentCallCapabilities(System.IAsyncResult asyncResult) {
			object[] results = this.EndInvoke(asyncResult);
			return ((CurrentCallCapabilitiesResult)(results[0]));
		}

		/// <summary>
		/// Raises getCurrentCallCapabilitiesCompleted only when a subscriber is attached.
		/// </summary>
		private void OngetCurrentCallCapabilitiesOperationCompleted(object arg) {
			if ((this.getCurrentCallCapabilitiesCompleted != null)) {
				System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
				this.getCurrentCallCapabilitiesCompleted(this, new getCurrentCallCapabilitiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
			}
		}

		public void getCurrentCallCapabilitiesAsync(string sessionId) {
			this.getCurrentCallCapabilitiesAsync(sessionId, null);
		}
		
		public void getCurrentCallCapabilitiesAsync(string sessionId, object userState) {
			// The callback is created once per instance and reused for every later
			// getCurrentCallCapabilitiesAsync call.
			if ((this.getCurrentCallCapabilitiesOperationCompleted == null)) {
				this.getCurrentCallCapabilitiesOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetCurrentCallCapabilitiesOperationCompleted);
			}
			this.InvokeAsync("getCurrentCallCapabilities", new object[] {
						sessionId}, this.getCurrentCallCapabilitiesOperationCompleted, userState);
		}

		/// <summary>
		/// Returns RallarexCallState from the "result" element of the "getCallState" response. Like
		/// the other queries, it takes only the session id.
		/// </summary>
		[System.Web.Services.Protocols.SoapRpcMethodAttribute("getCallState", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
		[return: System.Xml.Serialization.SoapElementAttribute("result")]
		public RallarexCallState getCallState(string sessionId) {
			object[] results = this.Invoke("getCallState", new object[] {
						sessionId});
			return ((RallarexCallState)(results[0]));
		}
		
		public System.IAsyncResult BegingetCallState(string sessionId, System.AsyncCallback callback, object asyncState) {
			return this.BeginInvoke("getCallState", new object[] {
						sessionId}, callback, asyncState);
		}
		
		/// <summary>
		/// Rethrows any error from the call. The cast assumes the response deserialized to
		/// RallarexCallState.
		/// </summary>
		public RallarexCallState EndgetCallState(System.IAsyncResult asyncResult) {
			object[] results = this.EndInvoke(asyncResult);
			return ((RallarexCallState)(results[0]));
		}

		/// <summary>
		/// Typed completion for getCallState. The result and error from the base args are both
		/// forwarded to getCallStateCompletedEventArgs.
		/// </summary>
		private void OngetCallStateOperationCompleted(object arg) {
			if ((this.getCallStateCompleted != null)) {
				System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
				this.getCallStateCompleted(this, new getCallStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
			}
		}

		public void getCallStateAsync(string sessionId) {
			this.getCallStateAsync(sessionId, null);
		}
		
		public void getCallStateAsync(string sessionId, object userState) {
			if ((this.getCallStateOperationCompleted == null)) {
				this.getCallStateOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetCallStateOperationCompleted);
			}
			this.InvokeAsync("getCallState", new object[] {
						sessionId}, this.getCallStateOperationCompleted, userState);
		}

		/// <summary>
		/// Returns DeviceStatusResult for the session, read from the response element "result".
		/// </summary>
		[System.Web.Services.Protocols.SoapRpcMethodAttribute("getDeviceStatus", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
		[return: System.Xml.Serialization.SoapElementAttribute("result")]
		public DeviceStatusResult getDeviceStatus(string sessionId) {
			object[] results = this.Invoke("getDeviceStatus", new object[] {
						sessionId});
			return ((DeviceStatusResult)(results[0]));
		}
		
		public System.IAsyncResult BegingetDeviceStatus(string sessionId, System.AsyncCallback callback, object asyncState) {
			return this.BeginInvoke("getDeviceStatus", new object[] {
						sessionId}, callback, asyncState);
		}
		
		public DeviceStatusResult EndgetDeviceStatus(System.IAsyncResult asyncResult) {
			object[] results = this.EndInvoke(asyncResult);
			return ((DeviceStatusResult)(results[0]));
		}

		/// <summary>
		/// Bridges the base completion data to getDeviceStatusCompleted when a subscriber is
		/// attached.
		/// </summary>
		private void OngetDeviceStatusOperationCompleted(object arg) {
			if ((this.getDeviceStatusCompleted != null)) {
				System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
				this.getDeviceStatusCompleted(this, new getDeviceStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
			}
		}

		public void getDeviceStatusAsync(string sessionId) {
			this.getDeviceStatusAsync(sessionId, null);
		}
		
		/// <summary>
		/// A userState lets callers match each completion to the request that started it.
		/// </summary>
		public void getDeviceStatusAsync(string sessionId, object userState) {
			if ((this.getDeviceStatusOperationCompleted == null)) {
				this.getDeviceStatusOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetDeviceStatusOperationCompleted);
			}
			this.InvokeAsync("getDeviceStatus", new object[] {
						sessionId}, this.getDeviceStatusOperationCompleted, userState);
		}

		/// <summary>
		/// Unlike the other queries, the return value is read from the element named
		/// "getPhoneSetProgrammingCapabilitiesReturn", not "result". Changing that name would stop
		/// the serializer from finding the return value.
		/// </summary>
		[System.Web.Services.Protocols.SoapRpcMethodAttribute("getPhoneSetProgrammingCapabilities", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
		[return: System.Xml.Serialization.SoapElementAttribute("getPhoneSetProgrammingCapabilitiesReturn")]
		public RallarexPhoneSetProgrammingCapabilities getPhoneSetProgrammingCapabilities(string sessionId) {
			object[] results = this.Invoke("getPhoneSetProgrammingCapabilities", new object[] {
						sessionId});
			return ((RallarexPhoneSetProgrammingCapabilities)(results[0]));
		}
		
		public System.IAsyncResult BegingetPhoneSetProgrammingCapabilities(string sessionId, System.AsyncCallback callback, object asyncState) {
			return this.BeginInvoke("getPhoneSetProgrammingCapabilities", new object[] {
						sessionId}, callback, asyncState);
		}
		
		public RallarexPhoneSetProgrammingCapabilities EndgetPhoneSetProgrammingCapabilities(System.IAsyncResult asyncResult) {
			object[] results = this.EndInvoke(asyncResult);
			return ((RallarexPhoneSetProgrammingCapabilities)(results[0]));
		}

		/// <summary>
		/// Forwards the deserialized RallarexPhoneSetProgrammingCapabilities and any error through
		/// getPhoneSetProgrammingCapabilitiesCompletedEventArgs.
		/// </summary>
		private void OngetPhoneSetProgrammingCapabilitiesOperationCompleted(object arg) {
			if ((this.getPhoneSetProgrammingCapabilitiesCompleted != null)) {
				System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
				this.getPhoneSetProgrammingCapabilitiesCompleted(this, new getPhoneSetProgrammingCapabilitiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
			}
		}

		public void getPhoneSetProgrammingCapabilitiesAsync(string sessionId) {
			this.getPhoneSetProgrammingCapabilitiesAsync(sessionId, null);
		}
		
		public void getPhoneSetProgrammingCapabilitiesAsync(string sessionId, object userState) {
			if ((this.getPhoneSetProgrammingCapabilitiesOperationCompleted == null)) {
				this.getPhoneSetProgrammingCapabilitiesOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetPhoneSetProgrammingCapabilitiesOperationCompleted);
			}
			this.InvokeAsync("getPhoneSetProgrammingCapabilities", new object[] {
						sessionId}, this.getPhoneSetProgrammingCapabilitiesOperationCompleted, userState);
		}

		/// <summary>
		/// One-way-style setter with no return value. Its only argument is the RallarexForwardState
		/// object, and no separate session id is sent.
		/// </summary>
		[System.Web.Services.Protocols.SoapRpcMethodAttribute("setForwardState", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
		public void setForwardState(RallarexForwardState pForwardState) {
			// The results array is ignored because the operation returns nothing. Faults still
			// surface as exceptions from Invoke.
			this.Invoke("setForwardState", new object[] {
						pForwardState});
		}
		
		public System.IAsyncResult BeginsetForwardState(RallarexForwardState pForwardState, System.AsyncCallback callback, object asyncState) {
			return this.BeginInvoke("setForwardState", new object[] {
						pForwardState}, callback, asyncState);
		}
		
		/// <summary>
		/// Nothing is returned, but EndInvoke is still needed to complete the call and rethrow any
		/// error it raised.
		/// </summary>
		public void EndsetForwardState(System.IAsyncResult asyncResult) {
			this.EndInvoke(asyncResult);
		}

		private void OnsetForwardStateOperationCompleted(object arg) {
			if ((this.setForwardStateCompleted != null)) {
				System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
				// With no result to carry, the plain AsyncCompletedEventArgs is enough. It carries
				// only Error, Cancelled and the caller's userState.
				this.setForwardStateCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
			}
		}

		public void setForwardStateAsync(RallarexForwardState pForwardState) {
			this.setForwardStateAsync(pForwardState, null);
		}
		
		public void setForwardStateAsync(RallarexForwardState pForwardState, object userState) {
			if ((this.setForwardStateOperationCompleted == null)) {
				this.setForwardStateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsetForwardStateOperationCompleted);
			}
			this.InvokeAsync("setForwardState", new object[] {
						pForwardState}, this.setForwardStateOperationCompleted, userState);
		}

		/// <summary>
		/// Sends the session id and a boolean that switches do-not-disturb on or off, with no
		/// return value.
		/// </summary>
		[System.Web.Services.Protocols.SoapRpcMethodAttribute("setDoNotDisturbState", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
		public void setDoNotDisturbState(string sessionId, bool pDoNotDisturbActivated) {
			// RPC encoding writes the arguments by position, so this array must stay in declared
			// parameter order: session id first, then the flag.
			this.Invoke("setDoNotDisturbState", new object[] {
						sessionId,
						pDoNotDisturbActivated});
		}
		
		public System.IAsyncResult BeginsetDoNotDisturbState(string sessionId, bool pDoNotDisturbActivated, System.AsyncCallback callback, object asyncState) {
			return this.BeginInvoke("setDoNotDisturbState", new object[] {
						sessionId,
						pDoNotDisturbActivated}, callback, asyncState);
		}
		
		public void EndsetDoNotDisturbState(System.IAsyncResult asyncResult) {
			this.EndInvoke(asyncResult);
		}

		/// <summary>
		/// Void operation, so subscribers receive AsyncCompletedEventArgs and should check Error to
		/// learn whether the setting was applied.
		/// </summary>
		private void OnsetDoNotDisturbStateOperationCompleted(object arg) {
			if ((this.setDoNotDisturbStateCompleted != null)) {
				System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
				this.setDoNotDisturbStateCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
			}
		}

		public void setDoNotDisturbStateAsync(string sessionId, bool pDoNotDisturbActivated) {
			this.setDoNotDisturbStateAsync(sessionId, pDoNotDisturbActivated, null);
		}
		
		/// <summary>
		/// The flag is queued with the session id exactly as in the blocking call. Only the
		/// completion routing differs.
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
		/// Four personal attendant operations all declare the SOAP action "privateCommand". The
		/// request element still defaults to the method name, which is how each call differs on the
		/// wire. The status comes back in the "status" element.
		/// </summary>
		[System.Web.Services.Protocols.SoapRpcMethodAttribute("privateCommand", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
		[return: System.Xml.Serialization.SoapElementAttribute("status")]
		public RallarexStatus activatePersonalAttendant(string sessionId) {
			// "activatePersonalAttendant" must match this method's name so that Invoke finds the
			// attribute above.
			object[] results = this.Invoke("activatePersonalAttendant", new object[] {
						sessionId});
			return ((RallarexStatus)(results[0]));
		}
		
		public System.IAsyncResult BeginactivatePersonalAttendant(string sessionId, System.AsyncCallback callback, object asyncState) {
			return this.BeginInvoke("activatePersonalAttendant", new object[] {
						sessionId}, callback, asyncState);
		}
		
		public RallarexStatus EndactivatePersonalAttendant(System.IAsyncResult asyncResult) {
			object[] results = this.EndInvoke(asyncResult);
			return ((RallarexStatus)(results[0]));
		}

		/// <summary>
		/// Wraps the returned RallarexStatus in activatePersonalAttendantCompletedEventArgs for
		/// subscribers.
		/// </summary>
		private void OnactivatePersonalAttendantOperationCompleted(object arg) {
			if ((this.activatePersonalAttendantCompleted != null)) {
				System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
				this.activatePersonalAttendantCompleted(this, new activatePersonalAttendantCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
			}
		}

		public void activatePersonalAttendantAsync(string sessionId) {
			this.activatePersonalAttendantAsync(sessionId, null);
		}
		
		public void activatePersonalAttendantAsync(string sessionId, object userState) {
			if ((this.activatePersonalAttendantOperationCompleted == null)) {
				this.activatePersonalAttendantOperationCompleted = new System.Threading.SendOrPostCallback(this.OnactivatePersonalAttendantOperationCompleted);
			}
			this.InvokeAsync("activatePersonalAttendant", new object[] {
						sessionId}, this.activatePersonalAttendantOperationCompleted, userState);
		}

		/// <summary>
		/// Same "privateCommand" action and "status" return element as activatePersonalAttendant.
		/// Only the method name, and so the request element, differs.
		/// </summary>
		[System.Web.Services.Protocols.SoapRpcMethodAttribute("privateCommand", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
		[return: System.Xml.Serialization.SoapElementAttribute("status")]
		public RallarexStatus cancelPersonalAttendant(string sessionId) {
			object[] results = this.Invoke("cancelPersonalAttendant", new object[] {
						sessionId});
			return ((RallarexStatus)(results[0]));
		}
		
		public System.IAsyncResult BegincancelPersonalAttendant(string sessionId, System.AsyncCallback callback, object asyncState) {
			return this.BeginInvoke("cancelPersonalAttendant", new object[] {
						sessionId}, callback, asyncState);
		}
		
		public RallarexStatus EndcancelPersonalAttendant(System.IAsyncResult asyncResult) {
			object[] results = this.EndInvoke(asyncResult);
			return ((RallarexStatus)(results[0]));
		}

		/// <summary>
		/// Typed completion for cancelPersonalAttendant. It is raised only when a subscriber is
		/// attached.
		/// </summary>
		private void OncancelPersonalAttendantOperationCompleted(object arg) {
			if ((this.cancelPersonalAttendantCompleted != null)) {
				System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
				this.cancelPersonalAttendantCompleted(this, new cancelPersonalAttendantCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
			}
		}

		public void cancelPersonalAttendantAsync(string sessionId) {
			this.cancelPersonalAttendantAsync(sessionId, null);
		}
		
		public void cancelPersonalAttendantAsync(string sessionId, object userState) {
			if ((this.cancelPersonalAttendantOperationCompleted == null)) {
				this.cancelPersonalAttendantOperationCompleted = new System.Threading.SendOrPostCallback(this.OncancelPersonalAttendantOperationCompleted);
			}
			this.InvokeAsync("cancelPersonalAttendant", new object[] {
						sessionId}, this.cancelPersonalAttendantOperationCompleted, userState);
		}

		/// <summary>
		/// Shares the "privateCommand" action, but reads a PersonalAttendantResult from the
		/// "result" element instead of a status.
		/// </summary>
		[System.Web.Services.Protocols.SoapRpcMethodAttribute("privateCommand", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
		[return: System.Xml.Serialization.SoapElementAttribute("result")]
		public PersonalAttendantResult getPersonalAttendant(string sessionId) {
			object[] results = this.Invoke("getPersonalAttendant", new object[] {
						sessionId});
			return ((PersonalAttendantResult)(results[0]));
		}
		
		public System.IAsyncResult BegingetPersonalAttendant(string sessionId, System.AsyncCallback callback, object asyncState) {
			return this.BeginInvoke("getPersonalAttendant", new object[] {
						sessionId}, callback, asyncState);
		}
		
		public PersonalAttendantResult EndgetPersonalAttendant(System.IAsyncResult asyncResult) {
			object[] results = this.EndInvoke(asyncResult);
			return ((PersonalAttendantResult)(results[0]));
		}

		/// <summary>
		/// Forwards the PersonalAttendantResult or the error to getPersonalAttendantCompleted
		/// subscribers.
		/// </summary>
		private void OngetPersonalAttendantOperationCompleted(object arg) {
			if ((this.getPersonalAttendantCompleted != null)) {
				System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
				this.getPersonalAttendantCompleted(this, new getPersonalAttendantCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
			}
		}

		public void getPersonalAttendantAsync(string sessionId) {
			this.getPersonalAttendantAsync(sessionId, null);
		}
		
		public void getPersonalAttendantAsync(string sessionId, object userState) {
			if ((this.getPersonalAttendantOperationCompleted == null)) {
				this.getPersonalAttendantOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetPersonalAttendantOperationCompleted);
			}
			this.InvokeAsync("getPersonalAttendant", new object[] {
						sessionId}, this.getPersonalAttendantOperationCompleted, userState);
		}

		/// <summary>
		/// Takes a single SetPersonalAttendant object, not a session id, and returns the
		/// RallarexStatus found in the "status" element.
		/// </summary>
		[System.Web.Services.Protocols.SoapRpcMethodAttribute("privateCommand", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
		[return: System.Xml.Serialization.SoapElementAttribute("status")]
		public RallarexStatus setPersonalAttendant(SetPersonalAttendant invoke) {
			// The SetPersonalAttendant object is serialized as the operation's only argument.
			object[] results = this.Invoke("setPersonalAttendant", new object[] {
						invoke});
			return ((RallarexStatus)(results[0]));
		}
		
		public System.IAsyncResult BeginsetPersonalAttendant(SetPersonalAttendant invoke, System.AsyncCallback callback, object asyncState) {
			return this.BeginInvoke("setPersonalAttendant", new object[] {
						invoke}, callback, asyncState);
		}
		
		public RallarexStatus EndsetPersonalAttendant(System.IAsyncResult asyncResult) {
			object[] results = this.EndInvoke(asyncResult);
			return ((RallarexStatus)(results[0]));
		}

		/// <summary>
		/// Raises setPersonalAttendantCompleted with the returned status, or with the error if the
		/// call failed.
		/// </summary>
		private void OnsetPersonalAttendantOperationCompleted(object arg) {
			if ((this.setPersonalAttendantCompleted != null)) {
				System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
				this.setPersonalAttendantCompleted(this, new setPersonalAttendantCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
			}
		}

		public void setPersonalAttendantAsync(SetPersonalAttendant invoke) {
			this.setPersonalAttendantAsync(invoke, null);
		}
		
		public void setPersonalAttendantAsync(SetPersonalAttendant invoke, object userState) {
			if ((this.setPersonalAttendantOperationCompleted == null)) {
				this.setPersonalAttendantOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsetPersonalAttendantOperationCompleted);
			}
			this.InvokeAsync("setPersonalAttendant", new object[] {
						invoke}, this.setPersonalAttendantOperationCompleted, userState);
		}

		/// <summary>
		/// The e_ operations use the full namespaced action name, take no parameters, and read
		/// their result from an element named after the operation. Here that is a CallEvent from
		/// "e_callState".
		/// </summary>
		[System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/phone/e_callState", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
		[return: System.Xml.Serialization.SoapElementAttribute("e_callState")]
		public CallEvent e_callState() {
			// An empty argument array matches the operation's empty parameter list.
			object[] results = this.Invoke("e_callState", new object[0]);
			return ((CallEvent)(results[0]));
		}
		
		public System.IAsyncResult Begine_callState(System.AsyncCallback callback, object asyncState) {
			// Starts the parameterless e_callState request. Ende_callState returns the CallEvent.
			return this.BeginInvoke("e_callState", new object[0], callback, asyncState);
		}
		
		public CallEvent Ende_callState(System.IAsyncResult asyncResult) {
			object[] results = this.EndInvoke(asyncResult);
			return ((CallEvent)(results[0]));
		}

		/// <summary>
		/// Raises e_callStateCompleted with the CallEvent, or with the error if the call failed.
		/// </summary>
		private void One_callStateOperationCompleted(object arg) {
			if ((this.e_callStateCompleted != null)) {
				System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
				this.e_callStateCompleted(this, new e_callStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
			}
		}

		public void e_callStateAsync() {
			this.e_callStateAsync(null);
		}
		
		public void e_callStateAsync(object userState) {
			if ((this.e_callStateOperationCompleted == null)) {
				this.e_callStateOperationCompleted = new System.Threading.SendOrPostCallback(this.One_callStateOperationCompleted);
			}
			this.InvokeAsync("e_callState", new object[0], this.e_callStateOperationCompleted, userState);
		}

		/// <summary>
		/// Same shape as e_callState, returning a PhoneStaticStateEvent from the
		/// "e_phoneStaticState" element.
		/// </summary>
		[System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/phone/e_phoneStaticState", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
		[return: System.Xml.Serialization.SoapElementAttribute("e_phoneStaticState")]
		public PhoneStaticStateEvent e_phoneStaticState() {
			object[] results = this.Invoke("e_phoneStaticState", new object[0]);
			return ((PhoneStaticStateEvent)(results[0]));
		}
		
		public System.IAsyncResult Begine_phoneStaticState(System.AsyncCallback callback, object asyncState) {
			return this.BeginInvoke("e_phoneStaticState", new object[0], callback, asyncState);
		}
		
		public PhoneStaticStateEvent Ende_phoneStaticState(System.IAsyncResult asyncResult) {
			object[] results = this.EndInvoke(asyncResult);
			return ((PhoneStaticStateEvent)(results[0]));
		}

		/// <summary>
		/// Bridges the completion data to e_phoneStaticStateCompleted when a subscriber is
		/// attached.
		/// </summary>
		private void One_phoneStaticStateOperationCompleted(object arg) {
			if ((this.e_phoneStaticStateCompleted != null)) {
				System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
				this.e_phoneStaticStateCompleted(this, new e_phoneStaticStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
			}
		}

		public void e_phoneStaticStateAsync() {
			this.e_phoneStaticStateAsync(null);
		}
		
		public void e_phoneStaticStateAsync(object userState) {
			if ((this.e_phoneStaticStateOperationCompleted == null)) {
				this.e_phoneStaticStateOperationCompleted = new System.Threading.SendOrPostCallback(this.One_phoneStaticStateOperationCompleted);
			}
			this.InvokeAsync("e_phoneStaticState", new object[0], this.e_phoneStaticStateOperationCompleted, userState);
		}

		/// <summary>
		/// Separate operation from e_phoneStaticState, with its own action and result type
		/// PhoneStaticStateEvent2. The two are not interchangeable.
		/// </summary>
		[System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/phone/e_phoneStaticState2", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
		[return: System.Xml.Serialization.SoapElementAttribute("e_phoneStaticState2")]
		public PhoneStaticStateEvent2 e_phoneStaticState2() {
			object[] results = this.Invoke("e_phoneStaticState2", new object[0]);
			return ((PhoneStaticStateEvent2)(results[0]));
		}
		
		public System.IAsyncResult Begine_phoneStaticState2(System.AsyncCallback callback, object asyncState) {
			return this.BeginInvoke("e_phoneStaticState2", new object[0], callback, asyncState);
		}
		
		public PhoneStaticStateEvent2 Ende_phoneStaticState2(System.IAsyncResult asyncResult) {
			object[] results = this.EndInvoke(asyncResult);
			return ((PhoneStaticStateEvent2)(results[0]));
		}

		/// <summary>
		/// Typed completion for e_phoneStaticState2 through e_phoneStaticState2CompletedEventArgs.
		/// </summary>
		private void One_phoneStaticState2OperationCompleted(object arg) {
			if ((this.e_phoneStaticState2Completed != null)) {
				System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
				this.e_phoneStaticState2Completed(this, new e_phoneStaticState2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
			}
		}

		public void e_phoneStaticState2Async() {
			this.e_phoneStaticState2Async(null);
		}
		
		public void e_phoneStaticState2Async(object userState) {
			if ((this.e_phoneStaticState2OperationCompleted == null)) {
				this.e_phoneStaticState2OperationCompleted = new System.Threading.SendOrPostCallback(this.One_phoneStaticState2OperationCompleted);
			}
			this.InvokeAsync("e_phoneStaticState2", new object[0], this.e_phoneStaticState2OperationCompleted, userState);
		}

		/// <summary>
		/// Parameterless operation that returns a NomadeStateEvent from the "e_nomadeState"
		/// element.
		/// </summary>
		[System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/phone/e_nomadeState", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
		[return: System.Xml.Serialization.SoapElementAttribute("e_nomadeState")]
		public NomadeStateEvent e_nomadeState() {
			object[] results = this.Invoke("e_nomadeState", new object[0]);
			return ((NomadeStateEvent)(results[0]));
		}
		
		public System.IAsyncResult Begine_nomadeState(System.AsyncCallback callback, object asyncState) {
			return this.BeginInvoke("e_nomadeState", new object[0], callback, asyncState);
		}
		
		public NomadeStateEvent Ende_nomadeState(System.IAsyncResult asyncResult) {
			object[] results = this.EndInvoke(asyncResult);
			return ((NomadeStateEvent)(results[0]));
		}

		/// <summary>
		/// Raises e_nomadeStateCompleted with the NomadeStateEvent or the error.
		/// </summary>
		private void One_nomadeStateOperationCompleted(object arg) {
			if ((this.e_nomadeStateCompleted != null)) {
				System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
				this.e_nomadeStateCompleted(this, new e_nomadeStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
			}
		}

		public void e_nomadeStateAsync() {
			this.e_nomadeStateAsync(null);
		}
		
		public void e_nomadeStateAsync(object userState) {
			if ((this.e_nomadeStateOperationCompleted == null)) {
				this.e_nomadeStateOperationCompleted = new System.Threading.SendOrPostCallback(this.One_nomadeStateOperationCompleted);
			}
			this.InvokeAsync("e_nomadeState", new object[0], this.e_nomadeStateOperationCompleted, userState);
		}

		/// <summary>
		/// Parameterless operation that returns a PersonalAttendantStateEvent from the
		/// "e_personalAttendantState" element.
		/// </summary>
		[System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/phone/e_personalAttendantState", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
		[return: System.Xml.Serialization.SoapElementAttribute("e_personalAttendantState")]
		public PersonalAttendantStateEvent e_personalAttendantState() {
			object[] results = this.Invoke("e_personalAttendantState", new object[0]);
			return ((PersonalAttendantStateEvent)(results[0]));
		}
		
		public System.IAsyncResult Begine_personalAttendantState(System.AsyncCallback callback, object asyncState) {
			return this.BeginInvoke("e_personalAttendantState", new object[0], callback, asyncState);
		}
		
		public PersonalAttendantStateEvent Ende_personalAttendantState(System.IAsyncResult asyncResult) {
			object[] results = this.EndInvoke(asyncResult);
			return ((PersonalAttendantStateEvent)(results[0]));
		}

		public void e_personalAttendantStateAsync() {
			this.e_personalAttendantStateAsync(null);
		}
		
		/// <summary>
		/// As in the other Async methods, the completion delegate is created once and cached. Here
		/// it points at One_personalAttendantStateOperationCompleted.
		/// </summary>
		public void e_personalAttendantStateAsync(object userState) {
			if ((this.e_personalAttendantStateOperationCompleted == null)) {
				this.e_personalAttendantStateOperationCompleted = new System.Threading.SendOrPostCallback(this.One_personalAttendantStateOperationCompleted);
			}
			// Queues the parameterless request. userState is returned in the completion args and
			// can be passed to CancelAsync.
			this.InvokeAsync("e_personalAttendantState", new object[0], this.e_personalAttendantStateOperationCompleted, userState);
		}
	}
}
