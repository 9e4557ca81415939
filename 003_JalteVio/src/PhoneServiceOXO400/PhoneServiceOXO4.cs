namespace JalteVio.PhoneServiceOXO400 {
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System;
    using System.Web.Services.Protocols;
    using System.ComponentModel;
    using System.Web.Services;
    
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class UserLogin {
        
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
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class RecordStateResult {
        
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
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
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
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class RallarexCallRecordCapabilities {
        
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
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class AcdCalling {
        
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
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class callChangedEvent {
        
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
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class UnansweredCallEvent {
        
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
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class PersonalAttendantStateEvent {
        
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
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class NomadeStateEvent {
        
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
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class PhoneStaticStateEvent {
        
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
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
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
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class RallarexForwardState {
        
        private string sessionIdField;
        
        private RallarexForwardType typeField;
        
        private string targetNumberField;
        
        private System.Nullable<int> durationField;
        
        private bool durationFieldSpecified;
        
        private string firstNameField;
        
        private string nameField;
        
        private RallarexForwardTargetType targetTypeField;
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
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
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class CallEvent {
        
        private string sessionIdField;
        
        private Call[] contentField;
        
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        public Call[] content {
            get {
                return this.contentField;
            }
            set {
                this.contentField = value;
            }
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class Call {
        
        private long callRefField;
        
        private string numberField;
        
        private string nameField;
        
        private CallState stateField;
        
        public long callRef {
            get {
                return this.callRefField;
            }
            set {
                this.callRefField = value;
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
        
        public string name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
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
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class SetPersonalAttendant {
        
        private string sessionIdField;
        
        private string internalNumberField;
        
        private string externalNumberField;
        
        private string mobileNumberField;
        
        private bool operatorField;
        
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        public string internalNumber {
            get {
                return this.internalNumberField;
            }
            set {
                this.internalNumberField = value;
            }
        }
        
        public string externalNumber {
            get {
                return this.externalNumberField;
            }
            set {
                this.externalNumberField = value;
            }
        }
        
        public string mobileNumber {
            get {
                return this.mobileNumberField;
            }
            set {
                this.mobileNumberField = value;
            }
        }
        
        public bool @operator {
            get {
                return this.operatorField;
            }
            set {
                this.operatorField = value;
            }
        }
    }
}
