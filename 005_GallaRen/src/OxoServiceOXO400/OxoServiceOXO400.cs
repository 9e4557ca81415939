#pragma warning disable 1591

namespace GallaRen.OxoServiceOXO400 {
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System;
    using System.Web.Services.Protocols;
    using System.Web.Services;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="XmlOxoServiceSoap", Namespace="http://xmlapi.alcatel.com/oxo")]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(RejectedLine))]
    public class XmlOxoService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private System.Threading.SendOrPostCallback getOXOGlobalPropertiesOperationCompleted;
        
        private System.Threading.SendOrPostCallback setOXOGlobalPropertiesOperationCompleted;
        
        private System.Threading.SendOrPostCallback getOXOTimeOperationCompleted;
        
        private System.Threading.SendOrPostCallback getOXOUserProfileOperationCompleted;
        
        private System.Threading.SendOrPostCallback setOXOUserProfileOperationCompleted;
        
        private bool useDefaultCredentialsSetExplicitly;
        
        public XmlOxoService() {
            this.Url = "http://localhost:8080/services/XMLOxo";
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
        
        public event getOXOGlobalPropertiesCompletedEventHandler getOXOGlobalPropertiesCompleted;
        
        public event setOXOGlobalPropertiesCompletedEventHandler setOXOGlobalPropertiesCompleted;
        
        public event getOXOTimeCompletedEventHandler getOXOTimeCompleted;
        
        public event getOXOUserProfileCompletedEventHandler getOXOUserProfileCompleted;
        
        public event setOXOUserProfileCompletedEventHandler setOXOUserProfileCompleted;
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace="http://xmlapi.alcatel.com/oxo", ResponseNamespace="http://xmlapi.alcatel.com/oxo")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public OXOGlobalPropertiesResult getOXOGlobalProperties(string sessionId) {
            object[] results = this.Invoke("getOXOGlobalProperties", new object[] {
                        sessionId});
            return ((OXOGlobalPropertiesResult)(results[0]));
        }
        
        public System.IAsyncResult BegingetOXOGlobalProperties(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getOXOGlobalProperties", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        public OXOGlobalPropertiesResult EndgetOXOGlobalProperties(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((OXOGlobalPropertiesResult)(results[0]));
        }
        
        public void getOXOGlobalPropertiesAsync(string sessionId) {
            this.getOXOGlobalPropertiesAsync(sessionId, null);
        }
        
        public void getOXOGlobalPropertiesAsync(string sessionId, object userState) {
            if ((this.getOXOGlobalPropertiesOperationCompleted == null)) {
                this.getOXOGlobalPropertiesOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetOXOGlobalPropertiesOperationCompleted);
            }
            this.InvokeAsync("getOXOGlobalProperties", new object[] {
                        sessionId}, this.getOXOGlobalPropertiesOperationCompleted, userState);
        }
        
        private void OngetOXOGlobalPropertiesOperationCompleted(object arg) {
            if ((this.getOXOGlobalPropertiesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getOXOGlobalPropertiesCompleted(this, new getOXOGlobalPropertiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace="http://xmlapi.alcatel.com/oxo", ResponseNamespace="http://xmlapi.alcatel.com/oxo")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public RallarexStatus setOXOGlobalProperties(OXOGlobalPropertiesInvoke invoke) {
            object[] results = this.Invoke("setOXOGlobalProperties", new object[] {
                        invoke});
            return ((RallarexStatus)(results[0]));
        }
        
        public System.IAsyncResult BeginsetOXOGlobalProperties(OXOGlobalPropertiesInvoke invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("setOXOGlobalProperties", new object[] {
                        invoke}, callback, asyncState);
        }
        
        public RallarexStatus EndsetOXOGlobalProperties(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexStatus)(results[0]));
        }
        
        public void setOXOGlobalPropertiesAsync(OXOGlobalPropertiesInvoke invoke) {
            this.setOXOGlobalPropertiesAsync(invoke, null);
        }
        
        public void setOXOGlobalPropertiesAsync(OXOGlobalPropertiesInvoke invoke, object userState) {
            if ((this.setOXOGlobalPropertiesOperationCompleted == null)) {
                this.setOXOGlobalPropertiesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsetOXOGlobalPropertiesOperationCompleted);
            }
            this.InvokeAsync("setOXOGlobalProperties", new object[] {
                        invoke}, this.setOXOGlobalPropertiesOperationCompleted, userState);
        }
        
        private void OnsetOXOGlobalPropertiesOperationCompleted(object arg) {
            if ((this.setOXOGlobalPropertiesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.setOXOGlobalPropertiesCompleted(this, new setOXOGlobalPropertiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace="http://xmlapi.alcatel.com/oxo", ResponseNamespace="http://xmlapi.alcatel.com/oxo")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public OXOTimeResult getOXOTime(string remoteTime) {
            object[] results = this.Invoke("getOXOTime", new object[] {
                        remoteTime});
            return ((OXOTimeResult)(results[0]));
        }
        
        public System.IAsyncResult BegingetOXOTime(string remoteTime, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getOXOTime", new object[] {
                        remoteTime}, callback, asyncState);
        }
        
        public OXOTimeResult EndgetOXOTime(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((OXOTimeResult)(results[0]));
        }
        
        public void getOXOTimeAsync(string remoteTime) {
            this.getOXOTimeAsync(remoteTime, null);
        }
        
        public void getOXOTimeAsync(string remoteTime, object userState) {
            if ((this.getOXOTimeOperationCompleted == null)) {
                this.getOXOTimeOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetOXOTimeOperationCompleted);
            }
            this.InvokeAsync("getOXOTime", new object[] {
                        remoteTime}, this.getOXOTimeOperationCompleted, userState);
        }
        
        private void OngetOXOTimeOperationCompleted(object arg) {
            if ((this.getOXOTimeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getOXOTimeCompleted(this, new getOXOTimeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace="http://xmlapi.alcatel.com/oxo", ResponseNamespace="http://xmlapi.alcatel.com/oxo")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public OXOuserProfileResult getOXOUserProfile(getOXOuserProfileInvoke invoke) {
            object[] results = this.Invoke("getOXOUserProfile", new object[] {
                        invoke});
            return ((OXOuserProfileResult)(results[0]));
        }
        
        public System.IAsyncResult BegingetOXOUserProfile(getOXOuserProfileInvoke invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getOXOUserProfile", new object[] {
                        invoke}, callback, asyncState);
        }
        
        public OXOuserProfileResult EndgetOXOUserProfile(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((OXOuserProfileResult)(results[0]));
        }
        
        public void getOXOUserProfileAsync(getOXOuserProfileInvoke invoke) {
            this.getOXOUserProfileAsync(invoke, null);
        }
        
        public void getOXOUserProfileAsync(getOXOuserProfileInvoke invoke, object userState) {
            if ((this.getOXOUserProfileOperationCompleted == null)) {
                this.getOXOUserProfileOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetOXOUserProfileOperationCompleted);
            }
            this.InvokeAsync("getOXOUserProfile", new object[] {
                        invoke}, this.getOXOUserProfileOperationCompleted, userState);
        }
        
        private void OngetOXOUserProfileOperationCompleted(object arg) {
            if ((this.getOXOUserProfileCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getOXOUserProfileCompleted(this, new getOXOUserProfileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace="http://xmlapi.alcatel.com/oxo", ResponseNamespace="http://xmlapi.alcatel.com/oxo")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public AdminStatus setOXOUserProfile(setOXOUserProfileInvoke invoke) {
            object[] results = this.Invoke("setOXOUserProfile", new object[] {
                        invoke});
            return ((AdminStatus)(results[0]));
        }
        
        public System.IAsyncResult BeginsetOXOUserProfile(setOXOUserProfileInvoke invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("setOXOUserProfile", new object[] {
                        invoke}, callback, asyncState);
        }
        
        public AdminStatus EndsetOXOUserProfile(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((AdminStatus)(results[0]));
        }
        
        public void setOXOUserProfileAsync(setOXOUserProfileInvoke invoke) {
            this.setOXOUserProfileAsync(invoke, null);
        }
        
        public void setOXOUserProfileAsync(setOXOUserProfileInvoke invoke, object userState) {
            if ((this.setOXOUserProfileOperationCompleted == null)) {
                this.setOXOUserProfileOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsetOXOUserProfileOperationCompleted);
            }
            this.InvokeAsync("setOXOUserProfile", new object[] {
                        invoke}, this.setOXOUserProfileOperationCompleted, userState);
        }
        
        private void OnsetOXOUserProfileOperationCompleted(object arg) {
            if ((this.setOXOUserProfileCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.setOXOUserProfileCompleted(this, new setOXOUserProfileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/oxo")]
    public class OXOGlobalPropertiesResult {
        
        private RallarexStatus statusField;

        private OXOGlobalProperties oxoGlobalPropertiesField;

        public RallarexStatus status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        public OXOGlobalProperties oxoGlobalProperties {
            get {
                return this.oxoGlobalPropertiesField;
            }
            set {
                this.oxoGlobalPropertiesField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/oxo")]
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/oxo")]
    public class RejectedLine {
        
        private string dirNumberField;

        private string licenseField;
        
        public string dirNumber {
            get {
                return this.dirNumberField;
            }
            set {
                this.dirNumberField = value;
            }
        }
        
        public string license {
            get {
                return this.licenseField;
            }
            set {
                this.licenseField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/oxo")]
    public class Status {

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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/oxo")]
    public class AdminStatus {
        
        private Status statusField;

        private RejectedLine[] contentField;
        
        public Status status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        public RejectedLine[] content {
            get {
                return this.contentField;
            }
            set {
                this.contentField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/oxo")]
    public class setOXOUserProfileInvoke {
        
        private string sessionIdField;
        private string loginNameField;
        private OXOuserProfile oxoUserProfileField;
        
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        public string loginName {
            get {
                return this.loginNameField;
            }
            set {
                this.loginNameField = value;
            }
        }
        
        public OXOuserProfile oxoUserProfile {
            get {
                return this.oxoUserProfileField;
            }
            set {
                this.oxoUserProfileField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/oxo")]
    public class OXOuserProfile {
        
        private string nameField;
        private string firstNameField;
        private string loginNameField;
        private string mainNumberField;
        private string setTypeField;
        private string tandemNumberField;
        private string vmailNumberField;
        private string vmailTypeField;
        private string emailAddressField;
        private string emailNotificationAddressField;
        private NotifyVoiceMailOptions vmailNotificationOptionsField;
        private long pimphony_typeField;
        private long pimphony_profilField;
        private long pimphony_topologyField;
        private string pimphony_macAddressField;
        private long onlineUpdate_enabledField;
        private long onlineUpdate_byUserField;
        private long onlineUpdate_checkField;
        private long onlineUpdate_autoField;
        private long onlineUpdate_toBeUpdatedField;
        private string pimphony_installedVersionField;
        private string pimphony_currentVersionField;
        private long pimphony_stateField;
        private long nomadicField;
        private NotifyCallLogOptions callNotificationOptionsField;
        private long user_stateField;
        private string extension1Field;
        private string extension2Field;
        private string extension3Field;
        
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
        
        public string loginName {
            get {
                return this.loginNameField;
            }
            set {
                this.loginNameField = value;
            }
        }
        
        public string mainNumber {
            get {
                return this.mainNumberField;
            }
            set {
                this.mainNumberField = value;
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
        
        public string tandemNumber {
            get {
                return this.tandemNumberField;
            }
            set {
                this.tandemNumberField = value;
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
        
        public string emailAddress {
            get {
                return this.emailAddressField;
            }
            set {
                this.emailAddressField = value;
            }
        }
        
        public string emailNotificationAddress {
            get {
                return this.emailNotificationAddressField;
            }
            set {
                this.emailNotificationAddressField = value;
            }
        }
        
        public NotifyVoiceMailOptions vmailNotificationOptions {
            get {
                return this.vmailNotificationOptionsField;
            }
            set {
                this.vmailNotificationOptionsField = value;
            }
        }
        
        public long pimphony_type {
            get {
                return this.pimphony_typeField;
            }
            set {
                this.pimphony_typeField = value;
            }
        }
        
        public long pimphony_profil {
            get {
                return this.pimphony_profilField;
            }
            set {
                this.pimphony_profilField = value;
            }
        }
        
        public long pimphony_topology {
            get {
                return this.pimphony_topologyField;
            }
            set {
                this.pimphony_topologyField = value;
            }
        }
        
        public string pimphony_macAddress {
            get {
                return this.pimphony_macAddressField;
            }
            set {
                this.pimphony_macAddressField = value;
            }
        }
        
        public long onlineUpdate_enabled {
            get {
                return this.onlineUpdate_enabledField;
            }
            set {
                this.onlineUpdate_enabledField = value;
            }
        }
        
        public long onlineUpdate_byUser {
            get {
                return this.onlineUpdate_byUserField;
            }
            set {
                this.onlineUpdate_byUserField = value;
            }
        }
        
        public long onlineUpdate_check {
            get {
                return this.onlineUpdate_checkField;
            }
            set {
                this.onlineUpdate_checkField = value;
            }
        }
        
        public long onlineUpdate_auto {
            get {
                return this.onlineUpdate_autoField;
            }
            set {
                this.onlineUpdate_autoField = value;
            }
        }
        
        public long onlineUpdate_toBeUpdated {
            get {
                return this.onlineUpdate_toBeUpdatedField;
            }
            set {
                this.onlineUpdate_toBeUpdatedField = value;
            }
        }
        
        public string pimphony_installedVersion {
            get {
                return this.pimphony_installedVersionField;
            }
            set {
                this.pimphony_installedVersionField = value;
            }
        }
        
        public string pimphony_currentVersion {
            get {
                return this.pimphony_currentVersionField;
            }
            set {
                this.pimphony_currentVersionField = value;
            }
        }
        
        public long pimphony_state {
            get {
                return this.pimphony_stateField;
            }
            set {
                this.pimphony_stateField = value;
            }
        }
        
        public long nomadic {
            get {
                return this.nomadicField;
            }
            set {
                this.nomadicField = value;
            }
        }
        
        public NotifyCallLogOptions callNotificationOptions {
            get {
                return this.callNotificationOptionsField;
            }
            set {
                this.callNotificationOptionsField = value;
            }
        }
        
        public long user_state {
            get {
                return this.user_stateField;
            }
            set {
                this.user_stateField = value;
            }
        }
        
        public string extension1 {
            get {
                return this.extension1Field;
            }
            set {
                this.extension1Field = value;
            }
        }
        
        public string extension2 {
            get {
                return this.extension2Field;
            }
            set {
                this.extension2Field = value;
            }
        }
        
        public string extension3 {
            get {
                return this.extension3Field;
            }
            set {
                this.extension3Field = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/oxo")]
    public class NotifyVoiceMailOptions {
        
        private bool notifyField;
        private bool urlField;
        private bool attachmentField;
        private bool autodeleteField;
        
        public bool notify {
            get {
                return this.notifyField;
            }
            set {
                this.notifyField = value;
            }
        }
        
        public bool url {
            get {
                return this.urlField;
            }
            set {
                this.urlField = value;
            }
        }
        
        public bool attachment {
            get {
                return this.attachmentField;
            }
            set {
                this.attachmentField = value;
            }
        }
        
        public bool autodelete {
            get {
                return this.autodeleteField;
            }
            set {
                this.autodeleteField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/oxo")]
    public class NotifyCallLogOptions {
        
        private bool notifyField;
        private bool incomingField;
        private bool outgoingField;
        private bool internalField;
        private bool externalField;
        private bool unansweredField;
        
        public bool notify {
            get {
                return this.notifyField;
            }
            set {
                this.notifyField = value;
            }
        }
        
        public bool incoming {
            get {
                return this.incomingField;
            }
            set {
                this.incomingField = value;
            }
        }
        
        public bool outgoing {
            get {
                return this.outgoingField;
            }
            set {
                this.outgoingField = value;
            }
        }
        
        public bool @internal {
            get {
                return this.internalField;
            }
            set {
                this.internalField = value;
            }
        }
        
        public bool external {
            get {
                return this.externalField;
            }
            set {
                this.externalField = value;
            }
        }
        
        public bool unanswered {
            get {
                return this.unansweredField;
            }
            set {
                this.unansweredField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/oxo")]
    public class OXOuserProfileResult {
        
        private RallarexStatus statusField;

        private OXOuserProfile oxoUserProfileField;
        
        public RallarexStatus status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        public OXOuserProfile oxoUserProfile {
            get {
                return this.oxoUserProfileField;
            }
            set {
                this.oxoUserProfileField = value;
            }
        }
    }
}

#pragma warning restore 1591
