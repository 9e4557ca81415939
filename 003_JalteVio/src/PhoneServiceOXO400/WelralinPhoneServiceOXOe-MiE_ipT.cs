namespace JalteVio.PhoneServiceOXO400 {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class SetSDK {
        
        private string sessionIdField;
        
        private ModifiedKey eltField;
        
        /// <remarks/>
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        /// <remarks/>
        public ModifiedKey elt {
            get {
                return this.eltField;
            }
            set {
                this.eltField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class NewKey {
        
        private int positionField;
        
        private ItemId repIdField;
        
        private string labelField;
        
        /// <remarks/>
        public int position {
            get {
                return this.positionField;
            }
            set {
                this.positionField = value;
            }
        }
        
        /// <remarks/>
        public ItemId repId {
            get {
                return this.repIdField;
            }
            set {
                this.repIdField = value;
            }
        }
        
        /// <remarks/>
        public string label {
            get {
                return this.labelField;
            }
            set {
                this.labelField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class CreateSDK {
        
        private string sessionIdField;
        
        private NewKey eltField;
        
        /// <remarks/>
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        /// <remarks/>
        public NewKey elt {
            get {
                return this.eltField;
            }
            set {
                this.eltField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class RepertoryElt {
        
        private ItemId itemIdField;
        
        private string nameField;
        
        private string firstNameField;
        
        private string numberField;
        
        /// <remarks/>
        public ItemId itemId {
            get {
                return this.itemIdField;
            }
            set {
                this.itemIdField = value;
            }
        }
        
        /// <remarks/>
        public string name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        /// <remarks/>
        public string firstName {
            get {
                return this.firstNameField;
            }
            set {
                this.firstNameField = value;
            }
        }
        
        /// <remarks/>
        public string number {
            get {
                return this.numberField;
            }
            set {
                this.numberField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class Key {
        
        private int positionField;
        
        private ItemId itemIdField;
        
        private string labelField;
        
        private RepertoryElt repEltField;
        
        /// <remarks/>
        public int position {
            get {
                return this.positionField;
            }
            set {
                this.positionField = value;
            }
        }
        
        /// <remarks/>
        public ItemId itemId {
            get {
                return this.itemIdField;
            }
            set {
                this.itemIdField = value;
            }
        }
        
        /// <remarks/>
        public string label {
            get {
                return this.labelField;
            }
            set {
                this.labelField = value;
            }
        }
        
        /// <remarks/>
        public RepertoryElt repElt {
            get {
                return this.repEltField;
            }
            set {
                this.repEltField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class SDKResult {
        
        private RallarexStatus statusField;
        
        private int totalField;
        
        private Key[] contentField;
        
        /// <remarks/>
        public RallarexStatus status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        /// <remarks/>
        public int total {
            get {
                return this.totalField;
            }
            set {
                this.totalField = value;
            }
        }
        
        /// <remarks/>
        public Key[] content {
            get {
                return this.contentField;
            }
            set {
                this.contentField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class NotifyCallLogOptions {
        
        private bool notifyField;
        
        private bool incomingField;
        
        private bool outgoingField;
        
        private bool internalField;
        
        private bool externalField;
        
        private bool unansweredField;
        
        /// <remarks/>
        public bool notify {
            get {
                return this.notifyField;
            }
            set {
                this.notifyField = value;
            }
        }
        
        /// <remarks/>
        public bool incoming {
            get {
                return this.incomingField;
            }
            set {
                this.incomingField = value;
            }
        }
        
        /// <remarks/>
        public bool outgoing {
            get {
                return this.outgoingField;
            }
            set {
                this.outgoingField = value;
            }
        }
        
        /// <remarks/>
        public bool @internal {
            get {
                return this.internalField;
            }
            set {
                this.internalField = value;
            }
        }
        
        /// <remarks/>
        public bool external {
            get {
                return this.externalField;
            }
            set {
                this.externalField = value;
            }
        }
        
        /// <remarks/>
        public bool unanswered {
            get {
                return this.unansweredField;
            }
            set {
                this.unansweredField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class NotifyCallLog {
        
        private string sessionIdField;
        
        private string eMailAddressField;
        
        private NotifyCallLogOptions optionsField;
        
        /// <remarks/>
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        /// <remarks/>
        public string eMailAddress {
            get {
                return this.eMailAddressField;
            }
            set {
                this.eMailAddressField = value;
            }
        }
        
        /// <remarks/>
        public NotifyCallLogOptions options {
            get {
                return this.optionsField;
            }
            set {
                this.optionsField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class DeleteCallLog {
        
        private string sessionIdField;
        
        private ItemId[] contentField;
        
        /// <remarks/>
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        /// <remarks/>
        public ItemId[] content {
            get {
                return this.contentField;
            }
            set {
                this.contentField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class ItemMod {
        
        private ItemId idField;
        
        private bool ackField;
        
        /// <remarks/>
        public ItemId id {
            get {
                return this.idField;
            }
            set {
                this.idField = value;
            }
        }
        
        /// <remarks/>
        public bool ack {
            get {
                return this.ackField;
            }
            set {
                this.ackField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class ModifyCallLog {
        
        private string sessionIdField;
        
        private ItemMod[] contentField;
        
        /// <remarks/>
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        /// <remarks/>
        public ItemMod[] content {
            get {
                return this.contentField;
            }
            set {
                this.contentField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class NbUCallResult {
        
        private RallarexStatus statusField;
        
        private int nbUCallField;
        
        /// <remarks/>
        public RallarexStatus status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        /// <remarks/>
        public int nbUCall {
            get {
                return this.nbUCallField;
            }
            set {
                this.nbUCallField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class CallType {
        
        private bool incomingField;
        
        private bool externalField;
        
        private bool redirectedField;
        
        private bool answeredField;
        
        /// <remarks/>
        public bool incoming {
            get {
                return this.incomingField;
            }
            set {
                this.incomingField = value;
            }
        }
        
        /// <remarks/>
        public bool external {
            get {
                return this.externalField;
            }
            set {
                this.externalField = value;
            }
        }
        
        /// <remarks/>
        public bool redirected {
            get {
                return this.redirectedField;
            }
            set {
                this.redirectedField = value;
            }
        }
        
        /// <remarks/>
        public bool answered {
            get {
                return this.answeredField;
            }
            set {
                this.answeredField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class TypedNumber {
        
        private string numberField;
        
        private NumberType typeField;
        
        /// <remarks/>
        public string number {
            get {
                return this.numberField;
            }
            set {
                this.numberField = value;
            }
        }
        
        /// <remarks/>
        public NumberType type {
            get {
                return this.typeField;
            }
            set {
                this.typeField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class CallLogElt {
        
        private ItemId itemIdField;
        
        private string dirNumberField;
        
        private TypedNumber corrNumberField;
        
        private string corrNameField;
        
        private string corrFirstNameField;
        
        private TypedNumber initialNumberField;
        
        private string newDestNumberField;
        
        private CallType calltypeField;
        
        private string dateOfBeginField;
        
        private string dateOfConversField;
        
        private string dateOfEndField;
        
        private CallCause causeField;
        
        private bool acknowledgedField;
        
        /// <remarks/>
        public ItemId itemId {
            get {
                return this.itemIdField;
            }
            set {
                this.itemIdField = value;
            }
        }
        
        /// <remarks/>
        public string dirNumber {
            get {
                return this.dirNumberField;
            }
            set {
                this.dirNumberField = value;
            }
        }
        
        /// <remarks/>
        public TypedNumber corrNumber {
            get {
                return this.corrNumberField;
            }
            set {
                this.corrNumberField = value;
            }
        }
        
        /// <remarks/>
        public string corrName {
            get {
                return this.corrNameField;
            }
            set {
                this.corrNameField = value;
            }
        }
        
        /// <remarks/>
        public string corrFirstName {
            get {
                return this.corrFirstNameField;
            }
            set {
                this.corrFirstNameField = value;
            }
        }
        
        /// <remarks/>
        public TypedNumber initialNumber {
            get {
                return this.initialNumberField;
            }
            set {
                this.initialNumberField = value;
            }
        }
        
        /// <remarks/>
        public string newDestNumber {
            get {
                return this.newDestNumberField;
            }
            set {
                this.newDestNumberField = value;
            }
        }
        
        /// <remarks/>
        public CallType calltype {
            get {
                return this.calltypeField;
            }
            set {
                this.calltypeField = value;
            }
        }
        
        /// <remarks/>
        public string dateOfBegin {
            get {
                return this.dateOfBeginField;
            }
            set {
                this.dateOfBeginField = value;
            }
        }
        
        /// <remarks/>
        public string dateOfConvers {
            get {
                return this.dateOfConversField;
            }
            set {
                this.dateOfConversField = value;
            }
        }
        
        /// <remarks/>
        public string dateOfEnd {
            get {
                return this.dateOfEndField;
            }
            set {
                this.dateOfEndField = value;
            }
        }
        
        /// <remarks/>
        public CallCause cause {
            get {
                return this.causeField;
            }
            set {
                this.causeField = value;
            }
        }
        
        /// <remarks/>
        public bool acknowledged {
            get {
                return this.acknowledgedField;
            }
            set {
                this.acknowledgedField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class CallLogResult {
        
        private RallarexStatus statusField;
        
        private int totalField;
        
        private CallLogElt[] contentField;
        
        /// <remarks/>
        public RallarexStatus status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        /// <remarks/>
        public int total {
            get {
                return this.totalField;
            }
            set {
                this.totalField = value;
            }
        }
        
        /// <remarks/>
        public CallLogElt[] content {
            get {
                return this.contentField;
            }
            set {
                this.contentField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class CallLogSelector {
        
        private int indexField;
        
        private int nbItemsField;
        
        private int filterActivatedField;
        
        /// <remarks/>
        public int index {
            get {
                return this.indexField;
            }
            set {
                this.indexField = value;
            }
        }
        
        /// <remarks/>
        public int nbItems {
            get {
                return this.nbItemsField;
            }
            set {
                this.nbItemsField = value;
            }
        }
        
        /// <remarks/>
        public int filterActivated {
            get {
                return this.filterActivatedField;
            }
            set {
                this.filterActivatedField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class GetCallLogInvoke {
        
        private string sessionIdField;
        
        private CallLogSelector selectorField;
        
        /// <remarks/>
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        /// <remarks/>
        public CallLogSelector selector {
            get {
                return this.selectorField;
            }
            set {
                this.selectorField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class NomadLogin {
        
        private string sessionIdField;
        
        private NomadMode modeField;
        
        private string homeNumberField;
        
        /// <remarks/>
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        /// <remarks/>
        public NomadMode mode {
            get {
                return this.modeField;
            }
            set {
                this.modeField = value;
            }
        }
        
        /// <remarks/>
        public string homeNumber {
            get {
                return this.homeNumberField;
            }
            set {
                this.homeNumberField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class ChangePassword {
        
        private string sessionIdField;
        
        private string oldPasswordField;
        
        private string newPasswordField;
        
        /// <remarks/>
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        /// <remarks/>
        public string oldPassword {
            get {
                return this.oldPasswordField;
            }
            set {
                this.oldPasswordField = value;
            }
        }
        
        /// <remarks/>
        public string newPassword {
            get {
                return this.newPasswordField;
            }
            set {
                this.newPasswordField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class RallarexTelephonyCapabilities {
        
        private RallarexStatus statusField;
        
        private bool makeCallField;
        
        private bool makePrivateCallField;
        
        private bool makeBusinessCallField;
        
        private bool makecorrelatorCallField;
        
        private bool sendAssociateDataField;
        
        private bool takeCallField;
        
        private bool takeCurrentCallField;
        
        private bool holdCallField;
        
        private bool holdCurrentCallField;
        
        private bool clearCallField;
        
        private bool clearCurrentCallField;
        
        private bool conferenceCallField;
        
        private bool conferenceCurrentCallField;
        
        private bool transferCallField;
        
        private bool transfertCurrentCallField;
        
        private bool sendDTMFField;
        
        private bool getCurrentCallInfoField;
        
        private bool getCallStateField;
        
        private System.Nullable<bool> reconnectCallField;
        
        private bool reconnectCallFieldSet;
        
        private System.Nullable<bool> invokeCallBackDuringCallField;
        
        private bool invokeCallBackDuringCallFieldSet;
        
        private System.Nullable<bool> blindTransferCurrentCallField;
        
        private bool blindTransferCurrentCallFieldSet;
        
        private System.Nullable<bool> invokeIntrudeDuringCallField;
        
        private bool invokeIntrudeDuringCallFieldSet;
        
        private System.Nullable<bool> deflectCallField;
        
        private bool deflectCallFieldSet;
        
        private System.Nullable<bool> pickupCallField;
        
        private bool pickupCallFieldSet;
        
        private System.Nullable<bool> groupPickupField;
        
        private bool groupPickupFieldSet;
        
        private System.Nullable<bool> getCallInfoField;
        
        private bool getCallInfoFieldSet;
        
        private System.Nullable<bool> getCurrentCallCapabilitiesField;
        
        private bool getCurrentCallCapabilitiesFieldSet;
        
        private System.Nullable<bool> getCallCapabilitiesField;
        
        private bool getCallCapabilitiesFieldSet;
        
        private System.Nullable<bool> getDeviceStatusField;
        
        private bool getDeviceStatusFieldSet;
        
        /// <remarks/>
        public RallarexStatus status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        /// <remarks/>
        public bool makeCall {
            get {
                return this.makeCallField;
            }
            set {
                this.makeCallField = value;
            }
        }
        
        /// <remarks/>
        public bool makePrivateCall {
            get {
                return this.makePrivateCallField;
            }
            set {
                this.makePrivateCallField = value;
            }
        }
        
        /// <remarks/>
        public bool makeBusinessCall {
            get {
                return this.makeBusinessCallField;
            }
            set {
                this.makeBusinessCallField = value;
            }
        }
        
        /// <remarks/>
        public bool makecorrelatorCall {
            get {
                return this.makecorrelatorCallField;
            }
            set {
                this.makecorrelatorCallField = value;
            }
        }
        
        /// <remarks/>
        public bool sendAssociateData {
            get {
                return this.sendAssociateDataField;
            }
            set {
                this.sendAssociateDataField = value;
            }
        }
        
        /// <remarks/>
        public bool takeCall {
            get {
                return this.takeCallField;
            }
            set {
                this.takeCallField = value;
            }
        }
        
        /// <remarks/>
        public bool takeCurrentCall {
            get {
                return this.takeCurrentCallField;
            }
            set {
                this.takeCurrentCallField = value;
            }
        }
        
        /// <remarks/>
        public bool holdCall {
            get {
                return this.holdCallField;
            }
            set {
                this.holdCallField = value;
            }
        }
        
        /// <remarks/>
        public bool holdCurrentCall {
            get {
                return this.holdCurrentCallField;
            }
            set {
                this.holdCurrentCallField = value;
            }
        }
        
        /// <remarks/>
        public bool clearCall {
            get {
                return this.clearCallField;
            }
            set {
                this.clearCallField = value;
            }
        }
        
        /// <remarks/>
        public bool clearCurrentCall {
            get {
                return this.clearCurrentCallField;
            }
            set {
                this.clearCurrentCallField = value;
            }
        }
        
        /// <remarks/>
        public bool conferenceCall {
            get {
                return this.conferenceCallField;
            }
            set {
                this.conferenceCallField = value;
            }
        }
        
        /// <remarks/>
        public bool conferenceCurrentCall {
            get {
                return this.conferenceCurrentCallField;
            }
            set {
                this.conferenceCurrentCallField = value;
            }
        }
        
        /// <remarks/>
        public bool transferCall {
            get {
                return this.transferCallField;
            }
            set {
                this.transferCallField = value;
            }
        }
        
        /// <remarks/>
        public bool transfertCurrentCall {
            get {
                return this.transfertCurrentCallField;
            }
            set {
                this.transfertCurrentCallField = value;
            }
        }
        
        /// <remarks/>
        public bool sendDTMF {
            get {
                return this.sendDTMFField;
            }
            set {
                this.sendDTMFField = value;
            }
        }
        
        /// <remarks/>
        public bool getCurrentCallInfo {
            get {
                return this.getCurrentCallInfoField;
            }
            set {
                this.getCurrentCallInfoField = value;
            }
        }
        
        /// <remarks/>
        public bool getCallState {
            get {
                return this.getCallStateField;
            }
            set {
                this.getCallStateField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> reconnectCall {
            get {
                return this.reconnectCallField;
            }
            set {
                this.reconnectCallField = value;
            }
        }

        [System.Xml.Serialization.SoapIgnore]
        public bool reconnectCallSpecified {
            get {
                return reconnectCallFieldSet;
            }
            set {
                reconnectCallFieldSet = value;
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> invokeCallBackDuringCall {
            get {
                return this.invokeCallBackDuringCallField;
            }
            set {
                this.invokeCallBackDuringCallField = value;
            }
        }

        [System.Xml.Serialization.SoapIgnore]
        public bool invokeCallBackDuringCallSpecified {
            get {
                return invokeCallBackDuringCallFieldSet;
            }
            set {
                invokeCallBackDuringCallFieldSet = value;
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> blindTransferCurrentCall {
            get {
                return this.blindTransferCurrentCallField;
            }
            set {
                this.blindTransferCurrentCallField = value;
            }
        }

        [System.Xml.Serialization.SoapIgnore]
        public bool blindTransferCurrentCallSpecified {
            get {
                return blindTransferCurrentCallFieldSet;
            }
            set {
                blindTransferCurrentCallFieldSet = value;
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> invokeIntrudeDuringCall {
            get {
                return this.invokeIntrudeDuringCallField;
            }
            set {
                this.invokeIntrudeDuringCallField = value;
            }
        }

        [System.Xml.Serialization.SoapIgnore]
        public bool invokeIntrudeDuringCallSpecified {
            get {
                return invokeIntrudeDuringCallFieldSet;
            }
            set {
                invokeIntrudeDuringCallFieldSet = value;
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> deflectCall {
            get {
                return this.deflectCallField;
            }
            set {
                this.deflectCallField = value;
            }
        }

        [System.Xml.Serialization.SoapIgnore]
        public bool deflectCallSpecified {
            get {
                return deflectCallFieldSet;
            }
            set {
                deflectCallFieldSet = value;
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> pickupCall {
            get {
                return this.pickupCallField;
            }
            set {
                this.pickupCallField = value;
            }
        }

        [System.Xml.Serialization.SoapIgnore]
        public bool pickupCallSpecified {
            get {
                return pickupCallFieldSet;
            }
            set {
                pickupCallFieldSet = value;
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> groupPickup {
            get {
                return this.groupPickupField;
            }
            set {
                this.groupPickupField = value;
            }
        }

        [System.Xml.Serialization.SoapIgnore]
        public bool groupPickupSpecified {
            get {
                return groupPickupFieldSet;
            }
            set {
                groupPickupFieldSet = value;
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> getCallInfo {
            get {
                return this.getCallInfoField;
            }
            set {
                this.getCallInfoField = value;
            }
        }

        [System.Xml.Serialization.SoapIgnore]
        public bool getCallInfoSpecified {
            get {
                return getCallInfoFieldSet;
            }
            set {
                getCallInfoFieldSet = value;
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> getCurrentCallCapabilities {
            get {
                return this.getCurrentCallCapabilitiesField;
            }
            set {
                this.getCurrentCallCapabilitiesField = value;
            }
        }

        [System.Xml.Serialization.SoapIgnore]
        public bool getCurrentCallCapabilitiesSpecified {
            get {
                return getCurrentCallCapabilitiesFieldSet;
            }
            set {
                getCurrentCallCapabilitiesFieldSet = value;
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> getCallCapabilities {
            get {
                return this.getCallCapabilitiesField;
            }
            set {
                this.getCallCapabilitiesField = value;
            }
        }

        [System.Xml.Serialization.SoapIgnore]
        public bool getCallCapabilitiesSpecified {
            get {
                return getCallCapabilitiesFieldSet;
            }
            set {
                getCallCapabilitiesFieldSet = value;
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> getDeviceStatus {
            get {
                return this.getDeviceStatusField;
            }
            set {
                this.getDeviceStatusField = value;
            }
        }

        [System.Xml.Serialization.SoapIgnore]
        public bool getDeviceStatusSpecified {
            get {
                return getDeviceStatusFieldSet;
            }
            set {
                getDeviceStatusFieldSet = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class RallarexPhoneCapabilities {
        
        private RallarexStatus statusField;
        
        private bool eventsField;
        
        private bool nomadicField;
        
        private bool telephonyField;
        
        private bool callRecordField;
        
        private bool callLogField;
        
        private bool repertoryField;
        
        /// <remarks/>
        public RallarexStatus status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        /// <remarks/>
        public bool events {
            get {
                return this.eventsField;
            }
            set {
                this.eventsField = value;
            }
        }
        
        /// <remarks/>
        public bool nomadic {
            get {
                return this.nomadicField;
            }
            set {
                this.nomadicField = value;
            }
        }
        
        /// <remarks/>
        public bool telephony {
            get {
                return this.telephonyField;
            }
            set {
                this.telephonyField = value;
            }
        }
        
        /// <remarks/>
        public bool callRecord {
            get {
                return this.callRecordField;
            }
            set {
                this.callRecordField = value;
            }
        }
        
        /// <remarks/>
        public bool callLog {
            get {
                return this.callLogField;
            }
            set {
                this.callLogField = value;
            }
        }
        
        /// <remarks/>
        public bool repertory {
            get {
                return this.repertoryField;
            }
            set {
                this.repertoryField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class SubscribeInvoke {
        
        private string sessionIdField;
        
        private long subscribeIdField;
        
        /// <remarks/>
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        /// <remarks/>
        public long subscribeId {
            get {
                return this.subscribeIdField;
            }
            set {
                this.subscribeIdField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class RallarexLogonResult {
        
        private RallarexStatus statusField;
        
        private string sessionIdField;
        
        private string userNameField;
        
        private string nameField;
        
        private string firstNameField;
        
        private string lineNumberField;
        
        private string newAddressField;
        
        private long newPortField;
        
        /// <remarks/>
        public RallarexStatus status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        /// <remarks/>
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        /// <remarks/>
        public string userName {
            get {
                return this.userNameField;
            }
            set {
                this.userNameField = value;
            }
        }
        
        /// <remarks/>
        public string name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        /// <remarks/>
        public string firstName {
            get {
                return this.firstNameField;
            }
            set {
                this.firstNameField = value;
            }
        }
        
        /// <remarks/>
        public string lineNumber {
            get {
                return this.lineNumberField;
            }
            set {
                this.lineNumberField = value;
            }
        }
        
        /// <remarks/>
        public string newAddress {
            get {
                return this.newAddressField;
            }
            set {
                this.newAddressField = value;
            }
        }
        
        /// <remarks/>
        public long newPort {
            get {
                return this.newPortField;
            }
            set {
                this.newPortField = value;
            }
        }
    }
}
