// The management proxy's operations that its callers use and the generated slices lack: opening and
// closing a session, and clearing the collective speed dial. Same form as the other operations.
namespace JalteVio.MgtSrvService {

    public partial class SessionManager {

        public event ResetMailBoxCompletedEventHandler ResetMailBoxCompleted;

        public event GetCurrentGuestDDICompletedEventHandler GetCurrentGuestDDICompleted;

        public event GetVersionCompletedEventHandler GetVersionCompleted;

        /// <summary>
        /// Sends the four arguments in a wrapped, literal SOAP request and returns the login status
        /// the service sends back.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/Login", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RallarexLoginStatus Login(string Login, string Password, RallarexOpenSessionInfo OpenSessionInfo, int Timeout) {
            // Invoke matches these values to the method's parameters by position, so this order
            // must follow the parameter list above.
            object[] results = this.Invoke("Login", new object[] {
                        Login,
                        Password,
                        OpenSessionInfo,
                        Timeout});
            // The first element holds the return value. A SOAP fault surfaces as an exception from
            // Invoke, so this line is not reached.
            return ((RallarexLoginStatus)(results[0]));
        }

        /// <summary>
        /// The session id travels in the request body here, not in a SOAP header.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/Logout", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RallarexStatus Logout(string SessionId) {
            object[] results = this.Invoke("Logout", new object[] {
                        SessionId});
            return ((RallarexStatus)(results[0]));
        }

        /// <summary>
        /// The header is read from the member named SessionValue. That member must be set before
        /// the call, because the request body carries no session id.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SessionValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alcatel.com/OmniPCXOffice/RemoveAllEntriesInCollectiveSpeedDial", RequestNamespace="http://www.alcatel.com/OmniPCXOffice/", ResponseNamespace="http://www.alcatel.com/OmniPCXOffice/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RallarexStatus RemoveAllEntriesInCollectiveSpeedDial() {
            // The operation takes no body parameters, hence the empty argument array.
            object[] results = this.Invoke("RemoveAllEntriesInCollectiveSpeedDial", new object[0]);
            return ((RallarexStatus)(results[0]));
        }
    
        private bool IsLocalFileSystemWebService(string url) {
            // Null or empty input returns false here, before the Uri constructor would throw on
            // it. A malformed string still throws.
            if (((url == null) 
                        || (url == string.Empty))) {
                return false;
            }
            System.Uri wsUri = new System.Uri(url);
            if (((wsUri.Port >= 1024) 
                        && (string.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) == 0))) {
                return true;
            }
            return false;
        }
    }
}
