/*
 * Client-side SOAP proxy for a phone service. It declares the completion events for the service's
 * event-based asynchronous operations and offers the login operation in three forms: a blocking
 * call, a Begin/End pair, and a fire-and-forget call. Every form sends the same RPC message named
 * "login", whose only parameter is the UserLogin value. The response's first value is read as a
 * RallarexLogonResult.
 */
namespace JalteVio.PhoneService {
    public partial class XmlPhoneService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public event groupPickupCompletedEventHandler groupPickupCompleted;

        /// <remarks/>
        public event getCallInfoCompletedEventHandler getCallInfoCompleted;

        /// <remarks/>
        public event getCallCapabilitiesCompletedEventHandler getCallCapabilitiesCompleted;

        /// <remarks/>
        public event getCurrentCallCapabilitiesCompletedEventHandler getCurrentCallCapabilitiesCompleted;

        /// <remarks/>
        public event getCallStateCompletedEventHandler getCallStateCompleted;

        /// <remarks/>
        public event getDeviceStatusCompletedEventHandler getDeviceStatusCompleted;

        /// <remarks/>
        public event getPhoneSetProgrammingCapabilitiesCompletedEventHandler getPhoneSetProgrammingCapabilitiesCompleted;

        /// <remarks/>
        public event setForwardStateCompletedEventHandler setForwardStateCompleted;

        /// <remarks/>
        public event setDoNotDisturbStateCompletedEventHandler setDoNotDisturbStateCompleted;

        /// <remarks/>
        public event activatePersonalAttendantCompletedEventHandler activatePersonalAttendantCompleted;

        /// <remarks/>
        public event cancelPersonalAttendantCompletedEventHandler cancelPersonalAttendantCompleted;

        /// <remarks/>
        public event getPersonalAttendantCompletedEventHandler getPersonalAttendantCompleted;

        /// <remarks/>
        public event setPersonalAttendantCompletedEventHandler setPersonalAttendantCompleted;

        /// <remarks/>
        public event e_callStateCompletedEventHandler e_callStateCompleted;

        /// <remarks/>
        public event e_phoneStaticStateCompletedEventHandler e_phoneStaticStateCompleted;

        /// <remarks/>
        public event e_phoneStaticState2CompletedEventHandler e_phoneStaticState2Completed;

        /// <remarks/>
        public event e_nomadeStateCompletedEventHandler e_nomadeStateCompleted;

        /// <remarks/>
        public event e_personalAttendantStateCompletedEventHandler e_personalAttendantStateCompleted;

        /// <remarks/>
        public event e_unanswdCallNotifCompletedEventHandler e_unanswdCallNotifCompleted;

        /// <remarks/>
        public event e_callChangeCompletedEventHandler e_callChangeCompleted;

        /// <remarks/>
        public event getCallRecordCapabilitiesCompletedEventHandler getCallRecordCapabilitiesCompleted;

        /// <remarks/>
        public event startRecordCompletedEventHandler startRecordCompleted;

        /// <remarks/>
        public event stopRecordCompletedEventHandler stopRecordCompleted;

        /// <remarks/>
        public event pauseRecordCompletedEventHandler pauseRecordCompleted;

        /// <remarks/>
        public event continueRecordCompletedEventHandler continueRecordCompleted;

        /// <remarks/>
        public event cancelRecordCompletedEventHandler cancelRecordCompleted;

        /// <remarks/>
        public event getRecordStateCompletedEventHandler getRecordStateCompleted;

        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("login", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        public RallarexLogonResult login(UserLogin invoke) {
            // Invoke serializes the single argument into the RPC request using the attribute's
            // request namespace and blocks until the response is read; a SOAP fault surfaces here
            // as an exception instead of a result.
            object[] results = this.Invoke("login", new object[] {
                        invoke});
            // The return value is the first element of the response array; the cast throws if it
            // deserialized to another type, while a null return stays null.
            return ((RallarexLogonResult)(results[0]));
        }

        /// <remarks/>
        public System.IAsyncResult Beginlogin(UserLogin invoke, System.AsyncCallback callback, object asyncState) {
            // Starts the same request without blocking; the IAsyncResult returned here must later
            // be handed to Endlogin, and asyncState comes back through its AsyncState property.
            return this.BeginInvoke("login", new object[] {
                        invoke}, callback, asyncState);
        }

        /// <remarks/>
        public RallarexLogonResult Endlogin(System.IAsyncResult asyncResult) {
            // EndInvoke waits if the call has not finished yet and rethrows any failure of the
            // request, so errors from Beginlogin show up only at this point.
            object[] results = this.EndInvoke(asyncResult);
            // Unpacked exactly as in the blocking call, so both paths yield the same result type.
            return ((RallarexLogonResult)(results[0]));
        }

        /// <remarks/>
        public void loginAsync(UserLogin invoke) {
            // Passes null as the user state, so the completion carries no caller value to tell
            // this call apart from other pending logins.
            this.loginAsync(invoke, null);
        }
    }
}
