/*
 * Declares the completion events that the SessionManager SOAP client raises for its asynchronous
 * operations. An Async method starts the call through InvokeAsync with a callback that is cached
 * on the instance. When the call finishes, the matching OnOperationCompleted method wraps the
 * InvokeCompletedEventArgs in an operation-specific args object and raises the event declared
 * here. For those Async calls, these events are the only way the result, Error, Cancelled and
 * UserState reach the caller.
 */
namespace JalteVio.MgtSrvService {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    public partial class SessionManager : System.Web.Services.Protocols.SoapHttpClientProtocol {

        public event GetPbxParametersCompletedEventHandler GetPbxParametersCompleted;

        public event GetPersonnalAssistantCompletedEventHandler GetPersonnalAssistantCompleted;

        public event GetCollectiveSpeedDialCompletedEventHandler GetCollectiveSpeedDialCompleted;

        public event SetCollectiveSpeedDialCompletedEventHandler SetCollectiveSpeedDialCompleted;

        public event GetPhoneBookCompletedEventHandler GetPhoneBookCompleted;

        /// <summary>
        /// Raised by OnSetPhoneBookOperationCompleted only when a handler is attached at the moment
        /// the call completes, so subscribing after SetPhoneBookAsync returns can still catch it.
        /// </summary>
        public event SetPhoneBookCompletedEventHandler SetPhoneBookCompleted;

        public event GetPrefixCompletedEventHandler GetPrefixCompleted;

        public event GetSDKCompletedEventHandler GetSDKCompleted;

        /// <summary>
        /// The args wrap the raw Results array in the same layout EndGetStaticState reads: status
        /// at 0, then FwdState, DRState, DNDState and Timer1.
        /// </summary>
        public event GetStaticStateCompletedEventHandler GetStaticStateCompleted;

        public event ResetDRCompletedEventHandler ResetDRCompleted;

        public event SetDRCompletedEventHandler SetDRCompleted;

        public event SetGuestParametersCompletedEventHandler SetGuestParametersCompleted;

        public event SetLineCompletedEventHandler SetLineCompleted;

        public event SetMailBoxCompletedEventHandler SetMailBoxCompleted;

        public event SetPersonnalAssistantCompletedEventHandler SetPersonnalAssistantCompleted;

        public event SetSDKCompletedEventHandler SetSDKCompleted;

        public event SetSubscriberSetPasswordCompletedEventHandler SetSubscriberSetPasswordCompleted;

        public event GetSubscriberSetPasswordCompletedEventHandler GetSubscriberSetPasswordCompleted;

        public event SetSubscriberMeteringCompletedEventHandler SetSubscriberMeteringCompleted;

        public event GetSubscriberMeteringCompletedEventHandler GetSubscriberMeteringCompleted;

        public event ResetGuestDDICompletedEventHandler ResetGuestDDICompleted;

        public event SetGuestDDICompletedEventHandler SetGuestDDICompleted;

        public event GetNewGuestDDICompletedEventHandler GetNewGuestDDICompleted;

        public event SetSubscriberBarringCompletedEventHandler SetSubscriberBarringCompleted;

        public event GetSubscriberBarringCompletedEventHandler GetSubscriberBarringCompleted;

        public event GetSubscriberAppointmentCompletedEventHandler GetSubscriberAppointmentCompleted;

        public event SetSubscriberAppointmentCompletedEventHandler SetSubscriberAppointmentCompleted;

        /// <summary>
        /// Each attached handler is invoked in turn with one shared args object.
        /// </summary>
        public event CancelSubscriberAppointmentCompletedEventHandler CancelSubscriberAppointmentCompleted;
    }
}
