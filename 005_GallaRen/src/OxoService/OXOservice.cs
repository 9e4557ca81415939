namespace GallaRen.OxoService {
    using System.Diagnostics;
    using System.Xml.Serialization;
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class OXOuserProfile {
        
        private string nameField;
        
        private string name2Field;
        
        private string firstNameField;
        
        private string firstName2Field;
        
        private string loginNameField;
        
        private string mainNumberField;
        
        private string siteField;
        
        private long pwdStatusField;
        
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
        
        private string pimphony_ipAddressField;
        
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
        
        private string mobilePhoneNumberField;
        
        private string homePhoneNumberField;
        
        private string otherPhoneNumberField;
        
        private long rightsField;
        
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
        
        public string pimphony_ipAddress {
            get {
                return this.pimphony_ipAddressField;
            }
            set {
                this.pimphony_ipAddressField = value;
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
        
        public string mobilePhoneNumber {
            get {
                return this.mobilePhoneNumberField;
            }
            set {
                this.mobilePhoneNumberField = value;
            }
        }
        
        public string homePhoneNumber {
            get {
                return this.homePhoneNumberField;
            }
            set {
                this.homePhoneNumberField = value;
            }
        }
        
        public string otherPhoneNumber {
            get {
                return this.otherPhoneNumberField;
            }
            set {
                this.otherPhoneNumberField = value;
            }
        }
        
        public long rights {
            get {
                return this.rightsField;
            }
            set {
                this.rightsField = value;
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
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class NotifyVoiceMailOptions {
        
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
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class NotifyCallLogOptions {
        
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
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class OXOuserProfileResult {
        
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
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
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
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class setOXOTimeInvoke {
        
        private string sessionIdField;
        
        private System.DateTime oXOTimeField;
        
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        public System.DateTime OXOTime {
            get {
                return this.oXOTimeField;
            }
            set {
                this.oXOTimeField = value;
            }
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class OXOTimeResult {
        
        private RallarexStatus statusField;
        
        private System.DateTime oXOTimeField;
        
        private string oXODiffTimeField;
        
        public RallarexStatus status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        public System.DateTime OXOTime {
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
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
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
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
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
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
    public partial class setOXOTimeCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal setOXOTimeCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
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

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class GetLicenseCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal GetLicenseCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public RallarexGetLicenseResult Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexGetLicenseResult)(this.results[0]));
            }
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class FreeLicenseCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal FreeLicenseCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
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
    public partial class GetLicenseInfoCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal GetLicenseInfoCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public RallarexLicenseAppInfo Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexLicenseAppInfo)(this.results[0]));
            }
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class getAPIVersionCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal getAPIVersionCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public string Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[0]));
            }
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class getNetworkGlobalPropertiesCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal getNetworkGlobalPropertiesCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public GetNetworkGlobalPropertiesResult Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((GetNetworkGlobalPropertiesResult)(this.results[0]));
            }
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class setNetworkGlobalPropertiesCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal setNetworkGlobalPropertiesCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public SetNetworkGlobalPropertiesResult Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((SetNetworkGlobalPropertiesResult)(this.results[0]));
            }
        }
    }

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class addNodeCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal addNodeCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public AddResult Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((AddResult)(this.results[0]));
            }
        }
    }

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class setNodeCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal setNodeCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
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
}
