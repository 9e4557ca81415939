namespace JalteVio.PhoneService {
    public partial class XmlPhoneService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public event groupPickupCompletedEventHandler groupPickupCompleted {
            // Each accessor combines or removes the handler with +=, -=, so adding the same
            // handler twice makes it run twice, and one removal takes off one copy. The same holds
            // for every event accessor below.
            add { this.ht += value; }
            remove { this.ht -= value; }
        }

        /// <remarks/>
        public event getCallInfoCompletedEventHandler getCallInfoCompleted {
            add { this.hu += value; }
            remove { this.hu -= value; }
        }

        /// <remarks/>
        public event getCallCapabilitiesCompletedEventHandler getCallCapabilitiesCompleted {
            add { this.hv += value; }
            remove { this.hv -= value; }
        }

        /// <remarks/>
        public event getCurrentCallCapabilitiesCompletedEventHandler getCurrentCallCapabilitiesCompleted {
            add { this.hw += value; }
            remove { this.hw -= value; }
        }

        /// <remarks/>
        public event getCallStateCompletedEventHandler getCallStateCompleted {
            add { this.hx += value; }
            remove { this.hx -= value; }
        }

        /// <remarks/>
        public event getDeviceStatusCompletedEventHandler getDeviceStatusCompleted {
            add { this.hy += value; }
            remove { this.hy -= value; }
        }

        /// <remarks/>
        public event getPhoneSetProgrammingCapabilitiesCompletedEventHandler getPhoneSetProgrammingCapabilitiesCompleted {
            add { this.hz += value; }
            remove { this.hz -= value; }
        }

        /// <remarks/>
        public event setForwardStateCompletedEventHandler setForwardStateCompleted {
            add { this.ia += value; }
            remove { this.ia -= value; }
        }

        /// <remarks/>
        public event setDoNotDisturbStateCompletedEventHandler setDoNotDisturbStateCompleted {
            add { this.ib += value; }
            remove { this.ib -= value; }
        }

        /// <remarks/>
        public event activatePersonalAttendantCompletedEventHandler activatePersonalAttendantCompleted {
            add { this.ic += value; }
            remove { this.ic -= value; }
        }

        /// <remarks/>
        public event cancelPersonalAttendantCompletedEventHandler cancelPersonalAttendantCompleted {
            add { this.ie += value; }
            remove { this.ie -= value; }
        }

        /// <remarks/>
        public event getPersonalAttendantCompletedEventHandler getPersonalAttendantCompleted {
            add { this.ig += value; }
            remove { this.ig -= value; }
        }

        /// <remarks/>
        public event setPersonalAttendantCompletedEventHandler setPersonalAttendantCompleted {
            add { this.ih += value; }
            remove { this.ih -= value; }
        }

        /// <remarks/>
        public event e_callStateCompletedEventHandler e_callStateCompleted {
            add { this.ii += value; }
            remove { this.ii -= value; }
        }

        /// <remarks/>
        public event e_phoneStaticStateCompletedEventHandler e_phoneStaticStateCompleted {
            add { this.ij += value; }
            remove { this.ij -= value; }
        }

        /// <remarks/>
        public event e_phoneStaticState2CompletedEventHandler e_phoneStaticState2Completed {
            add { this.ik += value; }
            remove { this.ik -= value; }
        }

        /// <remarks/>
        public event e_nomadeStateCompletedEventHandler e_nomadeStateCompleted {
            add { this.il += value; }
            remove { this.il -= value; }
        }

        /// <remarks/>
        public event e_personalAttendantStateCompletedEventHandler e_personalAttendantStateCompleted {
            add { this.im += value; }
            remove { this.im -= value; }
        }

        /// <remarks/>
        public event e_unanswdCallNotifCompletedEventHandler e_unanswdCallNotifCompleted {
            add { this.io += value; }
            remove { this.io -= value; }
        }

        /// <remarks/>
        public event e_callChangeCompletedEventHandler e_callChangeCompleted {
            add { this.ip += value; }
            remove { this.ip -= value; }
        }

        /// <remarks/>
        public event getCallRecordCapabilitiesCompletedEventHandler getCallRecordCapabilitiesCompleted {
            add { this.iq += value; }
            remove { this.iq -= value; }
        }

        /// <remarks/>
        public event startRecordCompletedEventHandler startRecordCompleted {
            add { this.ir += value; }
            remove { this.ir -= value; }
        }

        /// <remarks/>
        public event stopRecordCompletedEventHandler stopRecordCompleted {
            add { this.it += value; }
            remove { this.it -= value; }
        }

        /// <remarks/>
        public event pauseRecordCompletedEventHandler pauseRecordCompleted {
            add { this.iu += value; }
            remove { this.iu -= value; }
        }

        /// <remarks/>
        public event continueRecordCompletedEventHandler continueRecordCompleted {
            add { this.iv += value; }
            remove { this.iv -= value; }
        }

        /// <remarks/>
        public event cancelRecordCompletedEventHandler cancelRecordCompleted {
            add { this.iw += value; }
            remove { this.iw -= value; }
        }

        /// <remarks/>
        public event getRecordStateCompletedEventHandler getRecordStateCompleted {
            add { this.ix += value; }
            remove { this.ix -= value; }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("login", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        public RallarexLogonResult login(UserLogin invoke) {
            // The name passed to Invoke must match this method's name, because the SOAP protocol
            // finds the call's attributes by that name. The argument array must follow the
            // parameter order.
            object[] results = this.Invoke("login", new object[] {
                        invoke});
            // Element zero is the operation's return value; any out or ref values would come after
            // it. The cast fails if the response maps to another type.
            return ((RallarexLogonResult)(results[0]));
        }

        /// <remarks/>
        public System.IAsyncResult Beginlogin(UserLogin invoke, System.AsyncCallback callback, object asyncState) {
            // Starts the same SOAP call without blocking. The caller must later pass the returned
            // IAsyncResult to Endlogin to get the result and any fault.
            return this.BeginInvoke("login", new object[] {
                        invoke}, callback, asyncState);
        }

        /// <remarks/>
        public RallarexLogonResult Endlogin(System.IAsyncResult asyncResult) {
            // EndInvoke blocks until the call completes and rethrows any SOAP fault or transport
            // error raised while it ran, so failures surface here rather than in Beginlogin.
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexLogonResult)(results[0]));
        }

        /// <remarks/>
        public void loginAsync(UserLogin invoke) {
            // Forwards with a null user state, so a handler cannot use the state to tell this call
            // apart from other pending calls.
            this.loginAsync(invoke, null);
        }
    }
}
