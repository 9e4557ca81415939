/*
 * Receives call events from the component and hands them to .NET delegates. The class has no class
 * interface of its own, so the component reaches it only through _ICallEvents. Each event method
 * tests its delegate field and, if the field is set, invokes it with the event's arguments
 * unchanged. The fields are public and are assigned from outside the class; nothing inside the
 * class sets any of them.
 */
namespace rensano
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Sink that the call event provider advises on the component: each call event is forwarded to the
    /// delegate in its field, and an event with no delegate is dropped.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _ICallEvents_SinkHelper : _ICallEvents
    {
        /// <summary>
        /// Each field holds the delegate for one event and stays null until it is assigned. A
        /// combined delegate makes its method call every handler in order. An exception from a
        /// handler stops the remaining handlers and propagates to whoever called the sink method.
        /// </summary>
        public _ICallEvents_AlertingEventHandler m_AlertingDelegate;
        public _ICallEvents_ClearedEventHandler m_ClearedDelegate;
        public _ICallEvents_ConferencedEventHandler m_ConferencedDelegate;
        public _ICallEvents_ConnectedEventHandler m_ConnectedDelegate;
        public _ICallEvents_ConsultationAlertingEventHandler m_ConsultationAlertingDelegate;
        public _ICallEvents_ConsultationClearedEventHandler m_ConsultationClearedDelegate;
        public _ICallEvents_ConsultationConnectedEventHandler m_ConsultationConnectedDelegate;
        public _ICallEvents_ConsultationOnHoldEventHandler m_ConsultationOnHoldDelegate;
        public _ICallEvents_NewConnectedEventHandler m_NewConnectedDelegate;
        public _ICallEvents_OfferingEventHandler m_OfferingDelegate;
        public _ICallEvents_OnHoldEventHandler m_OnHoldDelegate;
        public _ICallEvents_OnHoldForConsultationEventHandler m_OnHoldForConsultationDelegate;
        public _ICallEvents_PropertyChangeEventHandler m_PropertyChangeDelegate;
        public _ICallEvents_ReCallingEventHandler m_ReCallingDelegate;
        public _ICallEvents_ReOfferingEventHandler m_ReOfferingDelegate;
        public _ICallEvents_ReconnectedEventHandler m_ReconnectedDelegate;
        public _ICallEvents_ReplyEventHandler m_ReplyDelegate;
        /// <summary>
        /// An int that the constructor sets to 0; nothing in this class reads it or changes it
        /// after that.
        /// </summary>
        public int m_dwCookie;

        /// <summary>
        /// The address string is passed on exactly as received, including null or empty, with no
        /// checks.
        /// </summary>
        public void Alerting(string AlertingAddress)
        {
            if (m_AlertingDelegate != null)
                m_AlertingDelegate(AlertingAddress);
        }

        /// <summary>
        /// Reason is an int passed through unmodified; this class gives its values no meaning.
        /// </summary>
        public void Cleared(string ClearedAddress, int Reason)
        {
            if (m_ClearedDelegate != null)
                m_ClearedDelegate(ClearedAddress, Reason);
        }

        /// <summary>
        /// Events without arguments, such as Conferenced, only invoke the delegate if one is set.
        /// </summary>
        public void Conferenced()
        {
            if (m_ConferencedDelegate != null)
                m_ConferencedDelegate();
        }

        public void Connected(string ConnectedAddress)
        {
            if (m_ConnectedDelegate != null)
                m_ConnectedDelegate(ConnectedAddress);
        }

        public void ConsultationAlerting(string ConsultationAddress)
        {
            if (m_ConsultationAlertingDelegate != null)
                m_ConsultationAlertingDelegate(ConsultationAddress);
        }

        public void ConsultationCleared()
        {
            if (m_ConsultationClearedDelegate != null)
                m_ConsultationClearedDelegate();
        }

        public void ConsultationConnected(string ConsultationAddress)
        {
            if (m_ConsultationConnectedDelegate != null)
                m_ConsultationConnectedDelegate(ConsultationAddress);
        }

        public void ConsultationOnHold()
        {
            if (m_ConsultationOnHoldDelegate != null)
                m_ConsultationOnHoldDelegate();
        }

        public void NewConnected(string NewConnectedAddress)
        {
            if (m_NewConnectedDelegate != null)
                m_NewConnectedDelegate(NewConnectedAddress);
        }

        public void Offering(string OriginalCallerAddress)
        {
            if (m_OfferingDelegate != null)
                m_OfferingDelegate(OriginalCallerAddress);
        }

        public void OnHold()
        {
            if (m_OnHoldDelegate != null)
                m_OnHoldDelegate();
        }

        public void OnHoldForConsultation()
        {
            if (m_OnHoldForConsultationDelegate != null)
                m_OnHoldForConsultationDelegate();
        }

        /// <summary>
        /// Property and Value are two ints passed in the order received; the sink does not decode
        /// which property changed.
        /// </summary>
        public void PropertyChange(int Property, int Value)
        {
            if (m_PropertyChangeDelegate != null)
                m_PropertyChangeDelegate(Property, Value);
        }

        public void ReCalling(string OriginalCalledAddress)
        {
            if (m_ReCallingDelegate != null)
                m_ReCallingDelegate(OriginalCalledAddress);
        }

        public void ReOffering()
        {
            if (m_ReOfferingDelegate != null)
                m_ReOfferingDelegate();
        }

        public void Reconnected(string ConnectedAddress)
        {
            if (m_ReconnectedDelegate != null)
                m_ReconnectedDelegate(ConnectedAddress);
        }

        /// <summary>
        /// Method and ReturnCode both reach the delegate unchanged, in that order.
        /// </summary>
        public void Reply(string Method, string ReturnCode)
        {
            if (m_ReplyDelegate != null)
                m_ReplyDelegate(Method, ReturnCode);
        }

        /// <summary>
        /// Internal, so only code in this assembly can create a sink. A new sink starts with every
        /// delegate null and drops every event until its fields are assigned.
        /// </summary>
        internal _ICallEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }
    }
}
