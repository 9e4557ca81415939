/*
 * Declares a SOAP-over-HTTP client class that inherits request sending, URL and timeout handling
 * from SoapHttpClientProtocol, and gives it one public event for each name ending in Completed.
 * Each event has its own delegate type, so a handler must match that delegate's signature. No
 * member here raises an event or calls the service.
 */
namespace JalteVio.PhoneServiceOXO400 {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    
    
    public partial class XmlPhoneService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// As a field-like event, this stays null until a handler subscribes with +=, so code
        /// raising it must copy it and check for null first.
        /// </summary>
        public event getPhoneBookCompletedEventHandler getPhoneBookCompleted;
        
        public event activateForwardCompletedEventHandler activateForwardCompleted;
        
        public event cancelForwardCompletedEventHandler cancelForwardCompleted;
        
        public event getStaticStateCompletedEventHandler getStaticStateCompleted;
        
        public event getNomadicStateCompletedEventHandler getNomadicStateCompleted;
        
        public event activateDynamicRoutingCompletedEventHandler activateDynamicRoutingCompleted;
        
        public event cancelDynamicRoutingCompletedEventHandler cancelDynamicRoutingCompleted;
        
        public event getDynamicRoutingCompletedEventHandler getDynamicRoutingCompleted;
        
        public event activateDoNotDisturbCompletedEventHandler activateDoNotDisturbCompleted;
        
        public event cancelDoNotDisturbCompletedEventHandler cancelDoNotDisturbCompleted;
        
        public event makeCallCompletedEventHandler makeCallCompleted;
        
        public event takeCallCompletedEventHandler takeCallCompleted;
        
        public event takeCurrentCallCompletedEventHandler takeCurrentCallCompleted;
        
        /// <summary>
        /// The clear, conference, transfer and hold events each have a Current variant with a
        /// separate delegate type, so one handler method attaches to both only if its signature
        /// fits both delegates.
        /// </summary>
        public event clearCallCompletedEventHandler clearCallCompleted;
        
        public event clearCurrentCallCompletedEventHandler clearCurrentCallCompleted;
        
        public event conferenceCallCompletedEventHandler conferenceCallCompleted;
        
        public event conferenceCurrentCallCompletedEventHandler conferenceCurrentCallCompleted;
        
        public event transferCallCompletedEventHandler transferCallCompleted;
        
        public event transferCurrentCallCompletedEventHandler transferCurrentCallCompleted;
        
        public event holdCallCompletedEventHandler holdCallCompleted;
        
        public event holdCurrentCallCompletedEventHandler holdCurrentCallCompleted;
        
        public event sendDTMFCompletedEventHandler sendDTMFCompleted;
        
        public event invokeCallBackDuringCallCompletedEventHandler invokeCallBackDuringCallCompleted;
        
        public event blindTransferCurrentCallCompletedEventHandler blindTransferCurrentCallCompleted;
        
        public event reconnectCallCompletedEventHandler reconnectCallCompleted;
        
        public event invokeIntrudeDuringCallCompletedEventHandler invokeIntrudeDuringCallCompleted;
        
        public event deflectCallCompletedEventHandler deflectCallCompleted;
        
        /// <summary>
        /// These are instance events, so handlers on one client object see nothing from another;
        /// the client keeps each subscriber reachable until it is removed with -=.
        /// </summary>
        public event pickupCallCompletedEventHandler pickupCallCompleted;
    }
}
