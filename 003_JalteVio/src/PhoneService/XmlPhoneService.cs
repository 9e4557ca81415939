namespace JalteVio.PhoneService {
	using System.Diagnostics;
	using System.Web.Services;
	using System.ComponentModel;
	using System.Web.Services.Protocols;
	using System.Xml.Serialization;
	
	
	[System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
	[System.Diagnostics.DebuggerStepThroughAttribute()]
	[System.ComponentModel.DesignerCategoryAttribute("code")]
	[System.Web.Services.WebServiceBindingAttribute(Name="XmlPhoneServiceSoap", Namespace="http://xmlapi.alcatel.com/phone")]
	[System.Xml.Serialization.SoapIncludeAttribute(typeof(Call))]
	[System.Xml.Serialization.SoapIncludeAttribute(typeof(CallInfo))]
	[System.Xml.Serialization.SoapIncludeAttribute(typeof(PhoneBookElt))]
	[System.Xml.Serialization.SoapIncludeAttribute(typeof(Key))]
	[System.Xml.Serialization.SoapIncludeAttribute(typeof(ItemMod))]
	[System.Xml.Serialization.SoapIncludeAttribute(typeof(CallLogElt))]
	public partial class XmlPhoneService : System.Web.Services.Protocols.SoapHttpClientProtocol {
		
		private System.Threading.SendOrPostCallback loginOperationCompleted;
		
		private System.Threading.SendOrPostCallback logoutOperationCompleted;
		
		private System.Threading.SendOrPostCallback subscribeOperationCompleted;
		
		private System.Threading.SendOrPostCallback unsubscribeOperationCompleted;
		
		private System.Threading.SendOrPostCallback getPhoneCapabilitiesOperationCompleted;
		
		private System.Threading.SendOrPostCallback getTelephonyCapabilitiesOperationCompleted;
		
		private System.Threading.SendOrPostCallback changePasswordOperationCompleted;
		
		private System.Threading.SendOrPostCallback nomadLoginOperationCompleted;
		
		private System.Threading.SendOrPostCallback nomadLogoutOperationCompleted;
		
		private System.Threading.SendOrPostCallback getCallLogOperationCompleted;
		
		private System.Threading.SendOrPostCallback getNbUnansweredCallOperationCompleted;
		
		private System.Threading.SendOrPostCallback modifyCallLogOperationCompleted;
		
		private System.Threading.SendOrPostCallback deleteCallLogOperationCompleted;
		
		private System.Threading.SendOrPostCallback deleteAllCallLogOperationCompleted;
		
		private System.Threading.SendOrPostCallback notifyCallLogOperationCompleted;
		
		private System.Threading.SendOrPostCallback getSDKOperationCompleted;
		
		private System.Threading.SendOrPostCallback createSDKOperationCompleted;
		
		private System.Threading.SendOrPostCallback modifySDKOperationCompleted;
		
		private System.Threading.SendOrPostCallback deleteSDKOperationCompleted;
		
		private System.Threading.SendOrPostCallback getPhoneBookOperationCompleted;
		
		private System.Threading.SendOrPostCallback activateForwardOperationCompleted;
		
		private System.Threading.SendOrPostCallback cancelForwardOperationCompleted;
		
		private System.Threading.SendOrPostCallback getStaticStateOperationCompleted;
		
		private System.Threading.SendOrPostCallback getNomadicStateOperationCompleted;
		
		private System.Threading.SendOrPostCallback activateDynamicRoutingOperationCompleted;
		
		private System.Threading.SendOrPostCallback cancelDynamicRoutingOperationCompleted;
		
		private System.Threading.SendOrPostCallback getDynamicRoutingOperationCompleted;
		
		private System.Threading.SendOrPostCallback activateDoNotDisturbOperationCompleted;
		
		private System.Threading.SendOrPostCallback cancelDoNotDisturbOperationCompleted;
		
		private System.Threading.SendOrPostCallback makeCallOperationCompleted;
		
		private System.Threading.SendOrPostCallback takeCallOperationCompleted;
		
		private System.Threading.SendOrPostCallback takeCurrentCallOperationCompleted;
		
		private System.Threading.SendOrPostCallback clearCallOperationCompleted;
		
		private System.Threading.SendOrPostCallback clearCurrentCallOperationCompleted;
		
		private System.Threading.SendOrPostCallback conferenceCallOperationCompleted;
		
		private System.Threading.SendOrPostCallback conferenceCurrentCallOperationCompleted;
		
		private System.Threading.SendOrPostCallback transferCallOperationCompleted;
		
		private System.Threading.SendOrPostCallback transferCurrentCallOperationCompleted;
		
		private System.Threading.SendOrPostCallback holdCallOperationCompleted;
		
		private System.Threading.SendOrPostCallback holdCurrentCallOperationCompleted;
		
		private System.Threading.SendOrPostCallback sendDTMFOperationCompleted;
		
		private System.Threading.SendOrPostCallback invokeCallBackDuringCallOperationCompleted;
		
		private System.Threading.SendOrPostCallback blindTransferCurrentCallOperationCompleted;
		
		private System.Threading.SendOrPostCallback reconnectCallOperationCompleted;
		
		private System.Threading.SendOrPostCallback invokeIntrudeDuringCallOperationCompleted;
		
		private System.Threading.SendOrPostCallback deflectCallOperationCompleted;
		
		private System.Threading.SendOrPostCallback pickupCallOperationCompleted;
		
		private System.Threading.SendOrPostCallback groupPickupOperationCompleted;
		
		private System.Threading.SendOrPostCallback getCallInfoOperationCompleted;
		
		private System.Threading.SendOrPostCallback getCallCapabilitiesOperationCompleted;
		
		private System.Threading.SendOrPostCallback getCurrentCallCapabilitiesOperationCompleted;
		
		private System.Threading.SendOrPostCallback getCallStateOperationCompleted;
		
		private System.Threading.SendOrPostCallback getDeviceStatusOperationCompleted;
		
		private System.Threading.SendOrPostCallback getPhoneSetProgrammingCapabilitiesOperationCompleted;
		
		private System.Threading.SendOrPostCallback setForwardStateOperationCompleted;
		
		private System.Threading.SendOrPostCallback setDoNotDisturbStateOperationCompleted;
		
		private System.Threading.SendOrPostCallback activatePersonalAttendantOperationCompleted;
		
		private System.Threading.SendOrPostCallback cancelPersonalAttendantOperationCompleted;
		
		private System.Threading.SendOrPostCallback getPersonalAttendantOperationCompleted;
		
		private System.Threading.SendOrPostCallback setPersonalAttendantOperationCompleted;
		
		private System.Threading.SendOrPostCallback e_callStateOperationCompleted;
		
		private System.Threading.SendOrPostCallback e_phoneStaticStateOperationCompleted;
		
		private System.Threading.SendOrPostCallback e_phoneStaticState2OperationCompleted;
		
		private System.Threading.SendOrPostCallback e_nomadeStateOperationCompleted;
		
		private System.Threading.SendOrPostCallback e_personalAttendantStateOperationCompleted;
		
		private System.Threading.SendOrPostCallback e_unanswdCallNotifOperationCompleted;
		
		private System.Threading.SendOrPostCallback e_callChangeOperationCompleted;
		
		private System.Threading.SendOrPostCallback getCallRecordCapabilitiesOperationCompleted;
		
		private System.Threading.SendOrPostCallback startRecordOperationCompleted;
		
		private System.Threading.SendOrPostCallback stopRecordOperationCompleted;
		
		private System.Threading.SendOrPostCallback pauseRecordOperationCompleted;
		
		private System.Threading.SendOrPostCallback continueRecordOperationCompleted;
		
		private System.Threading.SendOrPostCallback cancelRecordOperationCompleted;
		
		private System.Threading.SendOrPostCallback getRecordStateOperationCompleted;
		
		private bool useDefaultCredentialsSetExplicitly;
		
		public XmlPhoneService() {
			this.Url = "http://localhost:8080/services/XmlPhone";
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
		
		public event loginCompletedEventHandler loginCompleted;
		
		public event logoutCompletedEventHandler logoutCompleted;
		
		public event subscribeCompletedEventHandler subscribeCompleted;
		
		public event unsubscribeCompletedEventHandler unsubscribeCompleted;
		
		public event getPhoneCapabilitiesCompletedEventHandler getPhoneCapabilitiesCompleted;
		
		public event getTelephonyCapabilitiesCompletedEventHandler getTelephonyCapabilitiesCompleted;
		
		public event changePasswordCompletedEventHandler changePasswordCompleted;
		
		public event nomadLoginCompletedEventHandler nomadLoginCompleted;
		
		public event nomadLogoutCompletedEventHandler nomadLogoutCompleted;
		
		public event getCallLogCompletedEventHandler getCallLogCompleted;
		
		public event getNbUnansweredCallCompletedEventHandler getNbUnansweredCallCompleted;
		
		public event modifyCallLogCompletedEventHandler modifyCallLogCompleted;
		
		public event deleteCallLogCompletedEventHandler deleteCallLogCompleted;
		
		public event deleteAllCallLogCompletedEventHandler deleteAllCallLogCompleted;
		
		public event notifyCallLogCompletedEventHandler notifyCallLogCompleted;
		
		public event getSDKCompletedEventHandler getSDKCompleted;
		
		public event createSDKCompletedEventHandler createSDKCompleted;
		
		public event modifySDKCompletedEventHandler modifySDKCompleted;
		
		public event deleteSDKCompletedEventHandler deleteSDKCompleted;
	}
}
