namespace JalteVio.MgtSrvService {
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="SessionManagerSoap", Namespace="http://www.lormevan.com/OmniPCXOffice/")]
    public partial class SessionManager : System.Web.Services.Protocols.SoapHttpClientProtocol {
        private System.Threading.SendOrPostCallback dummyOperationCompleted;
        
        private System.Threading.SendOrPostCallback LoginOperationCompleted;
        
        private System.Threading.SendOrPostCallback LogoutOperationCompleted;

        private Session sessionValueField;
        
        private System.Threading.SendOrPostCallback NotifyOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetFileOperationCompleted;
        
        private System.Threading.SendOrPostCallback PutFileOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProcessDataIdOperationCompleted;
        
        private System.Threading.SendOrPostCallback ActivateDoNotDisturbOperationCompleted;
        
        private System.Threading.SendOrPostCallback ActivateForwardOperationCompleted;
        
        private System.Threading.SendOrPostCallback ActivatePersonnalAssistantOperationCompleted;
        
        private System.Threading.SendOrPostCallback CancelDoNotDisturbOperationCompleted;
        
        private System.Threading.SendOrPostCallback CancelForwardOperationCompleted;
        
        private System.Threading.SendOrPostCallback CancelPersonnalAssistantOperationCompleted;
        
        private System.Threading.SendOrPostCallback DeleteSDKOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetGuestParametersOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetLineOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetLinesOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetMailBoxOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetPbxParametersOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetPersonnalAssistantOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetCollectiveSpeedDialOperationCompleted;
        
        private System.Threading.SendOrPostCallback SetCollectiveSpeedDialOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetPhoneBookOperationCompleted;
        
        private System.Threading.SendOrPostCallback SetPhoneBookOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetPrefixOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetSDKOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetStaticStateOperationCompleted;
        
        private System.Threading.SendOrPostCallback ResetDROperationCompleted;
        
        private System.Threading.SendOrPostCallback SetDROperationCompleted;
        
        private System.Threading.SendOrPostCallback SetGuestParametersOperationCompleted;
        
        private System.Threading.SendOrPostCallback SetLineOperationCompleted;
        
        private System.Threading.SendOrPostCallback SetMailBoxOperationCompleted;
        
        private System.Threading.SendOrPostCallback SetPersonnalAssistantOperationCompleted;
        
        private System.Threading.SendOrPostCallback SetSDKOperationCompleted;
        
        private System.Threading.SendOrPostCallback SetSubscriberSetPasswordOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetSubscriberSetPasswordOperationCompleted;
        
        private System.Threading.SendOrPostCallback SetSubscriberMeteringOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetSubscriberMeteringOperationCompleted;
        
        private System.Threading.SendOrPostCallback ResetGuestDDIOperationCompleted;
        
        private System.Threading.SendOrPostCallback SetGuestDDIOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetNewGuestDDIOperationCompleted;
        
        private System.Threading.SendOrPostCallback SetSubscriberBarringOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetSubscriberBarringOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetSubscriberAppointmentOperationCompleted;
        
        private System.Threading.SendOrPostCallback SetSubscriberAppointmentOperationCompleted;
        
        private System.Threading.SendOrPostCallback CancelSubscriberAppointmentOperationCompleted;
        
        private System.Threading.SendOrPostCallback ResetMailBoxOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetCurrentGuestDDIOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetVersionOperationCompleted;
        
        private System.Threading.SendOrPostCallback RemoveAllEntriesInPhoneBookOperationCompleted;
        
        private System.Threading.SendOrPostCallback AddEntryInPhoneBookOperationCompleted;
        
        private System.Threading.SendOrPostCallback ModifyEntryInPhoneBookOperationCompleted;
        
        private System.Threading.SendOrPostCallback RemoveEntryInPhoneBookOperationCompleted;
        
        private System.Threading.SendOrPostCallback RemoveAllEntriesInCollectiveSpeedDialOperationCompleted;
        
        private System.Threading.SendOrPostCallback AddEntryInCollectiveSpeedDialOperationCompleted;
        
        private System.Threading.SendOrPostCallback ModifyEntryInCollectiveSpeedDialOperationCompleted;
        
        private System.Threading.SendOrPostCallback RemoveEntryInCollectiveSpeedDialOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetEntryInCollectiveSpeedDialOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReadLabelledAddressOperationCompleted;
        
        private System.Threading.SendOrPostCallback WriteLabelledAddressOperationCompleted;
        
        private System.Threading.SendOrPostCallback CreateDeviceOperationCompleted;
        
        private System.Threading.SendOrPostCallback DeleteDeviceOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetDeviceInfoOperationCompleted;
        
        private System.Threading.SendOrPostCallback SwapDeviceEDNsOperationCompleted;
        
        private System.Threading.SendOrPostCallback RenameDeviceEDNOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetSetServiceStatusOperationCompleted;
        
        private System.Threading.SendOrPostCallback SetSetServiceLogicalStatusOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetLinesWithPasswordOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetSubscriberSetLockStatusOperationCompleted;
        
        private System.Threading.SendOrPostCallback SetLineFeatureRightOperationCompleted;
        
        private System.Threading.SendOrPostCallback SetSubscriberSetLockStatusOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetIPConfigurationOperationCompleted;
        
        private System.Threading.SendOrPostCallback SetIPConfigurationOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetCustomerIdentityOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetSystemTimeOperationCompleted;
        
        private System.Threading.SendOrPostCallback SetSystemTimeOperationCompleted;
        
        private bool useDefaultCredentialsSetExplicitly;
        
        public SessionManager() {
            this.Url = "https://localhost/service/mgtsrv/SessionManager.asmx";
            if ((this.IsLocalFileSystemWebService(this.Url) == true)) {
                this.UseDefaultCredentials = true;
                this.useDefaultCredentialsSetExplicitly = false;
            }
            else {
                this.useDefaultCredentialsSetExplicitly = true;
            }
        }

        public Session SessionValue {
            get {
                return this.sessionValueField;
            }
            set {
                this.sessionValueField = value;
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
        
        public event dummyCompletedEventHandler dummyCompleted;
        
        public event LoginCompletedEventHandler LoginCompleted;
        
        public event LogoutCompletedEventHandler LogoutCompleted;

        public event NotifyCompletedEventHandler NotifyCompleted;
        
        public event GetFileCompletedEventHandler GetFileCompleted;
        
        public event PutFileCompletedEventHandler PutFileCompleted;
        
        public event ProcessDataIdCompletedEventHandler ProcessDataIdCompleted;
        
        public event ActivateDoNotDisturbCompletedEventHandler ActivateDoNotDisturbCompleted;
        
        public event ActivateForwardCompletedEventHandler ActivateForwardCompleted;
        
        public event ActivatePersonnalAssistantCompletedEventHandler ActivatePersonnalAssistantCompleted;
        
        public event CancelDoNotDisturbCompletedEventHandler CancelDoNotDisturbCompleted;
        
        public event CancelForwardCompletedEventHandler CancelForwardCompleted;
        
        public event CancelPersonnalAssistantCompletedEventHandler CancelPersonnalAssistantCompleted;
        
        public event DeleteSDKCompletedEventHandler DeleteSDKCompleted;
        
        public event GetGuestParametersCompletedEventHandler GetGuestParametersCompleted;
        
        public event GetLineCompletedEventHandler GetLineCompleted;
        
        public event GetLinesCompletedEventHandler GetLinesCompleted;
        
        public event GetMailBoxCompletedEventHandler GetMailBoxCompleted;
    }
}
