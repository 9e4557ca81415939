using System.Diagnostics;
using System.Web.Services;
using System.ComponentModel;
using System.Web.Services.Protocols;
using System;
using System.Xml.Serialization;
namespace JalteVio.AdminService {
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(User))]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(Line))]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(RejectedLine))]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(PbxLine))]
    [System.Web.Services.WebServiceBindingAttribute(Name="XmlAdminServiceSoap", Namespace="http://xmlapi.alcatel.com/admin")]
    public class XmlAdminService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private System.Threading.SendOrPostCallback loginAdminOperationCompleted;
        
        private System.Threading.SendOrPostCallback logoutAdminOperationCompleted;
        
        private System.Threading.SendOrPostCallback getUsersOperationCompleted;
        
        private System.Threading.SendOrPostCallback getUserByNumberOperationCompleted;
        
        private System.Threading.SendOrPostCallback setUsersOperationCompleted;
        
        private System.Threading.SendOrPostCallback deleteUsersOperationCompleted;
        
        private System.Threading.SendOrPostCallback getPbxLinesOperationCompleted;
        
        private System.Threading.SendOrPostCallback getLineOperationCompleted;
        
        private bool useDefaultCredentialsSetExplicitly;
        
        public XmlAdminService() {
            this.Url = "http://localhost:8080/services/XmlAdmin";
            if ((this.IsLocalFileSystemWebService(this.Url) == true)) {
                this.UseDefaultCredentials = true;
                this.useDefaultCredentialsSetExplicitly = false;
            }
            else {
                this.useDefaultCredentialsSetExplicitly = true;
            }
        }

        public string Url {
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
        
        public event loginAdminCompletedEventHandler loginAdminCompleted;
        
        public event logoutAdminCompletedEventHandler logoutAdminCompleted;
        
        public event getUsersCompletedEventHandler getUsersCompleted;
        
        public event getUserByNumberCompletedEventHandler getUserByNumberCompleted;
        
        public event setUsersCompletedEventHandler setUsersCompleted;
        
        public event deleteUsersCompletedEventHandler deleteUsersCompleted;
        
        public event getPbxLinesCompletedEventHandler getPbxLinesCompleted;
        
        public event getLineCompletedEventHandler getLineCompleted;
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("loginAdmin", RequestNamespace="http://xmlapi.alcatel.com/admin", ResponseNamespace="http://xmlapi.alcatel.com/admin")]
        [return: System.Xml.Serialization.SoapElementAttribute("loginResult")]
        public RallarexLogonAdminResult loginAdmin(AdminLogin invoke) {
            object[] results = this.Invoke("loginAdmin", new object[] {
                        invoke});
            return ((RallarexLogonAdminResult)(results[0]));
        }
        
        public System.IAsyncResult BeginloginAdmin(AdminLogin invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("loginAdmin", new object[] {
                        invoke}, callback, asyncState);
        }
        
        public RallarexLogonAdminResult EndloginAdmin(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexLogonAdminResult)(results[0]));
        }
        
        public void loginAdminAsync(AdminLogin invoke) {
            this.loginAdminAsync(invoke, null);
        }
        
        public void loginAdminAsync(AdminLogin invoke, object userState) {
            if ((this.loginAdminOperationCompleted == null)) {
                this.loginAdminOperationCompleted = new System.Threading.SendOrPostCallback(this.OnloginAdminOperationCompleted);
            }
            this.InvokeAsync("loginAdmin", new object[] {
                        invoke}, this.loginAdminOperationCompleted, userState);
        }
        
        private void OnloginAdminOperationCompleted(object arg) {
            if ((this.loginAdminCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.loginAdminCompleted(this, new loginAdminCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("logoutAdmin", RequestNamespace="http://xmlapi.alcatel.com/admin", ResponseNamespace="http://xmlapi.alcatel.com/admin")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus logoutAdmin(string sessionId) {
            object[] results = this.Invoke("logoutAdmin", new object[] {
                        sessionId});
            return ((RallarexStatus)(results[0]));
        }
        
        public System.IAsyncResult BeginlogoutAdmin(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("logoutAdmin", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        public RallarexStatus EndlogoutAdmin(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        public void logoutAdminAsync(string sessionId) {
            this.logoutAdminAsync(sessionId, null);
        }
        
        public void logoutAdminAsync(string sessionId, object userState) {
            if ((this.logoutAdminOperationCompleted == null)) {
                this.logoutAdminOperationCompleted = new System.Threading.SendOrPostCallback(this.OnlogoutAdminOperationCompleted);
            }
            this.InvokeAsync("logoutAdmin", new object[] {
                        sessionId}, this.logoutAdminOperationCompleted, userState);
        }
        
        private void OnlogoutAdminOperationCompleted(object arg) {
            if ((this.logoutAdminCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.logoutAdminCompleted(this, new logoutAdminCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getUsers", RequestNamespace="http://xmlapi.alcatel.com/admin", ResponseNamespace="http://xmlapi.alcatel.com/admin")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public UsersResult getUsers(GetUsersInvoke invoke) {
            object[] results = this.Invoke("getUsers", new object[] {
                        invoke});
            return ((UsersResult)(results[0]));
        }
        
        public System.IAsyncResult BegingetUsers(GetUsersInvoke invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUsers", new object[] {
                        invoke}, callback, asyncState);
        }
        
        public UsersResult EndgetUsers(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((UsersResult)(results[0]));
        }
        
        public void getUsersAsync(GetUsersInvoke invoke) {
            this.getUsersAsync(invoke, null);
        }
        
        public void getUsersAsync(GetUsersInvoke invoke, object userState) {
            if ((this.getUsersOperationCompleted == null)) {
                this.getUsersOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUsersOperationCompleted);
            }
            this.InvokeAsync("getUsers", new object[] {
                        invoke}, this.getUsersOperationCompleted, userState);
        }
        
        private void OngetUsersOperationCompleted(object arg) {
            if ((this.getUsersCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUsersCompleted(this, new getUsersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getUserByNumber", RequestNamespace="http://xmlapi.alcatel.com/admin", ResponseNamespace="http://xmlapi.alcatel.com/admin")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public UsersResult getUserByNumber(GetUserByNumberInvoke invoke) {
            object[] results = this.Invoke("getUserByNumber", new object[] {
                        invoke});
            return ((UsersResult)(results[0]));
        }
        
        public System.IAsyncResult BegingetUserByNumber(GetUserByNumberInvoke invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUserByNumber", new object[] {
                        invoke}, callback, asyncState);
        }
        
        public UsersResult EndgetUserByNumber(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((UsersResult)(results[0]));
        }
        
        public void getUserByNumberAsync(GetUserByNumberInvoke invoke) {
            this.getUserByNumberAsync(invoke, null);
        }
        
        public void getUserByNumberAsync(GetUserByNumberInvoke invoke, object userState) {
            if ((this.getUserByNumberOperationCompleted == null)) {
                this.getUserByNumberOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUserByNumberOperationCompleted);
            }
            this.InvokeAsync("getUserByNumber", new object[] {
                        invoke}, this.getUserByNumberOperationCompleted, userState);
        }
        
        private void OngetUserByNumberOperationCompleted(object arg) {
            if ((this.getUserByNumberCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUserByNumberCompleted(this, new getUserByNumberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("setUsers", RequestNamespace="http://xmlapi.alcatel.com/admin", ResponseNamespace="http://xmlapi.alcatel.com/admin")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public AdminStatus setUsers(SetUsersInvoke invoke) {
            object[] results = this.Invoke("setUsers", new object[] {
                        invoke});
            return ((AdminStatus)(results[0]));
        }
        
        public System.IAsyncResult BeginsetUsers(SetUsersInvoke invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("setUsers", new object[] {
                        invoke}, callback, asyncState);
        }
        
        public AdminStatus EndsetUsers(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((AdminStatus)(results[0]));
        }
        
        public void setUsersAsync(SetUsersInvoke invoke) {
            this.setUsersAsync(invoke, null);
        }
        
        public void setUsersAsync(SetUsersInvoke invoke, object userState) {
            if ((this.setUsersOperationCompleted == null)) {
                this.setUsersOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsetUsersOperationCompleted);
            }
            this.InvokeAsync("setUsers", new object[] {
                        invoke}, this.setUsersOperationCompleted, userState);
        }
        
        private void OnsetUsersOperationCompleted(object arg) {
            if ((this.setUsersCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.setUsersCompleted(this, new setUsersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("deleteUsers", RequestNamespace="http://xmlapi.alcatel.com/admin", ResponseNamespace="http://xmlapi.alcatel.com/admin")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public AdminStatus deleteUsers(DeleteUsersInvoke invoke) {
            object[] results = this.Invoke("deleteUsers", new object[] {
                        invoke});
            return ((AdminStatus)(results[0]));
        }
        
        public System.IAsyncResult BegindeleteUsers(DeleteUsersInvoke invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("deleteUsers", new object[] {
                        invoke}, callback, asyncState);
        }
        
        public AdminStatus EnddeleteUsers(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((AdminStatus)(results[0]));
        }
        
        public void deleteUsersAsync(DeleteUsersInvoke invoke) {
            this.deleteUsersAsync(invoke, null);
        }
        
        public void deleteUsersAsync(DeleteUsersInvoke invoke, object userState) {
            if ((this.deleteUsersOperationCompleted == null)) {
                this.deleteUsersOperationCompleted = new System.Threading.SendOrPostCallback(this.OndeleteUsersOperationCompleted);
            }
            this.InvokeAsync("deleteUsers", new object[] {
                        invoke}, this.deleteUsersOperationCompleted, userState);
        }
        
        private void OndeleteUsersOperationCompleted(object arg) {
            if ((this.deleteUsersCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.deleteUsersCompleted(this, new deleteUsersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getPbxLines", RequestNamespace="http://xmlapi.alcatel.com/admin", ResponseNamespace="http://xmlapi.alcatel.com/admin")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public PbxLinesResult getPbxLines(GetPbxLinesInvoke invoke) {
            object[] results = this.Invoke("getPbxLines", new object[] {
                        invoke});
            return ((PbxLinesResult)(results[0]));
        }
        
        public System.IAsyncResult BegingetPbxLines(GetPbxLinesInvoke invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getPbxLines", new object[] {
                        invoke}, callback, asyncState);
        }
        
        public PbxLinesResult EndgetPbxLines(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((PbxLinesResult)(results[0]));
        }
        
        public void getPbxLinesAsync(GetPbxLinesInvoke invoke) {
            this.getPbxLinesAsync(invoke, null);
        }
        
        public void getPbxLinesAsync(GetPbxLinesInvoke invoke, object userState) {
            if ((this.getPbxLinesOperationCompleted == null)) {
                this.getPbxLinesOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetPbxLinesOperationCompleted);
            }
            this.InvokeAsync("getPbxLines", new object[] {
                        invoke}, this.getPbxLinesOperationCompleted, userState);
        }
        
        private void OngetPbxLinesOperationCompleted(object arg) {
            if ((this.getPbxLinesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getPbxLinesCompleted(this, new getPbxLinesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getLine", RequestNamespace="http://xmlapi.alcatel.com/admin", ResponseNamespace="http://xmlapi.alcatel.com/admin")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public PbxLinesResult getLine(GetLineInvoke invoke) {
            object[] results = this.Invoke("getLine", new object[] {
                        invoke});
            return ((PbxLinesResult)(results[0]));
        }
        
        public System.IAsyncResult BegingetLine(GetLineInvoke invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getLine", new object[] {
                        invoke}, callback, asyncState);
        }
        
        public PbxLinesResult EndgetLine(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((PbxLinesResult)(results[0]));
        }
        
        public void getLineAsync(GetLineInvoke invoke) {
            this.getLineAsync(invoke, null);
        }
        
        public void getLineAsync(GetLineInvoke invoke, object userState) {
            if ((this.getLineOperationCompleted == null)) {
                this.getLineOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetLineOperationCompleted);
            }
            this.InvokeAsync("getLine", new object[] {
                        invoke}, this.getLineOperationCompleted, userState);
        }
        
        private void OngetLineOperationCompleted(object arg) {
            if ((this.getLineCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getLineCompleted(this, new getLineCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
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
namespace JalteVio.AdminService {
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/admin/types")]
    public class AdminLogin {
        
        private string loginNameField;
        
        private string passwordField;
        
        public string loginName {
            get {
                return this.loginNameField;
            }
            set {
                this.loginNameField = value;
            }
        }
        
        public string password {
            get {
                return this.passwordField;
            }
            set {
                this.passwordField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/admin/types")]
    public class RallarexStatus {
        
        private int codeField;
        
        private string labelField;
        
        public int code {
            get {
                return this.codeField;
            }
            set {
                this.codeField = value;
            }
        }
        
        public string label {
            get {
                return this.labelField;
            }
            set {
                this.labelField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/admin/types")]
    public class GetLineInvoke {
        
        private string sessionIdField;
        
        private string lineField;
        
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        public string line {
            get {
                return this.lineField;
            }
            set {
                this.lineField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/admin/types")]
    public class PbxLine {
        
        private string dirNumberField;
        
        private string nameField;
        
        private string firstNameField;
        
        private string setTypeField;
        
        private string vmailNumberField;
        
        private string vmailTypeField;
        
        private string languageField;
        
        private bool softPhoneField;
        
        public string dirNumber {
            get {
                return this.dirNumberField;
            }
            set {
                this.dirNumberField = value;
            }
        }
        
        public string name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        public string firstName {
            get {
                return this.firstNameField;
            }
            set {
                this.firstNameField = value;
            }
        }
        
        public string setType {
            get {
                return this.setTypeField;
            }
            set {
                this.setTypeField = value;
            }
        }
        
        public string vmailNumber {
            get {
                return this.vmailNumberField;
            }
            set {
                this.vmailNumberField = value;
            }
        }
        
        public string vmailType {
            get {
                return this.vmailTypeField;
            }
            set {
                this.vmailTypeField = value;
            }
        }
        
        public string language {
            get {
                return this.languageField;
            }
            set {
                this.languageField = value;
            }
        }
        
        public bool softPhone {
            get {
                return this.softPhoneField;
            }
            set {
                this.softPhoneField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/admin/types")]
    public class PbxLinesResult {
        
        private RallarexStatus statusField;
        
        private int totalField;
        
        private PbxLine[] pbxLinesField;
        
        public RallarexStatus status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        public int total {
            get {
                return this.totalField;
            }
            set {
                this.totalField = value;
            }
        }
        
        public PbxLine[] pbxLines {
            get {
                return this.pbxLinesField;
            }
            set {
                this.pbxLinesField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/admin/types")]
    public class GetPbxLinesInvoke {
        
        private string sessionIdField;
        
        private string firstLineField;
        
        private string lastLineField;
        
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        public string firstLine {
            get {
                return this.firstLineField;
            }
            set {
                this.firstLineField = value;
            }
        }
        
        public string lastLine {
            get {
                return this.lastLineField;
            }
            set {
                this.lastLineField = value;
            }
        }
    }
}
