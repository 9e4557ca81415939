// The generated SOAP types, enums, delegates and EventArgs of the v2 XmlOxo proxy that OXOservice.cs lacks:
// the C# twin of 004_ValtaZa/src/OxoService (Reference.NetworkAndUserStateTypes.vb, Reference.CompletedEventArgs.vb, oxo.vb), in this assembly because
// OxoServiceFactory finds the types by namespace in its own assembly.
namespace GallaRen.OxoService {

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class GetOXOUserStateResult {
        
        private RallarexStatus statusField;
        
        private OXOUserState oxoUserStateField;
        
        public RallarexStatus status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        public OXOUserState oxoUserState {
            get {
                return this.oxoUserStateField;
            }
            set {
                this.oxoUserStateField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class setOXOUserProfileInvoke {
        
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
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class OXOGlobalPropertiesResult {
        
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
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class RallarexStatus {
        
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
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class OXOUserFromAppInvoke {
        
        private string appField;
        
        private string loginNameField;
        
        public string app {
            get {
                return this.appField;
            }
            set {
                this.appField = value;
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

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class SetOXOUserStateInvoke {
        
        private string sessionIdField;
        
        private string loginNameField;
        
        private OXOUserState oxoUserStateField;
        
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
        
        public OXOUserState oxoUserState {
            get {
                return this.oxoUserStateField;
            }
            set {
                this.oxoUserStateField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class GetOXOUserStateInvoke {
        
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

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class DeleteNodeInvoke {
        
        private string sessionIdField;
        
        private string guidField;
        
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        public string guid {
            get {
                return this.guidField;
            }
            set {
                this.guidField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class SetNodeInvoke {
        
        private string sessionIdField;
        
        private string guidField;
        
        private OXONode nodeField;
        
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        public string guid {
            get {
                return this.guidField;
            }
            set {
                this.guidField = value;
            }
        }
        
        public OXONode node {
            get {
                return this.nodeField;
            }
            set {
                this.nodeField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class OXONode {
        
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
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class AddNodeInvoke {
        
        private string sessionIdField;
        
        private OXONode oxoNodeField;
        
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        public OXONode oxoNode {
            get {
                return this.oxoNodeField;
            }
            set {
                this.oxoNodeField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class SetNetworkGlobalPropertiesResult {
        
        private Status statusField;
        
        public Status status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class Status {
        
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
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class SetNetworkGlobalPropertiesInvoke {
        
        private string sessionIdField;
        
        private NetworkGlobalProperties networkGlobalPropertiesField;
        
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        public NetworkGlobalProperties networkGlobalProperties {
            get {
                return this.networkGlobalPropertiesField;
            }
            set {
                this.networkGlobalPropertiesField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class NetworkGlobalProperties {
        
        private long topologyField;
        
        private string api_versionField;
        
        private OXONode[] oxoNodesField;
        
        public long topology {
            get {
                return this.topologyField;
            }
            set {
                this.topologyField = value;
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
        
        public OXONode[] oxoNodes {
            get {
                return this.oxoNodesField;
            }
            set {
                this.oxoNodesField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class GetNetworkGlobalPropertiesResult {
        
        private RallarexStatus statusField;
        
        private NetworkGlobalProperties networkGlobalPropertiesField;
        
        public RallarexStatus status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        public NetworkGlobalProperties networkGlobalProperties {
            get {
                return this.networkGlobalPropertiesField;
            }
            set {
                this.networkGlobalPropertiesField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class RallarexLicenseAppInfo {
        
        private RallarexStatus statusField;
        
        private ushort licAppConsumedField;
        
        private ushort licAppTotalField;
        
        private ushort licAppValidityField;
        
        public RallarexStatus status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        public ushort licAppConsumed {
            get {
                return this.licAppConsumedField;
            }
            set {
                this.licAppConsumedField = value;
            }
        }
        
        public ushort licAppTotal {
            get {
                return this.licAppTotalField;
            }
            set {
                this.licAppTotalField = value;
            }
        }
        
        public ushort licAppValidity {
            get {
                return this.licAppValidityField;
            }
            set {
                this.licAppValidityField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class RallarexGetLicenseResult {
        
        private RallarexStatus statusField;
        
        private RallarexLicenseResultInfo resultField;
        
        private RallarexLicenseType licTypeField;
        
        private RallarexProfileType licAppObtainedField;
        
        private RallarexProfileType licAppRequestedField;
        
        private ushort licSoftReleaseField;
        
        private ushort licAppValidityField;
        
        public RallarexStatus status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        public RallarexLicenseResultInfo result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }
        
        public RallarexLicenseType licType {
            get {
                return this.licTypeField;
            }
            set {
                this.licTypeField = value;
            }
        }
        
        public RallarexProfileType licAppObtained {
            get {
                return this.licAppObtainedField;
            }
            set {
                this.licAppObtainedField = value;
            }
        }
        
        public RallarexProfileType licAppRequested {
            get {
                return this.licAppRequestedField;
            }
            set {
                this.licAppRequestedField = value;
            }
        }
        
        public ushort licSoftRelease {
            get {
                return this.licSoftReleaseField;
            }
            set {
                this.licSoftReleaseField = value;
            }
        }
        
        public ushort licAppValidity {
            get {
                return this.licAppValidityField;
            }
            set {
                this.licAppValidityField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class RejectedLine {
        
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
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class AdminStatus {
        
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
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class dummy {
        
        private SiteTypeFlags dummy1Field;
        
        private TopologyType dummy2Field;
        
        public SiteTypeFlags dummy1 {
            get {
                return this.dummy1Field;
            }
            set {
                this.dummy1Field = value;
            }
        }
        
        public TopologyType dummy2 {
            get {
                return this.dummy2Field;
            }
            set {
                this.dummy2Field = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class OXOUserState {
        
        private string nameField;
        
        private string name2Field;
        
        private string firstNameField;
        
        private string firstName2Field;
        
        private string loginNameField;
        
        private string mainNumberField;
        
        private long pwdStatusField;
        
        private long pimphony_stateField;
        
        private long pimphony_runningProfilField;
        
        private long onlineUpdate_toBeUpdatedField;
        
        private string pimphony_installedVersionField;
        
        private string pimphony_currentVersionField;
        
        private string setLanguageField;
        
        private long barringField;
        
        private RallarexStaticState staticStateField;
        
        private NomadicState nomadicStateField;
        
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
        
        public long pwdStatus {
            get {
                return this.pwdStatusField;
            }
            set {
                this.pwdStatusField = value;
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
        
        public long pimphony_runningProfil {
            get {
                return this.pimphony_runningProfilField;
            }
            set {
                this.pimphony_runningProfilField = value;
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
        
        public string setLanguage {
            get {
                return this.setLanguageField;
            }
            set {
                this.setLanguageField = value;
            }
        }
        
        public long barring {
            get {
                return this.barringField;
            }
            set {
                this.barringField = value;
            }
        }
        
        public RallarexStaticState staticState {
            get {
                return this.staticStateField;
            }
            set {
                this.staticStateField = value;
            }
        }
        
        public NomadicState nomadicState {
            get {
                return this.nomadicStateField;
            }
            set {
                this.nomadicStateField = value;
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
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class RallarexStaticState {
        
        private bool campOnActivatedField;
        
        private bool doNotDisturbActivatedField;
        
        private RallarexForwardState forwardStateField;
        
        private bool lockedField;
        
        private RallarexOverflowType overflowTypeField;
        
        private string associateField;
        
        public bool campOnActivated {
            get {
                return this.campOnActivatedField;
            }
            set {
                this.campOnActivatedField = value;
            }
        }
        
        public bool doNotDisturbActivated {
            get {
                return this.doNotDisturbActivatedField;
            }
            set {
                this.doNotDisturbActivatedField = value;
            }
        }
        
        public RallarexForwardState forwardState {
            get {
                return this.forwardStateField;
            }
            set {
                this.forwardStateField = value;
            }
        }
        
        public bool locked {
            get {
                return this.lockedField;
            }
            set {
                this.lockedField = value;
            }
        }
        
        public RallarexOverflowType overflowType {
            get {
                return this.overflowTypeField;
            }
            set {
                this.overflowTypeField = value;
            }
        }
        
        public string associate {
            get {
                return this.associateField;
            }
            set {
                this.associateField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class RallarexForwardState {
        
        private RallarexForwardType typeField;
        
        private string targetNumberField;
        
        private System.Nullable<int> durationField;
        
        private bool durationFieldSpecified;
        
        private string firstNameField;
        
        private string nameField;
        
        private RallarexForwardTargetType targetTypeField;
        
        public RallarexForwardType type {
            get {
                return this.typeField;
            }
            set {
                this.typeField = value;
            }
        }
        
        public string targetNumber {
            get {
                return this.targetNumberField;
            }
            set {
                this.targetNumberField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<int> duration {
            get {
                return this.durationField;
            }
            set {
                this.durationField = value;
            }
        }
        
        [System.Xml.Serialization.SoapIgnoreAttribute()]
        public bool durationSpecified {
            get {
                return this.durationFieldSpecified;
            }
            set {
                this.durationFieldSpecified = value;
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
        
        public string name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        public RallarexForwardTargetType targetType {
            get {
                return this.targetTypeField;
            }
            set {
                this.targetTypeField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class NomadicState {
        
        private NomadicMode nomadicModeField;
        
        private string homeNumberField;
        
        public NomadicMode nomadicMode {
            get {
                return this.nomadicModeField;
            }
            set {
                this.nomadicModeField = value;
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
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="xmlapi.alcatel.com/oxo/types")]
    public partial class AddResult {
        
        private RallarexStatus statusField;
        
        private string guidField;
        
        public RallarexStatus status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        public string guid {
            get {
                return this.guidField;
            }
            set {
                this.guidField = value;
            }
        }
    }

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    public partial class deleteNodeCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal deleteNodeCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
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
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    public partial class getOXOUserStateCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal getOXOUserStateCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public GetOXOUserStateResult Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((GetOXOUserStateResult)(this.results[0]));
            }
        }
    }

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    public partial class setOXOUserStateCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal setOXOUserStateCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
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
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    public partial class getNetworkGlobalPropertiesFromAppCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal getNetworkGlobalPropertiesFromAppCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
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
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    public partial class getOXOGlobalPropertiesFromAppCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal getOXOGlobalPropertiesFromAppCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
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
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    public partial class getAPIVersionFromAppCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal getAPIVersionFromAppCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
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
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    public partial class getOXOUserProfileFromAppCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal getOXOUserProfileFromAppCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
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
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    public partial class getOXOUserStateFromAppCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal getOXOUserStateFromAppCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public GetOXOUserStateResult Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((GetOXOUserStateResult)(this.results[0]));
            }
        }
    }

    [System.Serializable()]
    [System.Xml.Serialization.SoapType(Namespace="xmlapi.alcatel.com/oxo/types")]
    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")]
    public enum RallarexForwardTargetType {
        NONE = 0,
        NUMBER = 1,
        VOICE_MAIL = 2,
        TEXT_MESSAGE = 3,
    }

    [System.Serializable()]
    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")]
    [System.Xml.Serialization.SoapType(Namespace="xmlapi.alcatel.com/oxo/types")]
    public enum RallarexForwardType {
        NO_FORWARD = 0,
        IMMEDIATE = 1,
        ON_BUSY = 2,
        ON_NO_ANSWER = 3,
    }

    [System.Serializable()]
    [System.Xml.Serialization.SoapType(Namespace="xmlapi.alcatel.com/oxo/types")]
    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")]
    public enum RallarexLicenseResultInfo {
        OK = 0,
        NOLICENSEAVAILABLE = 1,
    }

    [System.Serializable()]
    [System.Xml.Serialization.SoapType(Namespace="xmlapi.alcatel.com/oxo/types")]
    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")]
    public enum RallarexLicenseType {
        [System.Xml.Serialization.SoapEnumAttribute("NORMAL")]
        APPLICATION = 0,
        [System.Xml.Serialization.SoapEnumAttribute("TRYANDBUY")]
        TRY_AND_BUY = 1,
    }

    [System.Serializable()]
    [System.Xml.Serialization.SoapType(Namespace="xmlapi.alcatel.com/oxo/types")]
    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")]
    public enum RallarexOverflowType {
        NO_OVERFLOW = 0,
    }

    [System.Serializable()]
    [System.Xml.Serialization.SoapType(Namespace="xmlapi.alcatel.com/oxo/types")]
    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")]
    public enum RallarexProfileType {
        BASIC = 0,
        PRO = 1,
        TEAM = 2,
        OPERATOR = 3,
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void FreeLicenseCompletedEventHandler(object sender, FreeLicenseCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void GetLicenseCompletedEventHandler(object sender, GetLicenseCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void GetLicenseInfoCompletedEventHandler(object sender, GetLicenseInfoCompletedEventArgs e);

    [System.Serializable()]
    [System.Xml.Serialization.SoapType(Namespace="xmlapi.alcatel.com/oxo/types")]
    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")]
    public enum NomadicMode {
        PRIVATE_PHONE = 0,
        LOCAL = 1,
    }

    [System.Serializable()]
    [System.Xml.Serialization.SoapType(Namespace="xmlapi.alcatel.com/oxo/types")]
    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")]
    [System.Flags()]
    public enum SiteTypeFlags {
        SITE_MONOSITE = 1,
        SITE_STANDALONE = 2,
        SITE_REFERENCE = 4,
        SITE_SECONDARY = 8,
        SITE_LOCAL = 16,
    }

    [System.Serializable()]
    [System.Xml.Serialization.SoapType(Namespace="xmlapi.alcatel.com/oxo/types")]
    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.233")]
    [System.Flags()]
    public enum TopologyType {
        TOPOLOGY_MONOSITE = 1,
        TOPOLOGY_MULTISITE = 2,
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void addNodeCompletedEventHandler(object sender, addNodeCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void deleteNodeCompletedEventHandler(object sender, deleteNodeCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void dummyOperationCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void getAPIVersionCompletedEventHandler(object sender, getAPIVersionCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void getAPIVersionFromAppCompletedEventHandler(object sender, getAPIVersionFromAppCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void getNetworkGlobalPropertiesCompletedEventHandler(object sender, getNetworkGlobalPropertiesCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void getNetworkGlobalPropertiesFromAppCompletedEventHandler(object sender, getNetworkGlobalPropertiesFromAppCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void getOXOGlobalPropertiesCompletedEventHandler(object sender, getOXOGlobalPropertiesCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void getOXOGlobalPropertiesFromAppCompletedEventHandler(object sender, getOXOGlobalPropertiesFromAppCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void getOXOTimeCompletedEventHandler(object sender, getOXOTimeCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void getOXOUserProfileCompletedEventHandler(object sender, getOXOUserProfileCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void getOXOUserProfileFromAppCompletedEventHandler(object sender, getOXOUserProfileFromAppCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void getOXOUserStateCompletedEventHandler(object sender, getOXOUserStateCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void getOXOUserStateFromAppCompletedEventHandler(object sender, getOXOUserStateFromAppCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void setNetworkGlobalPropertiesCompletedEventHandler(object sender, setNetworkGlobalPropertiesCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void setNodeCompletedEventHandler(object sender, setNodeCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void setOXOGlobalPropertiesCompletedEventHandler(object sender, setOXOGlobalPropertiesCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void setOXOTimeCompletedEventHandler(object sender, setOXOTimeCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void setOXOUserProfileCompletedEventHandler(object sender, setOXOUserProfileCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void setOXOUserStateCompletedEventHandler(object sender, setOXOUserStateCompletedEventArgs e);
}
