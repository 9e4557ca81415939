namespace JalteVio.PhoneService {
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System;
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone/types")]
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
        
        private bool reconnectCallFieldSpecified;
        
        private System.Nullable<bool> invokeCallBackDuringCallField;
        
        private bool invokeCallBackDuringCallFieldSpecified;
        
        private System.Nullable<bool> blindTransferCurrentCallField;
        
        private bool blindTransferCurrentCallFieldSpecified;
        
        private System.Nullable<bool> invokeIntrudeDuringCallField;
        
        private bool invokeIntrudeDuringCallFieldSpecified;
        
        private System.Nullable<bool> deflectCallField;
        
        private bool deflectCallFieldSpecified;
        
        private System.Nullable<bool> pickupCallField;
        
        private bool pickupCallFieldSpecified;
        
        private System.Nullable<bool> groupPickupField;
        
        private bool groupPickupFieldSpecified;
        
        private System.Nullable<bool> getCallInfoField;
        
        private bool getCallInfoFieldSpecified;
        
        private System.Nullable<bool> getCurrentCallCapabilitiesField;
        
        private bool getCurrentCallCapabilitiesFieldSpecified;
        
        private System.Nullable<bool> getCallCapabilitiesField;
        
        private bool getCallCapabilitiesFieldSpecified;
        
        private System.Nullable<bool> getDeviceStatusField;
        
        private bool getDeviceStatusFieldSpecified;
        
        public RallarexStatus status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        public bool makeCall {
            get {
                return this.makeCallField;
            }
            set {
                this.makeCallField = value;
            }
        }
        
        public bool makePrivateCall {
            get {
                return this.makePrivateCallField;
            }
            set {
                this.makePrivateCallField = value;
            }
        }
        
        public bool makeBusinessCall {
            get {
                return this.makeBusinessCallField;
            }
            set {
                this.makeBusinessCallField = value;
            }
        }
        
        public bool makecorrelatorCall {
            get {
                return this.makecorrelatorCallField;
            }
            set {
                this.makecorrelatorCallField = value;
            }
        }
        
        public bool sendAssociateData {
            get {
                return this.sendAssociateDataField;
            }
            set {
                this.sendAssociateDataField = value;
            }
        }
        
        public bool takeCall {
            get {
                return this.takeCallField;
            }
            set {
                this.takeCallField = value;
            }
        }
        
        public bool takeCurrentCall {
            get {
                return this.takeCurrentCallField;
            }
            set {
                this.takeCurrentCallField = value;
            }
        }
        
        public bool holdCall {
            get {
                return this.holdCallField;
            }
            set {
                this.holdCallField = value;
            }
        }
        
        public bool holdCurrentCall {
            get {
                return this.holdCurrentCallField;
            }
            set {
                this.holdCurrentCallField = value;
            }
        }
        
        public bool clearCall {
            get {
                return this.clearCallField;
            }
            set {
                this.clearCallField = value;
            }
        }
        
        public bool clearCurrentCall {
            get {
                return this.clearCurrentCallField;
            }
            set {
                this.clearCurrentCallField = value;
            }
        }
        
        public bool conferenceCall {
            get {
                return this.conferenceCallField;
            }
            set {
                this.conferenceCallField = value;
            }
        }
        
        public bool conferenceCurrentCall {
            get {
                return this.conferenceCurrentCallField;
            }
            set {
                this.conferenceCurrentCallField = value;
            }
        }
        
        public bool transferCall {
            get {
                return this.transferCallField;
            }
            set {
                this.transferCallField = value;
            }
        }
        
        public bool transfertCurrentCall {
            get {
                return this.transfertCurrentCallField;
            }
            set {
                this.transfertCurrentCallField = value;
            }
        }
        
        public bool sendDTMF {
            get {
                return this.sendDTMFField;
            }
            set {
                this.sendDTMFField = value;
            }
        }
        
        public bool getCurrentCallInfo {
            get {
                return this.getCurrentCallInfoField;
            }
            set {
                this.getCurrentCallInfoField = value;
            }
        }
        
        public bool getCallState {
            get {
                return this.getCallStateField;
            }
            set {
                this.getCallStateField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> reconnectCall {
            get {
                return this.reconnectCallField;
            }
            set {
                this.reconnectCallField = value;
            }
        }
        
        [System.Xml.Serialization.SoapIgnoreAttribute()]
        public bool reconnectCallSpecified {
            get {
                return this.reconnectCallFieldSpecified;
            }
            set {
                this.reconnectCallFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> invokeCallBackDuringCall {
            get {
                return this.invokeCallBackDuringCallField;
            }
            set {
                this.invokeCallBackDuringCallField = value;
            }
        }
        
        [System.Xml.Serialization.SoapIgnoreAttribute()]
        public bool invokeCallBackDuringCallSpecified {
            get {
                return this.invokeCallBackDuringCallFieldSpecified;
            }
            set {
                this.invokeCallBackDuringCallFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> blindTransferCurrentCall {
            get {
                return this.blindTransferCurrentCallField;
            }
            set {
                this.blindTransferCurrentCallField = value;
            }
        }
        
        [System.Xml.Serialization.SoapIgnoreAttribute()]
        public bool blindTransferCurrentCallSpecified {
            get {
                return this.blindTransferCurrentCallFieldSpecified;
            }
            set {
                this.blindTransferCurrentCallFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> invokeIntrudeDuringCall {
            get {
                return this.invokeIntrudeDuringCallField;
            }
            set {
                this.invokeIntrudeDuringCallField = value;
            }
        }
        
        [System.Xml.Serialization.SoapIgnoreAttribute()]
        public bool invokeIntrudeDuringCallSpecified {
            get {
                return this.invokeIntrudeDuringCallFieldSpecified;
            }
            set {
                this.invokeIntrudeDuringCallFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> deflectCall {
            get {
                return this.deflectCallField;
            }
            set {
                this.deflectCallField = value;
            }
        }
        
        [System.Xml.Serialization.SoapIgnoreAttribute()]
        public bool deflectCallSpecified {
            get {
                return this.deflectCallFieldSpecified;
            }
            set {
                this.deflectCallFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> pickupCall {
            get {
                return this.pickupCallField;
            }
            set {
                this.pickupCallField = value;
            }
        }
        
        [System.Xml.Serialization.SoapIgnoreAttribute()]
        public bool pickupCallSpecified {
            get {
                return this.pickupCallFieldSpecified;
            }
            set {
                this.pickupCallFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> groupPickup {
            get {
                return this.groupPickupField;
            }
            set {
                this.groupPickupField = value;
            }
        }
        
        [System.Xml.Serialization.SoapIgnoreAttribute()]
        public bool groupPickupSpecified {
            get {
                return this.groupPickupFieldSpecified;
            }
            set {
                this.groupPickupFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> getCallInfo {
            get {
                return this.getCallInfoField;
            }
            set {
                this.getCallInfoField = value;
            }
        }
        
        [System.Xml.Serialization.SoapIgnoreAttribute()]
        public bool getCallInfoSpecified {
            get {
                return this.getCallInfoFieldSpecified;
            }
            set {
                this.getCallInfoFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> getCurrentCallCapabilities {
            get {
                return this.getCurrentCallCapabilitiesField;
            }
            set {
                this.getCurrentCallCapabilitiesField = value;
            }
        }
        
        [System.Xml.Serialization.SoapIgnoreAttribute()]
        public bool getCurrentCallCapabilitiesSpecified {
            get {
                return this.getCurrentCallCapabilitiesFieldSpecified;
            }
            set {
                this.getCurrentCallCapabilitiesFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> getCallCapabilities {
            get {
                return this.getCallCapabilitiesField;
            }
            set {
                this.getCallCapabilitiesField = value;
            }
        }
        
        [System.Xml.Serialization.SoapIgnoreAttribute()]
        public bool getCallCapabilitiesSpecified {
            get {
                return this.getCallCapabilitiesFieldSpecified;
            }
            set {
                this.getCallCapabilitiesFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<bool> getDeviceStatus {
            get {
                return this.getDeviceStatusField;
            }
            set {
                this.getDeviceStatusField = value;
            }
        }
        
        [System.Xml.Serialization.SoapIgnoreAttribute()]
        public bool getDeviceStatusSpecified {
            get {
                return this.getDeviceStatusFieldSpecified;
            }
            set {
                this.getDeviceStatusFieldSpecified = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone/types")]
    public class RallarexPhoneCapabilities {
        
        private RallarexStatus statusField;
        
        private bool eventsField;
        
        private bool nomadicField;
        
        private bool telephonyField;
        
        private bool callRecordField;

        private bool callLogField;

        private bool repertoryField;

        public RallarexStatus status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        public bool events {
            get {
                return this.eventsField;
            }
            set {
                this.eventsField = value;
            }
        }
        
        public bool nomadic {
            get {
                return this.nomadicField;
            }
            set {
                this.nomadicField = value;
            }
        }
        
        public bool telephony {
            get {
                return this.telephonyField;
            }
            set {
                this.telephonyField = value;
            }
        }
        
        public bool callRecord {
            get {
                return this.callRecordField;
            }
            set {
                this.callRecordField = value;
            }
        }

        public bool callLog {
            get {
                return this.callLogField;
            }
            set {
                this.callLogField = value;
            }
        }

        public bool repertory {
            get {
                return this.repertoryField;
            }
            set {
                this.repertoryField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone/types")]
    public class SubscribeInvoke {
        private string sessionIdField;
        
        private long subscribeIdField;
        
        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
        
        public long subscribeId {
            get {
                return this.subscribeIdField;
            }
            set {
                this.subscribeIdField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/phone/types")]
    public class RallarexLogonResult {

        private RallarexStatus statusField;

        private string sessionIdField;

        private string userNameField;

        private string nameField;

        private string firstNameField;

        private string lineNumberField;

        private string newAddressField;

        private long newPortField;

        public RallarexStatus status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }

        public string sessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }

        public string userName {
            get {
                return this.userNameField;
            }
            set {
                this.userNameField = value;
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

        public string lineNumber {
            get {
                return this.lineNumberField;
            }
            set {
                this.lineNumberField = value;
            }
        }

        public string newAddress {
            get {
                return this.newAddressField;
            }
            set {
                this.newAddressField = value;
            }
        }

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
