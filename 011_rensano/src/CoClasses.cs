/*
 * Binds four COM components, Call, Device, ExtensionItem and ACT, each to a coclass interface that
 * joins its command interface with its event interface, so that one reference both calls methods
 * and exposes events. ComEventInterface names, for each event interface, the component's source
 * interface and a provider class. When a handler is attached to or removed from one of these
 * events on a component reference, the runtime sends the request to that provider. The provider
 * classes at the end close the loop: each implements its event interface explicitly and passes
 * every add or remove to the provider's matching add_ or remove_ method.
 */
namespace rensano
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface of CallClass: the type callers declare; New Call() creates a CallClass.
    /// </summary>
    [ComImport, Guid("9C9E8883-675C-11D2-ABCA-00600872ED86"), CoClass(typeof(CallClass))]
    public interface Call : ICall, _ICallEvents_Event
    {
    }

    /// <summary>
    /// Events of _ICallEvents as .NET events; _ICallEvents_EventProvider connects them to the component.
    /// </summary>
    [ComEventInterface(typeof(_ICallEvents), typeof(_ICallEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _ICallEvents_Event
    {
        /// <summary>
        /// Each delegate type here must fit the matching method of _ICallEvents_SinkHelper, which
        /// hands the event's arguments straight to it. Alerting's sink method carries one string,
        /// the alerting address.
        /// </summary>
        event _ICallEvents_AlertingEventHandler Alerting;
        /// <summary>
        /// Cleared arrives at the sink with two arguments, the cleared address and an int reason,
        /// and both reach the handler unchanged.
        /// </summary>
        event _ICallEvents_ClearedEventHandler Cleared;
        event _ICallEvents_ConferencedEventHandler Conferenced;
        event _ICallEvents_ConnectedEventHandler Connected;
        /// <summary>
        /// Of the four Consultation events, ConsultationAlerting and ConsultationConnected carry an
        /// address string in the sink, while ConsultationCleared and ConsultationOnHold carry no
        /// arguments at all.
        /// </summary>
        event _ICallEvents_ConsultationAlertingEventHandler ConsultationAlerting;
        event _ICallEvents_ConsultationClearedEventHandler ConsultationCleared;
        event _ICallEvents_ConsultationConnectedEventHandler ConsultationConnected;
        event _ICallEvents_ConsultationOnHoldEventHandler ConsultationOnHold;
        event _ICallEvents_NewConnectedEventHandler NewConnected;
        event _ICallEvents_OfferingEventHandler Offering;
        event _ICallEvents_OnHoldEventHandler OnHold;
        event _ICallEvents_OnHoldForConsultationEventHandler OnHoldForConsultation;
        /// <summary>
        /// PropertyChange is also declared on _IExtensionItemEvents_Event and _IACTEvents_Event,
        /// with a different delegate type on each. The names do not clash because each lives in its
        /// own interface and each provider implements only its own.
        /// </summary>
        event _ICallEvents_PropertyChangeEventHandler PropertyChange;
        event _ICallEvents_ReCallingEventHandler ReCalling;
        event _ICallEvents_ReOfferingEventHandler ReOffering;
        event _ICallEvents_ReconnectedEventHandler Reconnected;
        /// <summary>
        /// Reply also exists on _IExtensionItemEvents_Event. In the call sink it carries two
        /// strings, a method and a return code.
        /// </summary>
        event _ICallEvents_ReplyEventHandler Reply;
    }

    /// <summary>
    /// Coclass interface of DeviceClass: the type callers declare; New Device() creates a DeviceClass.
    /// </summary>
    [ComImport, Guid("701C8C61-4FC9-11D3-BA67-0008C7EAB200"), CoClass(typeof(DeviceClass))]
    public interface Device : IDevice, _IDeviceEvents_Event
    {
    }

    /// <summary>
    /// Events of _IDeviceEvents as .NET events; _IDeviceEvents_EventProvider connects them to the component.
    /// </summary>
    [ComEventInterface(typeof(_IDeviceEvents), typeof(_IDeviceEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _IDeviceEvents_Event
    {
        /// <summary>
        /// Device raises this single event, so its provider forwards just one add/remove pair.
        /// </summary>
        event _IDeviceEvents_StateChangeEventHandler StateChange;
    }

    /// <summary>
    /// Coclass interface of ExtensionItemClass: the type callers declare; New ExtensionItem() creates a ExtensionItemClass.
    /// </summary>
    [ComImport, Guid("37629131-5F51-11D2-ABC1-00600872ED86"), CoClass(typeof(ExtensionItemClass))]
    public interface ExtensionItem : IExtensionItem, _IExtensionItemEvents_Event
    {
    }

    /// <summary>
    /// Events of _IExtensionItemEvents as .NET events; _IExtensionItemEvents_EventProvider connects them to the component.
    /// </summary>
    [ComEventInterface(typeof(_IExtensionItemEvents), typeof(_IExtensionItemEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _IExtensionItemEvents_Event
    {
        /// <summary>
        /// ExtensionItem raises six events. Two of them, PropertyChange and Reply, share names with
        /// call events but use their own delegate types, so a handler written for the call event
        /// does not fit here.
        /// </summary>
        event _IExtensionItemEvents_ConnectionErrorEventHandler ConnectionError;
        event _IExtensionItemEvents_MonitoringEventHandler Monitoring;
        event _IExtensionItemEvents_MonitoringStopEventHandler MonitoringStop;
        event _IExtensionItemEvents_NewCallEventHandler NewCall;
        event _IExtensionItemEvents_PropertyChangeEventHandler PropertyChange;
        /// <summary>
        /// Reply here is a different event from the call's Reply; subscribing on an ExtensionItem
        /// reaches only the extension item's provider.
        /// </summary>
        event _IExtensionItemEvents_ReplyEventHandler Reply;
    }

    /// <summary>
    /// Coclass interface of ACTClass: the type callers declare; New ACT() creates a ACTClass.
    /// </summary>
    [ComImport, Guid("7358FE81-45C3-11D3-BA51-0008C7EAB200"), CoClass(typeof(ACTClass))]
    public interface ACT : IACT, _IACTEvents_Event
    {
    }

    /// <summary>
    /// Events of _IACTEvents as .NET events; _IACTEvents_EventProvider connects them to the component.
    /// </summary>
    [ComEventInterface(typeof(_IACTEvents), typeof(_IACTEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _IACTEvents_Event
    {
        /// <summary>
        /// ACT exposes only PropertyChange, again with its own delegate type rather than the call's
        /// or the extension item's.
        /// </summary>
        event _IACTEvents_PropertyChangeEventHandler PropertyChange;
    }

    /// <summary>
    /// The events of _ICallEvents_Event, each on the provider's add_/remove_ pair.
    /// </summary>
    internal sealed partial class _ICallEvents_EventProvider
    {
        /// <summary>
        /// Explicit implementation makes these events reachable only through _ICallEvents_Event.
        /// Each add hands the caller's delegate, as given, to add_Alerting, and each remove hands
        /// it to remove_Alerting.
        /// </summary>
        event _ICallEvents_AlertingEventHandler _ICallEvents_Event.Alerting { add { add_Alerting(value); } remove { remove_Alerting(value); } }
        event _ICallEvents_ClearedEventHandler _ICallEvents_Event.Cleared { add { add_Cleared(value); } remove { remove_Cleared(value); } }
        event _ICallEvents_ConferencedEventHandler _ICallEvents_Event.Conferenced { add { add_Conferenced(value); } remove { remove_Conferenced(value); } }
        event _ICallEvents_ConnectedEventHandler _ICallEvents_Event.Connected { add { add_Connected(value); } remove { remove_Connected(value); } }
        event _ICallEvents_ConsultationAlertingEventHandler _ICallEvents_Event.ConsultationAlerting { add { add_ConsultationAlerting(value); } remove { remove_ConsultationAlerting(value); } }
        event _ICallEvents_ConsultationClearedEventHandler _ICallEvents_Event.ConsultationCleared { add { add_ConsultationCleared(value); } remove { remove_ConsultationCleared(value); } }
        event _ICallEvents_ConsultationConnectedEventHandler _ICallEvents_Event.ConsultationConnected { add { add_ConsultationConnected(value); } remove { remove_ConsultationConnected(value); } }
        event _ICallEvents_ConsultationOnHoldEventHandler _ICallEvents_Event.ConsultationOnHold { add { add_ConsultationOnHold(value); } remove { remove_ConsultationOnHold(value); } }
        event _ICallEvents_NewConnectedEventHandler _ICallEvents_Event.NewConnected { add { add_NewConnected(value); } remove { remove_NewConnected(value); } }
        event _ICallEvents_OfferingEventHandler _ICallEvents_Event.Offering { add { add_Offering(value); } remove { remove_Offering(value); } }
        event _ICallEvents_OnHoldEventHandler _ICallEvents_Event.OnHold { add { add_OnHold(value); } remove { remove_OnHold(value); } }
        event _ICallEvents_OnHoldForConsultationEventHandler _ICallEvents_Event.OnHoldForConsultation { add { add_OnHoldForConsultation(value); } remove { remove_OnHoldForConsultation(value); } }
        /// <summary>
        /// PropertyChange routes to this provider's own add_/remove_ methods, which are separate
        /// from the extension item provider's methods of the same name.
        /// </summary>
        event _ICallEvents_PropertyChangeEventHandler _ICallEvents_Event.PropertyChange { add { add_PropertyChange(value); } remove { remove_PropertyChange(value); } }
        event _ICallEvents_ReCallingEventHandler _ICallEvents_Event.ReCalling { add { add_ReCalling(value); } remove { remove_ReCalling(value); } }
        event _ICallEvents_ReOfferingEventHandler _ICallEvents_Event.ReOffering { add { add_ReOffering(value); } remove { remove_ReOffering(value); } }
        event _ICallEvents_ReconnectedEventHandler _ICallEvents_Event.Reconnected { add { add_Reconnected(value); } remove { remove_Reconnected(value); } }
        /// <summary>
        /// Reply is the last of the seventeen call events. An event added to _ICallEvents_Event
        /// needs its own entry here, or this class no longer implements the interface and does not
        /// compile.
        /// </summary>
        event _ICallEvents_ReplyEventHandler _ICallEvents_Event.Reply { add { add_Reply(value); } remove { remove_Reply(value); } }
    }

    /// <summary>
    /// The events of _IDeviceEvents_Event, each on the provider's add_/remove_ pair.
    /// </summary>
    internal sealed partial class _IDeviceEvents_EventProvider
    {
        /// <summary>
        /// The single Device event follows the same add_/remove_ forwarding as the call events.
        /// </summary>
        event _IDeviceEvents_StateChangeEventHandler _IDeviceEvents_Event.StateChange { add { add_StateChange(value); } remove { remove_StateChange(value); } }
    }

    /// <summary>
    /// The events of _IExtensionItemEvents_Event, each on the provider's add_/remove_ pair.
    /// </summary>
    internal sealed partial class _IExtensionItemEvents_EventProvider
    {
        /// <summary>
        /// The six extension item events follow the same pattern, each forwarding to the add_ or
        /// remove_ method of the same event name.
        /// </summary>
        event _IExtensionItemEvents_ConnectionErrorEventHandler _IExtensionItemEvents_Event.ConnectionError { add { add_ConnectionError(value); } remove { remove_ConnectionError(value); } }
        event _IExtensionItemEvents_MonitoringEventHandler _IExtensionItemEvents_Event.Monitoring { add { add_Monitoring(value); } remove { remove_Monitoring(value); } }
        event _IExtensionItemEvents_MonitoringStopEventHandler _IExtensionItemEvents_Event.MonitoringStop { add { add_MonitoringStop(value); } remove { remove_MonitoringStop(value); } }
        event _IExtensionItemEvents_NewCallEventHandler _IExtensionItemEvents_Event.NewCall { add { add_NewCall(value); } remove { remove_NewCall(value); } }
        event _IExtensionItemEvents_PropertyChangeEventHandler _IExtensionItemEvents_Event.PropertyChange { add { add_PropertyChange(value); } remove { remove_PropertyChange(value); } }
        /// <summary>
        /// As with the call provider, this list has to stay in step with
        /// _IExtensionItemEvents_Event member for member.
        /// </summary>
        event _IExtensionItemEvents_ReplyEventHandler _IExtensionItemEvents_Event.Reply { add { add_Reply(value); } remove { remove_Reply(value); } }
    }

    /// <summary>
    /// The events of _IACTEvents_Event, each on the provider's add_/remove_ pair.
    /// </summary>
    internal sealed partial class _IACTEvents_EventProvider
    {
        /// <summary>
        /// ACT's only event, forwarded like the others.
        /// </summary>
        event _IACTEvents_PropertyChangeEventHandler _IACTEvents_Event.PropertyChange { add { add_PropertyChange(value); } remove { remove_PropertyChange(value); } }
    }
}
