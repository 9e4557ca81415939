/*
 * Connects .NET delegates to COM event sources through connection points, with one provider class
 * per event interface. Each provider keeps the connection point container passed to its
 * constructor. On the first add call, Init looks up a single connection point by a fixed interface
 * GUID. Every add call creates a fresh sink, registers it with Advise, and stores the returned
 * cookie and the delegate on that sink. All sinks of one provider share a single list, whatever
 * the event kind. A remove call unadvises the first sink that holds an equal delegate; once the
 * list empties, the connection point is released, so a later add must run Init again.
 */
namespace rensano
{
    internal sealed partial class _IExtensionItemEvents_EventProvider : _IExtensionItemEvents_Event, System.IDisposable
    {
        /// <summary>
        /// The event source given to the constructor; it is kept for the provider's lifetime and
        /// queried again each time Init runs.
        /// </summary>
        private System.Runtime.InteropServices.UCOMIConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds one sink per successful add call, for every event kind of this provider together.
        /// It is null before the first add and again after the last sink is removed.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null means not connected; each add method tests this to decide whether Init must run
        /// first.
        /// </summary>
        private System.Runtime.InteropServices.UCOMIConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Looks up the connection point for one event interface and starts an empty sink list. It
        /// is called only from add methods, under the provider's lock, while no connection point is
        /// held.
        /// </summary>
        private void Init()
        {
            System.Runtime.InteropServices.UCOMIConnectionPoint tempConnectionPoint = null;
            System.Guid tmpGUID;
            // These 16 bytes go to the Guid(byte[]) constructor, which reads the first three
            // groups in little-endian order, so the order of the assignments matters.
            byte[] tmpBytes = new byte[16];
            tmpBytes[0] = 56;
            tmpBytes[1] = 145;
            tmpBytes[2] = 98;
            tmpBytes[3] = 55;
            tmpBytes[4] = 81;
            tmpBytes[5] = 95;
            tmpBytes[6] = 210;
            tmpBytes[7] = 17;
            tmpBytes[8] = 171;
            tmpBytes[9] = 193;
            tmpBytes[10] = 0;
            tmpBytes[11] = 96;
            tmpBytes[12] = 8;
            tmpBytes[13] = 114;
            tmpBytes[14] = 237;
            tmpBytes[15] = 134;
            tmpGUID = new System.Guid(tmpBytes);
            // If the lookup throws, m_ConnectionPoint stays null and no list is created, so the
            // next add call tries Init again.
            m_ConnectionPointContainer.FindConnectionPoint(ref tmpGUID, out tempConnectionPoint);
            m_ConnectionPoint = (System.Runtime.InteropServices.UCOMIConnectionPoint)tempConnectionPoint;
            // Replacing the list here drops no live sinks: Init runs only while m_ConnectionPoint
            // is null, and the remove methods null this list in the same step as that field.
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// Attaches a ConnectionError handler by giving the COM source its own sink. Adding the
        /// same handler twice advises twice and stores two sinks, so detaching it takes two remove
        /// calls.
        /// </summary>
        public void add_ConnectionError(_IExtensionItemEvents_ConnectionErrorEventHandler handler)
        {
            // The monitor on this, released in the finally block, serializes every add and remove
            // call on one provider, including the lazy Init.
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((m_ConnectionPoint == null))
                {
                    // Connects lazily: this runs on the first add after construction and on the
                    // first add after the last removal.
                    Init();
                }
                _IExtensionItemEvents_SinkHelper tmpSink = new _IExtensionItemEvents_SinkHelper();
                int tmp = 0;
                // Advise returns a cookie for this subscription. If Advise throws, the sink is
                // never added to the list.
                m_ConnectionPoint.Advise(tmpSink, out tmp);
                // The cookie stays on the sink because Unadvise in the remove methods needs it to
                // end this subscription.
                tmpSink.m_dwCookie = tmp;
                // Only this one delegate field is set, so the sink carries just this event kind.
                // The remove methods tell sinks apart by which field is non-null.
                tmpSink.m_ConnectionErrorDelegate = handler;
                m_aEventSinkHelpers.Add(tmpSink);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Detaches the first sink whose ConnectionError delegate equals handler. If nothing
        /// matches, or nothing was ever added, the state is left unchanged.
        /// </summary>
        public void remove_ConnectionError(_IExtensionItemEvents_ConnectionErrorEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                // A null list, meaning never connected or fully released, counts as zero sinks, so
                // the loop below is skipped.
                int tmpCount = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                int tmp = 0;
                if ((tmp < tmpCount))
                {
                    do
                    {
                        _IExtensionItemEvents_SinkHelper tmpSink = ((_IExtensionItemEvents_SinkHelper)(m_aEventSinkHelpers[tmp]));
                        // Sinks created for other event kinds have a null ConnectionError field
                        // and are passed over. Delegate equality compares the target and the
                        // method.
                        if (((tmpSink.m_ConnectionErrorDelegate != null) && tmpSink.m_ConnectionErrorDelegate.Equals(handler)))
                        {
                            // The loop breaks right after this removal, so shifting the later
                            // elements down never disturbs the index.
                            m_aEventSinkHelpers.RemoveAt(tmp);
                            m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            // tmpCount is the count before removal and includes sinks of every
                            // event kind. Example: with 3 sinks, removing one leaves 2 and the
                            // connection stays. With exactly 1, the list is now empty and the
                            // teardown below runs.
                            if ((tmpCount > 1))
                                break;
                            // Releases the runtime wrapper's reference to the connection point.
                            // Both fields are then nulled so the next add reruns Init.
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                        tmp = (tmp + 1);
                    }
                    while ((tmp < tmpCount));
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Same steps as add_ConnectionError, but the handler goes into the sink's PropertyChange
        /// field.
        /// </summary>
        public void add_PropertyChange(_IExtensionItemEvents_PropertyChangeEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((m_ConnectionPoint == null))
                {
                    Init();
                }
                _IExtensionItemEvents_SinkHelper tmpSink = new _IExtensionItemEvents_SinkHelper();
                int tmp = 0;
                m_ConnectionPoint.Advise(tmpSink, out tmp);
                tmpSink.m_dwCookie = tmp;
                tmpSink.m_PropertyChangeDelegate = handler;
                m_aEventSinkHelpers.Add(tmpSink);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Detaches the first sink holding an equal PropertyChange delegate, using the same search
        /// and teardown as remove_ConnectionError.
        /// </summary>
        public void remove_PropertyChange(_IExtensionItemEvents_PropertyChangeEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int tmpCount = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                int tmp = 0;
                if ((tmp < tmpCount))
                {
                    do
                    {
                        _IExtensionItemEvents_SinkHelper tmpSink = ((_IExtensionItemEvents_SinkHelper)(m_aEventSinkHelpers[tmp]));
                        // Only sinks made by add_PropertyChange have this field set, so a handler
                        // never matches a sink of another event kind.
                        if (((tmpSink.m_PropertyChangeDelegate != null) && tmpSink.m_PropertyChangeDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(tmp);
                            m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            // The connection point is released only when this was the last sink of
                            // any kind; sinks for other events keep it alive.
                            if ((tmpCount > 1))
                                break;
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                        tmp = (tmp + 1);
                    }
                    while ((tmp < tmpCount));
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Same steps as add_ConnectionError, storing the handler in the sink's NewCall field.
        /// </summary>
        public void add_NewCall(_IExtensionItemEvents_NewCallEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((m_ConnectionPoint == null))
                {
                    Init();
                }
                _IExtensionItemEvents_SinkHelper tmpSink = new _IExtensionItemEvents_SinkHelper();
                int tmp = 0;
                m_ConnectionPoint.Advise(tmpSink, out tmp);
                tmpSink.m_dwCookie = tmp;
                tmpSink.m_NewCallDelegate = handler;
                m_aEventSinkHelpers.Add(tmpSink);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Detaches the first sink whose NewCall delegate equals handler; an unmatched or null
        /// handler changes nothing.
        /// </summary>
        public void remove_NewCall(_IExtensionItemEvents_NewCallEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int tmpCount = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                int tmp = 0;
                if ((tmp < tmpCount))
                {
                    do
                    {
                        _IExtensionItemEvents_SinkHelper tmpSink = ((_IExtensionItemEvents_SinkHelper)(m_aEventSinkHelpers[tmp]));
                        if (((tmpSink.m_NewCallDelegate != null) && tmpSink.m_NewCallDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(tmp);
                            m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            // For example, 2 sinks before removal leaves 1, so the loop breaks and
                            // the connection stays open.
                            if ((tmpCount > 1))
                                break;
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                        tmp = (tmp + 1);
                    }
                    while ((tmp < tmpCount));
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Same steps as add_ConnectionError, storing the handler in the sink's Reply field.
        /// </summary>
        public void add_Reply(_IExtensionItemEvents_ReplyEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((m_ConnectionPoint == null))
                {
                    Init();
                }
                _IExtensionItemEvents_SinkHelper tmpSink = new _IExtensionItemEvents_SinkHelper();
                int tmp = 0;
                m_ConnectionPoint.Advise(tmpSink, out tmp);
                tmpSink.m_dwCookie = tmp;
                tmpSink.m_ReplyDelegate = handler;
                m_aEventSinkHelpers.Add(tmpSink);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Detaches the first sink whose Reply delegate equals handler, with the same teardown once
        /// the shared list empties.
        /// </summary>
        public void remove_Reply(_IExtensionItemEvents_ReplyEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int tmpCount = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                int tmp = 0;
                if ((tmp < tmpCount))
                {
                    do
                    {
                        _IExtensionItemEvents_SinkHelper tmpSink = ((_IExtensionItemEvents_SinkHelper)(m_aEventSinkHelpers[tmp]));
                        if (((tmpSink.m_ReplyDelegate != null) && tmpSink.m_ReplyDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(tmp);
                            m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            // tmpCount was captured before RemoveAt, so a value of 1 here means
                            // the list has just become empty.
                            if ((tmpCount > 1))
                                break;
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                        tmp = (tmp + 1);
                    }
                    while ((tmp < tmpCount));
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Same steps as add_ConnectionError, storing the handler in the sink's MonitoringStop
        /// field.
        /// </summary>
        public void add_MonitoringStop(_IExtensionItemEvents_MonitoringStopEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((m_ConnectionPoint == null))
                {
                    Init();
                }
                _IExtensionItemEvents_SinkHelper tmpSink = new _IExtensionItemEvents_SinkHelper();
                int tmp = 0;
                m_ConnectionPoint.Advise(tmpSink, out tmp);
                tmpSink.m_dwCookie = tmp;
                tmpSink.m_MonitoringStopDelegate = handler;
                m_aEventSinkHelpers.Add(tmpSink);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Detaches the first sink whose MonitoringStop delegate equals handler.
        /// </summary>
        public void remove_MonitoringStop(_IExtensionItemEvents_MonitoringStopEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int tmpCount = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                int tmp = 0;
                if ((tmp < tmpCount))
                {
                    do
                    {
                        _IExtensionItemEvents_SinkHelper tmpSink = ((_IExtensionItemEvents_SinkHelper)(m_aEventSinkHelpers[tmp]));
                        if (((tmpSink.m_MonitoringStopDelegate != null) && tmpSink.m_MonitoringStopDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(tmp);
                            m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            // Break while other sinks remain; otherwise fall through to release
                            // the connection point.
                            if ((tmpCount > 1))
                                break;
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                        tmp = (tmp + 1);
                    }
                    while ((tmp < tmpCount));
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Same steps as add_ConnectionError, storing the handler in the sink's Monitoring field.
        /// </summary>
        public void add_Monitoring(_IExtensionItemEvents_MonitoringEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((m_ConnectionPoint == null))
                {
                    Init();
                }
                _IExtensionItemEvents_SinkHelper tmpSink = new _IExtensionItemEvents_SinkHelper();
                int tmp = 0;
                m_ConnectionPoint.Advise(tmpSink, out tmp);
                tmpSink.m_dwCookie = tmp;
                tmpSink.m_MonitoringDelegate = handler;
                m_aEventSinkHelpers.Add(tmpSink);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Detaches the first sink whose Monitoring delegate equals handler.
        /// </summary>
        public void remove_Monitoring(_IExtensionItemEvents_MonitoringEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int tmpCount = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                int tmp = 0;
                if ((tmp < tmpCount))
                {
                    do
                    {
                        _IExtensionItemEvents_SinkHelper tmpSink = ((_IExtensionItemEvents_SinkHelper)(m_aEventSinkHelpers[tmp]));
                        if (((tmpSink.m_MonitoringDelegate != null) && tmpSink.m_MonitoringDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(tmp);
                            m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            if ((tmpCount > 1))
                                break;
                            // After this release, m_ConnectionPoint and m_aEventSinkHelpers are
                            // both null, the same state as right after construction.
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                        tmp = (tmp + 1);
                    }
                    while ((tmp < tmpCount));
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Only stores the container, and no COM call happens until the first add. The cast throws
        /// InvalidCastException here if the object does not implement
        /// UCOMIConnectionPointContainer.
        /// </summary>
        public _IExtensionItemEvents_EventProvider(object container)
        {
            m_ConnectionPointContainer = ((System.Runtime.InteropServices.UCOMIConnectionPointContainer)(container));
        }

        /// <summary>
        /// Looks up the non-public instance method named Finalize by reflection and invokes it.
        /// SuppressFinalize then stops the garbage collector from calling it a second time.
        /// </summary>
        public void Dispose()
        {
            GetType().GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            System.GC.SuppressFinalize(this);
        }
    }

    internal sealed partial class _IACTEvents_EventProvider : _IACTEvents_Event, System.IDisposable
    {
        /// <summary>
        /// Same roles as the fields of the first provider: source container, shared sink list, and
        /// connection point, where null means not connected.
        /// </summary>
        private System.Runtime.InteropServices.UCOMIConnectionPointContainer m_ConnectionPointContainer;
        private System.Collections.ArrayList m_aEventSinkHelpers;
        private System.Runtime.InteropServices.UCOMIConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Same lookup as the first provider's Init, for a different fixed interface GUID; the byte
        /// order again matters to the Guid(byte[]) constructor.
        /// </summary>
        private void Init()
        {
            System.Runtime.InteropServices.UCOMIConnectionPoint tempConnectionPoint = null;
            System.Guid tmpGUID;
            byte[] tmpBytes = new byte[16];
            tmpBytes[0] = 131;
            tmpBytes[1] = 254;
            tmpBytes[2] = 88;
            tmpBytes[3] = 115;
            tmpBytes[4] = 195;
            tmpBytes[5] = 69;
            tmpBytes[6] = 211;
            tmpBytes[7] = 17;
            tmpBytes[8] = 186;
            tmpBytes[9] = 81;
            tmpBytes[10] = 0;
            tmpBytes[11] = 8;
            tmpBytes[12] = 199;
            tmpBytes[13] = 234;
            tmpBytes[14] = 178;
            tmpBytes[15] = 0;
            tmpGUID = new System.Guid(tmpBytes);
            // A throw here leaves m_ConnectionPoint null, so the next add_PropertyChange call
            // retries the lookup.
            m_ConnectionPointContainer.FindConnectionPoint(ref tmpGUID, out tempConnectionPoint);
            m_ConnectionPoint = (System.Runtime.InteropServices.UCOMIConnectionPoint)tempConnectionPoint;
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// This provider exposes only PropertyChange. Each call advises a new sink, so the list
        /// length equals the number of successful add calls not yet removed.
        /// </summary>
        public void add_PropertyChange(_IACTEvents_PropertyChangeEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((m_ConnectionPoint == null))
                {
                    Init();
                }
                _IACTEvents_SinkHelper tmpSink = new _IACTEvents_SinkHelper();
                int tmp = 0;
                m_ConnectionPoint.Advise(tmpSink, out tmp);
                tmpSink.m_dwCookie = tmp;
                tmpSink.m_PropertyChangeDelegate = handler;
                m_aEventSinkHelpers.Add(tmpSink);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Detaches the first sink whose delegate equals handler. Because every sink here is a
        /// PropertyChange sink, tmpCount of 1 means the last subscriber is leaving.
        /// </summary>
        public void remove_PropertyChange(_IACTEvents_PropertyChangeEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int tmpCount = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                int tmp = 0;
                if ((tmp < tmpCount))
                {
                    do
                    {
                        _IACTEvents_SinkHelper tmpSink = ((_IACTEvents_SinkHelper)(m_aEventSinkHelpers[tmp]));
                        if (((tmpSink.m_PropertyChangeDelegate != null) && tmpSink.m_PropertyChangeDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(tmp);
                            m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            // With 2 or more sinks before removal, the connection stays; with
                            // exactly 1, the code below releases it and nulls both fields.
                            if ((tmpCount > 1))
                                break;
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                        tmp = (tmp + 1);
                    }
                    while ((tmp < tmpCount));
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Stores the container without contacting it; the connection point is looked up lazily by
        /// the first add_PropertyChange call.
        /// </summary>
        public _IACTEvents_EventProvider(object container)
        {
            m_ConnectionPointContainer = ((System.Runtime.InteropServices.UCOMIConnectionPointContainer)(container));
        }

        /// <summary>
        /// Same disposal as the first provider: the Finalize method is invoked by reflection, and
        /// further finalization is then suppressed.
        /// </summary>
        public void Dispose()
        {
            GetType().GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            System.GC.SuppressFinalize(this);
        }
    }

    internal sealed partial class _IDeviceEvents_EventProvider : _IDeviceEvents_Event, System.IDisposable
    {
        /// <summary>
        /// Same three fields as the other providers, with null in m_ConnectionPoint marking the
        /// disconnected state.
        /// </summary>
        private System.Runtime.InteropServices.UCOMIConnectionPointContainer m_ConnectionPointContainer;
        private System.Collections.ArrayList m_aEventSinkHelpers;
        private System.Runtime.InteropServices.UCOMIConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Looks up this provider's connection point by its own fixed GUID and starts an empty sink
        /// list; it runs only when no connection point is held.
        /// </summary>
        private void Init()
        {
            System.Runtime.InteropServices.UCOMIConnectionPoint tempConnectionPoint = null;
            System.Guid tmpGUID;
            byte[] tmpBytes = new byte[16];
            tmpBytes[0] = 99;
            tmpBytes[1] = 140;
            tmpBytes[2] = 28;
            tmpBytes[3] = 112;
            tmpBytes[4] = 201;
            tmpBytes[5] = 79;
            tmpBytes[6] = 211;
            tmpBytes[7] = 17;
            tmpBytes[8] = 186;
            tmpBytes[9] = 103;
            tmpBytes[10] = 0;
            tmpBytes[11] = 8;
            tmpBytes[12] = 199;
            tmpBytes[13] = 234;
            tmpBytes[14] = 178;
            tmpBytes[15] = 0;
            tmpGUID = new System.Guid(tmpBytes);
            // A failed lookup leaves the provider disconnected, and the lock taken by the calling
            // add method is still released in its finally block.
            m_ConnectionPointContainer.FindConnectionPoint(ref tmpGUID, out tempConnectionPoint);
            m_ConnectionPoint = (System.Runtime.InteropServices.UCOMIConnectionPoint)tempConnectionPoint;
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// Attaches a StateChange handler through a new sink and cookie. Adding the same handler
        /// twice creates two separate subscriptions.
        /// </summary>
        public void add_StateChange(_IDeviceEvents_StateChangeEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((m_ConnectionPoint == null))
                {
                    Init();
                }
                _IDeviceEvents_SinkHelper tmpSink = new _IDeviceEvents_SinkHelper();
                int tmp = 0;
                m_ConnectionPoint.Advise(tmpSink, out tmp);
                tmpSink.m_dwCookie = tmp;
                // The stored delegate is what remove_StateChange compares against, so removal must
                // pass an equal delegate.
                tmpSink.m_StateChangeDelegate = handler;
                m_aEventSinkHelpers.Add(tmpSink);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Detaches the first sink whose StateChange delegate equals handler. Nothing happens if
        /// the list is null or nothing matches.
        /// </summary>
        public void remove_StateChange(_IDeviceEvents_StateChangeEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int tmpCount = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                int tmp = 0;
                if ((tmp < tmpCount))
                {
                    do
                    {
                        _IDeviceEvents_SinkHelper tmpSink = ((_IDeviceEvents_SinkHelper)(m_aEventSinkHelpers[tmp]));
                        if (((tmpSink.m_StateChangeDelegate != null) && tmpSink.m_StateChangeDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(tmp);
                            m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            // tmpCount is the pre-removal count: a value above 1 keeps the
                            // connection, while exactly 1 releases it and resets the provider to
                            // its constructed state.
                            if ((tmpCount > 1))
                                break;
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                        tmp = (tmp + 1);
                    }
                    while ((tmp < tmpCount));
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Stores the container after a cast that fails at construction if the object does not
        /// implement UCOMIConnectionPointContainer.
        /// </summary>
        public _IDeviceEvents_EventProvider(object container)
        {
            m_ConnectionPointContainer = ((System.Runtime.InteropServices.UCOMIConnectionPointContainer)(container));
        }

        /// <summary>
        /// Invokes the non-public Finalize method by reflection, then suppresses later finalization
        /// so the garbage collector does not run it again.
        /// </summary>
        public void Dispose()
        {
            GetType().GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            System.GC.SuppressFinalize(this);
        }
    }
}
