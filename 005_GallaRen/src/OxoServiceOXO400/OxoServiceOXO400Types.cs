// The v1 XmlOxo proxy's data types, delegates and EventArgs that OxoServiceOXO400.cs lacks: copies of the v2 ones
// (OxoService/) in the v1 type namespace, with OXOTime sent as a string (OXOTimeResult reads it so for v1).
namespace GallaRen.OxoServiceOXO400 {

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/oxo")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class ShortOXOUser {
        
        private string nameField;
        
        private string name2Field;
        
        private string firstNameField;
        
        private string firstName2Field;
        
        private string loginNameField;
        
        private string mainNumberField;
        
        private string siteField;
        
        private long pwdStatusField;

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
        
        public string name2 {
            get {
                return this.name2Field;
            }
            set {
                this.name2Field = value;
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
        
        public string firstName2 {
            get {
                return this.firstName2Field;
            }
            set {
                this.firstName2Field = value;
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
        
        public string site {
            get {
                return this.siteField;
            }
            set {
                this.siteField = value;
            }
        }
        
        public long pwdStatus {
            get {
                return this.pwdStatusField;
            }
            set {
                this.pwdStatusField = value;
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

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/oxo")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class OXOGlobalPropertiesInvoke {
        
        private string sessionIdField;

        private OXOGlobalProperties oxoGlobalPropertiesField;
        
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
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

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/oxo")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class OXOGlobalProperties {
        
        private string guidField;
        
        private string nameField;
        
        private string ipAddressField;
        
        private long httpPortField;
        
        private long httpsPortField;
        
        private long siteTypeField;
        
        private System.DateTime lastSyncDateField;
        
        private string syncInfoField;
        
        private long localPbkStateField;
        
        private string modemNumberField;
        
        private long v24portField;
        
        private string api_versionField;
        
        private string oxo_releaseField;
        
        private string oxo_cpuidField;
        
        private string onlineUpdate_urlField;
        
        private long defaultOnlineUpdate_enabledField;
        
        private long defaultOnlineUpdate_byUserField;
        
        private long defaultOnlineUpdate_checkField;
        
        private long defaultOnlineUpdate_autoField;
        
        private long onlineUpdate_oneTouchUpdateField;
        
        private string onlineUpdate_pathField;
        
        private long onlineUpdate_lanField;
        
        private string pimphony_lastVersionField;
        
        private long defaultVmailNotificationOptionsField;
        
        private long defaultCallNotificationOptionsField;
        
        private long defaultPimphony_profilField;
        
        private long defaultPimphony_topologyField;
        
        private string oxo_customerIDNameField;
        
        private string oxo_customerIDAddressField;
        
        private string oxo_customerIDPersonField;
        
        private string oxo_customerPhoneField;
        
        private string oxo_customerFaxField;
        
        private string vmailNotification_serverField;
        
        private long vmailNotification_inServiceField;
        
        private string voIpBoardAddressField;
        
        private string[] availableLanguagesField;
        
        private string extension1Field;
        
        private string extension2Field;
        
        private string extension3Field;
        
        private ShortOXOUser[] shortOXOUserField;
        
        public string guid {
            get {
                return this.guidField;
            }
            set {
                this.guidField = value;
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
        
        public string ipAddress {
            get {
                return this.ipAddressField;
            }
            set {
                this.ipAddressField = value;
            }
        }
        
        public long httpPort {
            get {
                return this.httpPortField;
            }
            set {
                this.httpPortField = value;
            }
        }
        
        public long httpsPort {
            get {
                return this.httpsPortField;
            }
            set {
                this.httpsPortField = value;
            }
        }
        
        public long siteType {
            get {
                return this.siteTypeField;
            }
            set {
                this.siteTypeField = value;
            }
        }
        
        public System.DateTime lastSyncDate {
            get {
                return this.lastSyncDateField;
            }
            set {
                this.lastSyncDateField = value;
            }
        }
        
        public string syncInfo {
            get {
                return this.syncInfoField;
            }
            set {
                this.syncInfoField = value;
            }
        }
        
        public long localPbkState {
            get {
                return this.localPbkStateField;
            }
            set {
                this.localPbkStateField = value;
            }
        }
        
        public string modemNumber {
            get {
                return this.modemNumberField;
            }
            set {
                this.modemNumberField = value;
            }
        }
        
        public long v24port {
            get {
                return this.v24portField;
            }
            set {
                this.v24portField = value;
            }
        }
        
        public string api_version {
            get {
                return this.api_versionField;
            }
            set {
                this.api_versionField = value;
            }
        }
        
        public string oxo_release {
            get {
                return this.oxo_releaseField;
            }
            set {
                this.oxo_releaseField = value;
            }
        }
        
        public string oxo_cpuid {
            get {
                return this.oxo_cpuidField;
            }
            set {
                this.oxo_cpuidField = value;
            }
        }
        
        public string onlineUpdate_url {
            get {
                return this.onlineUpdate_urlField;
            }
            set {
                this.onlineUpdate_urlField = value;
            }
        }
        
        public long defaultOnlineUpdate_enabled {
            get {
                return this.defaultOnlineUpdate_enabledField;
            }
            set {
                this.defaultOnlineUpdate_enabledField = value;
            }
        }
        
        public long defaultOnlineUpdate_byUser {
            get {
                return this.defaultOnlineUpdate_byUserField;
            }
            set {
                this.defaultOnlineUpdate_byUserField = value;
            }
        }
        
        public long defaultOnlineUpdate_check {
            get {
                return this.defaultOnlineUpdate_checkField;
            }
            set {
                this.defaultOnlineUpdate_checkField = value;
            }
        }
        
        public long defaultOnlineUpdate_auto {
            get {
                return this.defaultOnlineUpdate_autoField;
            }
            set {
                this.defaultOnlineUpdate_autoField = value;
            }
        }
        
        public long onlineUpdate_oneTouchUpdate {
            get {
                return this.onlineUpdate_oneTouchUpdateField;
            }
            set {
                this.onlineUpdate_oneTouchUpdateField = value;
            }
        }
        
        public string onlineUpdate_path {
            get {
                return this.onlineUpdate_pathField;
            }
            set {
                this.onlineUpdate_pathField = value;
            }
        }
        
        public long onlineUpdate_lan {
            get {
                return this.onlineUpdate_lanField;
            }
            set {
                this.onlineUpdate_lanField = value;
            }
        }
        
        public string pimphony_lastVersion {
            get {
                return this.pimphony_lastVersionField;
            }
            set {
                this.pimphony_lastVersionField = value;
            }
        }
        
        public long defaultVmailNotificationOptions {
            get {
                return this.defaultVmailNotificationOptionsField;
            }
            set {
                this.defaultVmailNotificationOptionsField = value;
            }
        }
        
        public long defaultCallNotificationOptions {
            get {
                return this.defaultCallNotificationOptionsField;
            }
            set {
                this.defaultCallNotificationOptionsField = value;
            }
        }
        
        public long defaultPimphony_profil {
            get {
                return this.defaultPimphony_profilField;
            }
            set {
                this.defaultPimphony_profilField = value;
            }
        }
        
        public long defaultPimphony_topology {
            get {
                return this.defaultPimphony_topologyField;
            }
            set {
                this.defaultPimphony_topologyField = value;
            }
        }
        
        public string oxo_customerIDName {
            get {
                return this.oxo_customerIDNameField;
            }
            set {
                this.oxo_customerIDNameField = value;
            }
        }
        
        public string oxo_customerIDAddress {
            get {
                return this.oxo_customerIDAddressField;
            }
            set {
                this.oxo_customerIDAddressField = value;
            }
        }
        
        public string oxo_customerIDPerson {
            get {
                return this.oxo_customerIDPersonField;
            }
            set {
                this.oxo_customerIDPersonField = value;
            }
        }
        
        public string oxo_customerPhone {
            get {
                return this.oxo_customerPhoneField;
            }
            set {
                this.oxo_customerPhoneField = value;
            }
        }
        
        public string oxo_customerFax {
            get {
                return this.oxo_customerFaxField;
            }
            set {
                this.oxo_customerFaxField = value;
            }
        }
        
        public string vmailNotification_server {
            get {
                return this.vmailNotification_serverField;
            }
            set {
                this.vmailNotification_serverField = value;
            }
        }
        
        public long vmailNotification_inService {
            get {
                return this.vmailNotification_inServiceField;
            }
            set {
                this.vmailNotification_inServiceField = value;
            }
        }
        
        public string voIpBoardAddress {
            get {
                return this.voIpBoardAddressField;
            }
            set {
                this.voIpBoardAddressField = value;
            }
        }
        
        public string[] availableLanguages {
            get {
                return this.availableLanguagesField;
            }
            set {
                this.availableLanguagesField = value;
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
        
        public ShortOXOUser[] shortOXOUser {
            get {
                return this.shortOXOUserField;
            }
            set {
                this.shortOXOUserField = value;
            }
        }
    }

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/oxo")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class getOXOuserProfileInvoke {
        
        private string sessionIdField;
        
        private string loginNameField;
        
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
    }

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/oxo")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class OXOTimeResult {
        
        private RallarexStatus statusField;
        
        private string oXOTimeField;
        
        private string oXODiffTimeField;
        
        public RallarexStatus status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        public string OXOTime {
            get {
                return this.oXOTimeField;
            }
            set {
                this.oXOTimeField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(DataType="duration")]
        public string OXODiffTime {
            get {
                return this.oXODiffTimeField;
            }
            set {
                this.oXODiffTimeField = value;
            }
        }
    }

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class getOXOGlobalPropertiesCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal getOXOGlobalPropertiesCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public OXOGlobalPropertiesResult Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((OXOGlobalPropertiesResult)(this.results[0]));
            }
        }
    }

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class setOXOGlobalPropertiesCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal setOXOGlobalPropertiesCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
    }

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class getOXOTimeCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal getOXOTimeCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public OXOTimeResult Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((OXOTimeResult)(this.results[0]));
            }
        }
    }

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class getOXOUserProfileCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal getOXOUserProfileCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public OXOuserProfileResult Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((OXOuserProfileResult)(this.results[0]));
            }
        }
    }

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class setOXOUserProfileCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal setOXOUserProfileCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public AdminStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((AdminStatus)(this.results[0]));
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void getOXOGlobalPropertiesCompletedEventHandler(object sender, getOXOGlobalPropertiesCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void getOXOTimeCompletedEventHandler(object sender, getOXOTimeCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void getOXOUserProfileCompletedEventHandler(object sender, getOXOUserProfileCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void setOXOGlobalPropertiesCompletedEventHandler(object sender, setOXOGlobalPropertiesCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void setOXOUserProfileCompletedEventHandler(object sender, setOXOUserProfileCompletedEventArgs e);

}
