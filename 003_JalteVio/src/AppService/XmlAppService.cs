namespace JalteVio.AppService {
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System;
    using System.Web.Services.Protocols;
    using System.Web.Services;
    using System.ComponentModel;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="XmlAppServiceSoap", Namespace="http://xmlapi.alcatel.com/app")]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(User))]
    public class XmlAppService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private System.Threading.SendOrPostCallback logoutOperationCompleted;
        
        private System.Threading.SendOrPostCallback loginFromAppOperationCompleted;
        
        private System.Threading.SendOrPostCallback startSubscribeAppOperationCompleted;
        
        private System.Threading.SendOrPostCallback stopSubscribeAppOperationCompleted;
        
        private System.Threading.SendOrPostCallback restartSubscribeAppOperationCompleted;
        
        private System.Threading.SendOrPostCallback countSubscribersNumberOperationCompleted;
        
        private System.Threading.SendOrPostCallback getUsersAppOperationCompleted;
        
        private System.Threading.SendOrPostCallback e_newSessionOperationCompleted;
        
        private System.Threading.SendOrPostCallback e_sessionTimeoutOperationCompleted;
        
        private System.Threading.SendOrPostCallback e_sessionValidityOperationCompleted;
        
        private bool useDefaultCredentialsSetExplicitly;
        
        public XmlAppService() {
            this.Url = "http://localhost:8080/services/XmlApp";
            if ((this.IsLocalFileSystemWebService(this.Url) == true)) {
                this.UseDefaultCredentials = true;
                this.useDefaultCredentialsSetExplicitly = false;
            }
            else {
                this.useDefaultCredentialsSetExplicitly = true;
            }
        }

        public new string Url {
            get {
                return base.Url;
            }
            set {
                if ((((this.IsLocalFileSystemWebService(base.Url) == true) 
                            && (this.useDefaultCredentialsSetExplicitly == false)) 
                            && (this.IsLocalFileSystemWebService(value) == false))) {
                    base.UseDefaultCredentials = false;
                }
                base.Url = value;
            }
        }

        public new bool UseDefaultCredentials {
            get {
                return base.UseDefaultCredentials;
            }
            set {
                base.UseDefaultCredentials = value;
                this.useDefaultCredentialsSetExplicitly = true;
            }
        }
        
        public event logoutCompletedEventHandler logoutCompleted;
        
        public event loginFromAppCompletedEventHandler loginFromAppCompleted;
        
        public event startSubscribeAppCompletedEventHandler startSubscribeAppCompleted;
        
        public event stopSubscribeAppCompletedEventHandler stopSubscribeAppCompleted;
        
        public event restartSubscribeAppCompletedEventHandler restartSubscribeAppCompleted;
        
        public event countSubscribersNumberCompletedEventHandler countSubscribersNumberCompleted;
        
        public event getUsersAppCompletedEventHandler getUsersAppCompleted;
        
        public event e_newSessionCompletedEventHandler e_newSessionCompleted;
        
        public event e_sessionTimeoutCompletedEventHandler e_sessionTimeoutCompleted;
        
        public event e_sessionValidityCompletedEventHandler e_sessionValidityCompleted;
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/app/logout", RequestNamespace="http://xmlapi.alcatel.com/app", ResponseNamespace="http://xmlapi.alcatel.com/app")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus logout(string sessionId) {
            object[] results = this.Invoke("logout", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        public System.IAsyncResult Beginlogout(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("logout", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        public RallarexStatus Endlogout(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        public void logoutAsync(string sessionId) {
            this.logoutAsync(sessionId, null);
        }
        
        public void logoutAsync(string sessionId, object userState) {
            if ((this.logoutOperationCompleted == null)) {
                this.logoutOperationCompleted = new System.Threading.SendOrPostCallback(this.OnlogoutOperationCompleted);
            }
            this.InvokeAsync("logout", new object[] {
                        sessionId}, this.logoutOperationCompleted, userState);
        }
        
        private void OnlogoutOperationCompleted(object arg) {
            if ((this.logoutCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.logoutCompleted(this, new logoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/app/loginFromApp", RequestNamespace="http://xmlapi.alcatel.com/app", ResponseNamespace="http://xmlapi.alcatel.com/app")]
        [return: System.Xml.Serialization.SoapElementAttribute("loginResult")]
        public RallarexLogonResult loginFromApp(AppLogin invoke) {
            object[] results = this.Invoke("loginFromApp", new object[] {
                        invoke});
            return ((RallarexLogonResult)(results[0]));
        }
        
        public System.IAsyncResult BeginloginFromApp(AppLogin invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("loginFromApp", new object[] {
                        invoke}, callback, asyncState);
        }
        
        public RallarexLogonResult EndloginFromApp(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexLogonResult)(results[0]));
        }
        
        public void loginFromAppAsync(AppLogin invoke) {
            this.loginFromAppAsync(invoke, null);
        }
        
        public void loginFromAppAsync(AppLogin invoke, object userState) {
            if ((this.loginFromAppOperationCompleted == null)) {
                this.loginFromAppOperationCompleted = new System.Threading.SendOrPostCallback(this.OnloginFromAppOperationCompleted);
            }
            this.InvokeAsync("loginFromApp", new object[] {
                        invoke}, this.loginFromAppOperationCompleted, userState);
        }
        
        private void OnloginFromAppOperationCompleted(object arg) {
            if ((this.loginFromAppCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.loginFromAppCompleted(this, new loginFromAppCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/app/startSubscribeApp", RequestNamespace="http://xmlapi.alcatel.com/app", ResponseNamespace="http://xmlapi.alcatel.com/app")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public StartSubscribeResult startSubscribeApp(string applicationId) {
            object[] results = this.Invoke("startSubscribeApp", new object[] {
                        applicationId});
            return ((StartSubscribeResult)(results[0]));
        }
        
        public System.IAsyncResult BeginstartSubscribeApp(string applicationId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("startSubscribeApp", new object[] {
                        applicationId}, callback, asyncState);
        }
        
        public StartSubscribeResult EndstartSubscribeApp(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((StartSubscribeResult)(results[0]));
        }
        
        public void startSubscribeAppAsync(string applicationId) {
            this.startSubscribeAppAsync(applicationId, null);
        }
        
        public void startSubscribeAppAsync(string applicationId, object userState) {
            if ((this.startSubscribeAppOperationCompleted == null)) {
                this.startSubscribeAppOperationCompleted = new System.Threading.SendOrPostCallback(this.OnstartSubscribeAppOperationCompleted);
            }
            this.InvokeAsync("startSubscribeApp", new object[] {
                        applicationId}, this.startSubscribeAppOperationCompleted, userState);
        }
        
        private void OnstartSubscribeAppOperationCompleted(object arg) {
            if ((this.startSubscribeAppCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.startSubscribeAppCompleted(this, new startSubscribeAppCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/app/stopSubscribeApp", RequestNamespace="http://xmlapi.alcatel.com/app", ResponseNamespace="http://xmlapi.alcatel.com/app")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus stopSubscribeApp(StopSubscribeInvoke invoke) {
            object[] results = this.Invoke("stopSubscribeApp", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        public System.IAsyncResult BeginstopSubscribeApp(StopSubscribeInvoke invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("stopSubscribeApp", new object[] {
                        invoke}, callback, asyncState);
        }
        
        public RallarexStatus EndstopSubscribeApp(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        public void stopSubscribeAppAsync(StopSubscribeInvoke invoke) {
            this.stopSubscribeAppAsync(invoke, null);
        }
        
        public void stopSubscribeAppAsync(StopSubscribeInvoke invoke, object userState) {
            if ((this.stopSubscribeAppOperationCompleted == null)) {
                this.stopSubscribeAppOperationCompleted = new System.Threading.SendOrPostCallback(this.OnstopSubscribeAppOperationCompleted);
            }
            this.InvokeAsync("stopSubscribeApp", new object[] {
                        invoke}, this.stopSubscribeAppOperationCompleted, userState);
        }
        
        private void OnstopSubscribeAppOperationCompleted(object arg) {
            if ((this.stopSubscribeAppCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.stopSubscribeAppCompleted(this, new stopSubscribeAppCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/app/restartSubscribeApp", RequestNamespace="http://xmlapi.alcatel.com/app", ResponseNamespace="http://xmlapi.alcatel.com/app")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public StartSubscribeResult restartSubscribeApp(RestartSubscribeAppInvoke invoke) {
            object[] results = this.Invoke("restartSubscribeApp", new object[] {
                        invoke});
            return ((StartSubscribeResult)(results[0]));
        }
        
        public System.IAsyncResult BeginrestartSubscribeApp(RestartSubscribeAppInvoke invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("restartSubscribeApp", new object[] {
                        invoke}, callback, asyncState);
        }
        
        public StartSubscribeResult EndrestartSubscribeApp(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((StartSubscribeResult)(results[0]));
        }
        
        public void restartSubscribeAppAsync(RestartSubscribeAppInvoke invoke) {
            this.restartSubscribeAppAsync(invoke, null);
        }
        
        public void restartSubscribeAppAsync(RestartSubscribeAppInvoke invoke, object userState) {
            if ((this.restartSubscribeAppOperationCompleted == null)) {
                this.restartSubscribeAppOperationCompleted = new System.Threading.SendOrPostCallback(this.OnrestartSubscribeAppOperationCompleted);
            }
            this.InvokeAsync("restartSubscribeApp", new object[] {
                        invoke}, this.restartSubscribeAppOperationCompleted, userState);
        }
        
        private void OnrestartSubscribeAppOperationCompleted(object arg) {
            if ((this.restartSubscribeAppCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.restartSubscribeAppCompleted(this, new restartSubscribeAppCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("privateCommand", RequestNamespace="http://xmlapi.alcatel.com/app", ResponseNamespace="http://xmlapi.alcatel.com/app")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public SubscribersNumberResult countSubscribersNumber(string applicationId) {
            object[] results = this.Invoke("countSubscribersNumber", new object[] {
                        applicationId});
            return ((SubscribersNumberResult)(results[0]));
        }
        
        public System.IAsyncResult BegincountSubscribersNumber(string applicationId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("countSubscribersNumber", new object[] {
                        applicationId}, callback, asyncState);
        }
        
        public SubscribersNumberResult EndcountSubscribersNumber(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((SubscribersNumberResult)(results[0]));
        }
        
        public void countSubscribersNumberAsync(string applicationId) {
            this.countSubscribersNumberAsync(applicationId, null);
        }
        
        public void countSubscribersNumberAsync(string applicationId, object userState) {
            if ((this.countSubscribersNumberOperationCompleted == null)) {
                this.countSubscribersNumberOperationCompleted = new System.Threading.SendOrPostCallback(this.OncountSubscribersNumberOperationCompleted);
            }
            this.InvokeAsync("countSubscribersNumber", new object[] {
                        applicationId}, this.countSubscribersNumberOperationCompleted, userState);
        }
        
        private void OncountSubscribersNumberOperationCompleted(object arg) {
            if ((this.countSubscribersNumberCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.countSubscribersNumberCompleted(this, new countSubscribersNumberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("privateCommand", RequestNamespace="http://xmlapi.alcatel.com/app", ResponseNamespace="http://xmlapi.alcatel.com/app")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public GetUsersAppResult getUsersApp(string applicationId) {
            object[] results = this.Invoke("getUsersApp", new object[] {
                        applicationId});
            return ((GetUsersAppResult)(results[0]));
        }
        
        public System.IAsyncResult BegingetUsersApp(string applicationId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUsersApp", new object[] {
                        applicationId}, callback, asyncState);
        }
        
        public GetUsersAppResult EndgetUsersApp(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((GetUsersAppResult)(results[0]));
        }
        
        public void getUsersAppAsync(string applicationId) {
            this.getUsersAppAsync(applicationId, null);
        }
        
        public void getUsersAppAsync(string applicationId, object userState) {
            if ((this.getUsersAppOperationCompleted == null)) {
                this.getUsersAppOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUsersAppOperationCompleted);
            }
            this.InvokeAsync("getUsersApp", new object[] {
                        applicationId}, this.getUsersAppOperationCompleted, userState);
        }
        
        private void OngetUsersAppOperationCompleted(object arg) {
            if ((this.getUsersAppCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUsersAppCompleted(this, new getUsersAppCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/app/e_newSession", RequestNamespace="http://xmlapi.alcatel.com/app", ResponseNamespace="http://xmlapi.alcatel.com/app")]
        [return: System.Xml.Serialization.SoapElementAttribute("e_newSession")]
        public StopEvent e_newSession() {
            object[] results = this.Invoke("e_newSession", new object[0]);
            return ((StopEvent)(results[0]));
        }
        
        public System.IAsyncResult Begine_newSession(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("e_newSession", new object[0], callback, asyncState);
        }
        
        public StopEvent Ende_newSession(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((StopEvent)(results[0]));
        }
        
        public void e_newSessionAsync() {
            this.e_newSessionAsync(null);
        }
        
        public void e_newSessionAsync(object userState) {
            if ((this.e_newSessionOperationCompleted == null)) {
                this.e_newSessionOperationCompleted = new System.Threading.SendOrPostCallback(this.One_newSessionOperationCompleted);
            }
            this.InvokeAsync("e_newSession", new object[0], this.e_newSessionOperationCompleted, userState);
        }
        
        private void One_newSessionOperationCompleted(object arg) {
            if ((this.e_newSessionCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.e_newSessionCompleted(this, new e_newSessionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/app/e_sessionTimeout", RequestNamespace="http://xmlapi.alcatel.com/app", ResponseNamespace="http://xmlapi.alcatel.com/app")]
        [return: System.Xml.Serialization.SoapElementAttribute("e_sessionTimeout")]
        public StopEvent e_sessionTimeout() {
            object[] results = this.Invoke("e_sessionTimeout", new object[0]);
            return ((StopEvent)(results[0]));
        }
        
        public System.IAsyncResult Begine_sessionTimeout(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("e_sessionTimeout", new object[0], callback, asyncState);
        }
        
        public StopEvent Ende_sessionTimeout(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((StopEvent)(results[0]));
        }
        
        public void e_sessionTimeoutAsync() {
            this.e_sessionTimeoutAsync(null);
        }
        
        public void e_sessionTimeoutAsync(object userState) {
            if ((this.e_sessionTimeoutOperationCompleted == null)) {
                this.e_sessionTimeoutOperationCompleted = new System.Threading.SendOrPostCallback(this.One_sessionTimeoutOperationCompleted);
            }
            this.InvokeAsync("e_sessionTimeout", new object[0], this.e_sessionTimeoutOperationCompleted, userState);
        }
        
        private void One_sessionTimeoutOperationCompleted(object arg) {
            if ((this.e_sessionTimeoutCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.e_sessionTimeoutCompleted(this, new e_sessionTimeoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/app/e_sessionValidity", RequestNamespace="http://xmlapi.alcatel.com/app", ResponseNamespace="http://xmlapi.alcatel.com/app")]
        [return: System.Xml.Serialization.SoapElementAttribute("e_sessionValidity")]
        public ValidityEvent e_sessionValidity() {
            object[] results = this.Invoke("e_sessionValidity", new object[0]);
            return ((ValidityEvent)(results[0]));
        }
        
        public System.IAsyncResult Begine_sessionValidity(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("e_sessionValidity", new object[0], callback, asyncState);
        }
        
        public ValidityEvent Ende_sessionValidity(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ValidityEvent)(results[0]));
        }
        
        public void e_sessionValidityAsync() {
            this.e_sessionValidityAsync(null);
        }
        
        public void e_sessionValidityAsync(object userState) {
            if ((this.e_sessionValidityOperationCompleted == null)) {
                this.e_sessionValidityOperationCompleted = new System.Threading.SendOrPostCallback(this.One_sessionValidityOperationCompleted);
            }
            this.InvokeAsync("e_sessionValidity", new object[0], this.e_sessionValidityOperationCompleted, userState);
        }
        
        private void One_sessionValidityOperationCompleted(object arg) {
            if ((this.e_sessionValidityCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.e_sessionValidityCompleted(this, new e_sessionValidityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
        
        private bool IsLocalFileSystemWebService(string url) {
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
