namespace JalteVio.PhoneService {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    
    
    public partial class XmlPhoneService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private void One_personalAttendantStateOperationCompleted(object arg) {
            if ((this.e_personalAttendantStateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.e_personalAttendantStateCompleted(this, new e_personalAttendantStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/phone/e_unanswdCallNotif", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("e_unanswdCallNotif")]
        public PhoneService.UnansweredCallEvent e_unanswdCallNotif() {
            object[] results = this.Invoke("e_unanswdCallNotif", new object[0]);
            return ((PhoneService.UnansweredCallEvent)(results[0]));
        }
        
        public System.IAsyncResult Begine_unanswdCallNotif(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("e_unanswdCallNotif", new object[0], callback, asyncState);
        }
        
        public PhoneService.UnansweredCallEvent Ende_unanswdCallNotif(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((PhoneService.UnansweredCallEvent)(results[0]));
        }
        
        public void e_unanswdCallNotifAsync() {
            this.e_unanswdCallNotifAsync(null);
        }
        
        public void e_unanswdCallNotifAsync(object userState) {
            if ((this.e_unanswdCallNotifOperationCompleted == null)) {
                this.e_unanswdCallNotifOperationCompleted = new System.Threading.SendOrPostCallback(this.One_unanswdCallNotifOperationCompleted);
            }
            this.InvokeAsync("e_unanswdCallNotif", new object[0], this.e_unanswdCallNotifOperationCompleted, userState);
        }
        
        private void One_unanswdCallNotifOperationCompleted(object arg) {
            if ((this.e_unanswdCallNotifCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.e_unanswdCallNotifCompleted(this, new e_unanswdCallNotifCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/phone/e_callChange", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("e_callChange")]
        public PhoneService.callChangedEvent e_callChange() {
            object[] results = this.Invoke("e_callChange", new object[0]);
            return ((PhoneService.callChangedEvent)(results[0]));
        }
        
        public System.IAsyncResult Begine_callChange(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("e_callChange", new object[0], callback, asyncState);
        }
        
        public PhoneService.callChangedEvent Ende_callChange(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((PhoneService.callChangedEvent)(results[0]));
        }
        
        public void e_callChangeAsync() {
            this.e_callChangeAsync(null);
        }
        
        public void e_callChangeAsync(object userState) {
            if ((this.e_callChangeOperationCompleted == null)) {
                this.e_callChangeOperationCompleted = new System.Threading.SendOrPostCallback(this.One_callChangeOperationCompleted);
            }
            this.InvokeAsync("e_callChange", new object[0], this.e_callChangeOperationCompleted, userState);
        }
        
        private void One_callChangeOperationCompleted(object arg) {
            if ((this.e_callChangeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.e_callChangeCompleted(this, new e_callChangeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getCallRecordCapabilities", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public PhoneService.RallarexCallRecordCapabilities getCallRecordCapabilities(string sessionId) {
            object[] results = this.Invoke("getCallRecordCapabilities", new object[] {
                        sessionId});
            return ((PhoneService.RallarexCallRecordCapabilities)(results[0]));
        }
        
        public System.IAsyncResult BegingetCallRecordCapabilities(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getCallRecordCapabilities", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        public PhoneService.RallarexCallRecordCapabilities EndgetCallRecordCapabilities(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((PhoneService.RallarexCallRecordCapabilities)(results[0]));
        }
        
        public void getCallRecordCapabilitiesAsync(string sessionId) {
            this.getCallRecordCapabilitiesAsync(sessionId, null);
        }
        
        public void getCallRecordCapabilitiesAsync(string sessionId, object userState) {
            if ((this.getCallRecordCapabilitiesOperationCompleted == null)) {
                this.getCallRecordCapabilitiesOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetCallRecordCapabilitiesOperationCompleted);
            }
            this.InvokeAsync("getCallRecordCapabilities", new object[] {
                        sessionId}, this.getCallRecordCapabilitiesOperationCompleted, userState);
        }
        
        private void OngetCallRecordCapabilitiesOperationCompleted(object arg) {
            if ((this.getCallRecordCapabilitiesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getCallRecordCapabilitiesCompleted(this, new getCallRecordCapabilitiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("startRecord", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public PhoneService.RallarexStatus startRecord(string sessionId) {
            object[] results = this.Invoke("startRecord", new object[] {
                        sessionId});
            return ((PhoneService.RallarexStatus)(results[0]));
        }
        
        public System.IAsyncResult BeginstartRecord(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("startRecord", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        public PhoneService.RallarexStatus EndstartRecord(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((PhoneService.RallarexStatus)(results[0]));
        }
        
        public void startRecordAsync(string sessionId) {
            this.startRecordAsync(sessionId, null);
        }
        
        public void startRecordAsync(string sessionId, object userState) {
            if ((this.startRecordOperationCompleted == null)) {
                this.startRecordOperationCompleted = new System.Threading.SendOrPostCallback(this.OnstartRecordOperationCompleted);
            }
            this.InvokeAsync("startRecord", new object[] {
                        sessionId}, this.startRecordOperationCompleted, userState);
        }
        
        private void OnstartRecordOperationCompleted(object arg) {
            if ((this.startRecordCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.startRecordCompleted(this, new startRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("stopRecord", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public PhoneService.RallarexStatus stopRecord(string sessionId) {
            object[] results = this.Invoke("stopRecord", new object[] {
                        sessionId});
            return ((PhoneService.RallarexStatus)(results[0]));
        }
        
        public System.IAsyncResult BeginstopRecord(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("stopRecord", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        public PhoneService.RallarexStatus EndstopRecord(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((PhoneService.RallarexStatus)(results[0]));
        }
        
        public void stopRecordAsync(string sessionId) {
            this.stopRecordAsync(sessionId, null);
        }
        
        public void stopRecordAsync(string sessionId, object userState) {
            if ((this.stopRecordOperationCompleted == null)) {
                this.stopRecordOperationCompleted = new System.Threading.SendOrPostCallback(this.OnstopRecordOperationCompleted);
            }
            this.InvokeAsync("stopRecord", new object[] {
                        sessionId}, this.stopRecordOperationCompleted, userState);
        }
        
        private void OnstopRecordOperationCompleted(object arg) {
            if ((this.stopRecordCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.stopRecordCompleted(this, new stopRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("pauseRecord", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public PhoneService.RallarexStatus pauseRecord(string sessionId) {
            object[] results = this.Invoke("pauseRecord", new object[] {
                        sessionId});
            return ((PhoneService.RallarexStatus)(results[0]));
        }
        
        public System.IAsyncResult BeginpauseRecord(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("pauseRecord", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        public PhoneService.RallarexStatus EndpauseRecord(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((PhoneService.RallarexStatus)(results[0]));
        }
        
        public void pauseRecordAsync(string sessionId) {
            this.pauseRecordAsync(sessionId, null);
        }
        
        public void pauseRecordAsync(string sessionId, object userState) {
            if ((this.pauseRecordOperationCompleted == null)) {
                this.pauseRecordOperationCompleted = new System.Threading.SendOrPostCallback(this.OnpauseRecordOperationCompleted);
            }
            this.InvokeAsync("pauseRecord", new object[] {
                        sessionId}, this.pauseRecordOperationCompleted, userState);
        }
        
        private void OnpauseRecordOperationCompleted(object arg) {
            if ((this.pauseRecordCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.pauseRecordCompleted(this, new pauseRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("continueRecord", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public PhoneService.RallarexStatus continueRecord(string sessionId) {
            object[] results = this.Invoke("continueRecord", new object[] {
                        sessionId});
            return ((PhoneService.RallarexStatus)(results[0]));
        }
        
        public System.IAsyncResult BegincontinueRecord(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("continueRecord", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        public PhoneService.RallarexStatus EndcontinueRecord(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((PhoneService.RallarexStatus)(results[0]));
        }
        
        public void continueRecordAsync(string sessionId) {
            this.continueRecordAsync(sessionId, null);
        }
        
        public void continueRecordAsync(string sessionId, object userState) {
            if ((this.continueRecordOperationCompleted == null)) {
                this.continueRecordOperationCompleted = new System.Threading.SendOrPostCallback(this.OncontinueRecordOperationCompleted);
            }
            this.InvokeAsync("continueRecord", new object[] {
                        sessionId}, this.continueRecordOperationCompleted, userState);
        }
        
        private void OncontinueRecordOperationCompleted(object arg) {
            if ((this.continueRecordCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.continueRecordCompleted(this, new continueRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("cancelRecord", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("status")]
        public PhoneService.RallarexStatus cancelRecord(string sessionId) {
            object[] results = this.Invoke("cancelRecord", new object[] {
                        sessionId});
            return ((PhoneService.RallarexStatus)(results[0]));
        }
        
        public System.IAsyncResult BegincancelRecord(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("cancelRecord", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        public PhoneService.RallarexStatus EndcancelRecord(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((PhoneService.RallarexStatus)(results[0]));
        }
        
        public void cancelRecordAsync(string sessionId) {
            this.cancelRecordAsync(sessionId, null);
        }
        
        public void cancelRecordAsync(string sessionId, object userState) {
            if ((this.cancelRecordOperationCompleted == null)) {
                this.cancelRecordOperationCompleted = new System.Threading.SendOrPostCallback(this.OncancelRecordOperationCompleted);
            }
            this.InvokeAsync("cancelRecord", new object[] {
                        sessionId}, this.cancelRecordOperationCompleted, userState);
        }
        
        private void OncancelRecordOperationCompleted(object arg) {
            if ((this.cancelRecordCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.cancelRecordCompleted(this, new cancelRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("getRecordState", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        [return: System.Xml.Serialization.SoapElementAttribute("result")]
        public PhoneService.RecordStateResult getRecordState(string sessionId) {
            object[] results = this.Invoke("getRecordState", new object[] {
                        sessionId});
            return ((PhoneService.RecordStateResult)(results[0]));
        }
        
        public System.IAsyncResult BegingetRecordState(string sessionId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getRecordState", new object[] {
                        sessionId}, callback, asyncState);
        }
        
        public PhoneService.RecordStateResult EndgetRecordState(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((PhoneService.RecordStateResult)(results[0]));
        }
        
        public void getRecordStateAsync(string sessionId) {
            this.getRecordStateAsync(sessionId, null);
        }
        
        public void getRecordStateAsync(string sessionId, object userState) {
            if ((this.getRecordStateOperationCompleted == null)) {
                this.getRecordStateOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetRecordStateOperationCompleted);
            }
            this.InvokeAsync("getRecordState", new object[] {
                        sessionId}, this.getRecordStateOperationCompleted, userState);
        }
        
        private void OngetRecordStateOperationCompleted(object arg) {
            if ((this.getRecordStateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getRecordStateCompleted(this, new getRecordStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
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
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone/types")]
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
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone/types")]
    public class RallarexCallRecordCapabilities {
        private RallarexStatus statusField;
        
        private bool startRecordField;
        
        private bool stopRecordField;
        
        private bool pauseRecordField;
        
        private bool continueRecordField;
        
        private bool getRecordStateField;
        
        public RallarexStatus status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        public bool startRecord {
            get {
                return this.startRecordField;
            }
            set {
                this.startRecordField = value;
            }
        }
        
        public bool stopRecord {
            get {
                return this.stopRecordField;
            }
            set {
                this.stopRecordField = value;
            }
        }
        
        public bool pauseRecord {
            get {
                return this.pauseRecordField;
            }
            set {
                this.pauseRecordField = value;
            }
        }
        
        public bool continueRecord {
            get {
                return this.continueRecordField;
            }
            set {
                this.continueRecordField = value;
            }
        }
        
        public bool getRecordState {
            get {
                return this.getRecordStateField;
            }
            set {
                this.getRecordStateField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone/types")]
    public class RecordStateResult {
        private RallarexStatus statusField;
        
        private RecordState stateField;
        
        public RallarexStatus status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        public RecordState state {
            get {
                return this.stateField;
            }
            set {
                this.stateField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone/types")]
    public class UserLogin {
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone/types")]
    public class PhoneStaticStateEvent2 {
        private string sessionIdField;
        
        private RallarexStaticState2 contentField;
        
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        public RallarexStaticState2 content {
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
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone/types")]
    public class RallarexStaticState2 {
        private System.Nullable<bool> outOfServicePhysicField;
        
        private bool outOfServicePhysicFieldSpecified;
        
        private System.Nullable<bool> outOfServiceLogicField;
        
        private bool outOfServiceLogicFieldSpecified;
        
        private string extension1Field;
        
        private System.Nullable<int> extension2Field;
        
        private bool extension2FieldSpecified;
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> outOfServicePhysic {
            get {
                return this.outOfServicePhysicField;
            }
            set {
                this.outOfServicePhysicField = value;
            }
        }
        
        [System.Xml.Serialization.SoapIgnoreAttribute()]
        public bool outOfServicePhysicSpecified {
            get {
                return this.outOfServicePhysicFieldSpecified;
            }
            set {
                this.outOfServicePhysicFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> outOfServiceLogic {
            get {
                return this.outOfServiceLogicField;
            }
            set {
                this.outOfServiceLogicField = value;
            }
        }
        
        [System.Xml.Serialization.SoapIgnoreAttribute()]
        public bool outOfServiceLogicSpecified {
            get {
                return this.outOfServiceLogicFieldSpecified;
            }
            set {
                this.outOfServiceLogicFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public string Extension1 {
            get {
                return this.extension1Field;
            }
            set {
                this.extension1Field = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<int> Extension2 {
            get {
                return this.extension2Field;
            }
            set {
                this.extension2Field = value;
            }
        }
        
        [System.Xml.Serialization.SoapIgnoreAttribute()]
        public bool Extension2Specified {
            get {
                return this.extension2FieldSpecified;
            }
            set {
                this.extension2FieldSpecified = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone/types")]
    public class PhoneStaticStateEvent {
        private string sessionIdField;
        
        private RallarexStaticState contentField;
        
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        public RallarexStaticState content {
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
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone/types")]
    public class NomadeStateEvent {
        private string sessionIdField;
        
        private NomadMode stateField;
        
        private string homeNumberField;
        
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        public NomadMode state {
            get {
                return this.stateField;
            }
            set {
                this.stateField = value;
            }
        }
        
        public string homeNumber {
            get {
                return this.homeNumberField;
            }
            set {
                this.homeNumberField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone/types")]
    public class PersonalAttendantStateEvent {
        private string sessionIdField;
        
        private bool personalAttendantStateField;
        
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        public bool personalAttendantState {
            get {
                return this.personalAttendantStateField;
            }
            set {
                this.personalAttendantStateField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone/types")]
    public class UnansweredCallEvent {
        private string sessionIdField;
        
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone/types")]
    public class callChangedEvent {
        private string sessionIdField;
        
        private long callRefField;
        
        private bool callIsPresentField;
        
        private string nameField;
        
        private bool callIsRedirectField;
        
        private CallState stateField;
        
        private CallCause causeField;
        
        private string numberField;
        
        private string initialCalledNumberField;
        
        private string initialCalledNameField;
        
        private int originField;
        
        private string correlatorField;
        
        private AcdCalling acdCallingField;
        
        private bool isCurrentCallField;
        
        private long capabilitiesField;
        
        private long changeFlagField;
        
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        public long callRef {
            get {
                return this.callRefField;
            }
            set {
                this.callRefField = value;
            }
        }
        
        public bool callIsPresent {
            get {
                return this.callIsPresentField;
            }
            set {
                this.callIsPresentField = value;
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
        
        public bool callIsRedirect {
            get {
                return this.callIsRedirectField;
            }
            set {
                this.callIsRedirectField = value;
            }
        }
        
        public CallState state {
            get {
                return this.stateField;
            }
            set {
                this.stateField = value;
            }
        }
        
        public CallCause cause {
            get {
                return this.causeField;
            }
            set {
                this.causeField = value;
            }
        }
        
        public string number {
            get {
                return this.numberField;
            }
            set {
                this.numberField = value;
            }
        }
        
        public string initialCalledNumber {
            get {
                return this.initialCalledNumberField;
            }
            set {
                this.initialCalledNumberField = value;
            }
        }
        
        public string initialCalledName {
            get {
                return this.initialCalledNameField;
            }
            set {
                this.initialCalledNameField = value;
            }
        }
        
        public int origin {
            get {
                return this.originField;
            }
            set {
                this.originField = value;
            }
        }
        
        public string correlator {
            get {
                return this.correlatorField;
            }
            set {
                this.correlatorField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public AcdCalling acdCalling {
            get {
                return this.acdCallingField;
            }
            set {
                this.acdCallingField = value;
            }
        }
        
        public bool isCurrentCall {
            get {
                return this.isCurrentCallField;
            }
            set {
                this.isCurrentCallField = value;
            }
        }
        
        public long capabilities {
            get {
                return this.capabilitiesField;
            }
            set {
                this.capabilitiesField = value;
            }
        }
        
        public long changeFlag {
            get {
                return this.changeFlagField;
            }
            set {
                this.changeFlagField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone/types")]
    public class AcdCalling {
        private string callingField;
        
        private long idField;
        
        private string groupNumberField;
        
        private string groupNameField;
        
        private long timeField;
        
        public string calling {
            get {
                return this.callingField;
            }
            set {
                this.callingField = value;
            }
        }
        
        public long id {
            get {
                return this.idField;
            }
            set {
                this.idField = value;
            }
        }
        
        public string groupNumber {
            get {
                return this.groupNumberField;
            }
            set {
                this.groupNumberField = value;
            }
        }
        
        public string groupName {
            get {
                return this.groupNameField;
            }
            set {
                this.groupNameField = value;
            }
        }
        
        public long time {
            get {
                return this.timeField;
            }
            set {
                this.timeField = value;
            }
        }
    }
}
