/*
 * Presents an IDevice whose events and query answers arrive as XML text over a client named pipe,
 * not from hardware. The constructor copies the device description, builds the event and command
 * objects by reflection from the named assembly, creates the listener and attributes, and then
 * connects the pipe. Each incoming pipe message is parsed and handed to a background thread.
 * Events become calls on DeviceEvents or DeviceListener, and query responses are queued in a
 * locked list and signalled through an AutoResetEvent. Outgoing GET_Value queries wait for the
 * reply with the same messageId, while SET_Value commands are written without waiting. The attach
 * flag follows suspend, resume, config-change and removal notifications from the shared
 * DeviceNotification instance.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO.Pipes;
using System.Reflection;
using System.Threading;
using Norsafen.Device.Common;
using Norsafen.Device.Hydra;
using Norsafen.Utility;

namespace Norsafen.Device.Virtual
{
    public class VirtualDevice : IDevice, IDisposable
    {
        /// <summary>
        /// Log texts written when the config-change, suspend and resume handlers detach or reattach
        /// the device.
        /// </summary>
        internal const string UNDOCK_TEXT = "UnDock: Internal device detach";
        internal const string RESUME_TEXT = "Power Resuming: Internal device attach";
        internal const string SUSPEND_TEXT = "Power Suspending: Internal device detach";
        /// <summary>
        /// Built by reflection in the constructor; the event dispatcher casts it to
        /// BaseVirtualDeviceEvent, so the activated type must derive from that class.
        /// </summary>
        private IDeviceEvents _events;
        private IHostCommand _command;
        /// <summary>
        /// Holds a VirtualDeviceListener created in the constructor; the event dispatcher casts it
        /// to BaseVirtualEventListener.
        /// </summary>
        private IDeviceListener _listener;
        private IDeviceAttribute _attributes;
        /// <summary>
        /// Only a flag: Attach and Detach change nothing but this value and open no device handle.
        /// </summary>
        private bool _attached = false;
        /// <summary>
        /// Set by OnSuspending when it detaches an attached device, and cleared by OnResuming
        /// whether its reattach succeeds or fails, so only a suspend that really detached leads to
        /// a reattach.
        /// </summary>
        private bool _WasAttached = false;
        /// <summary>
        /// Set by a PowerOff event and cleared at the start of every other event. While it is true,
        /// both outgoing methods throw PowerOffException before touching the pipe.
        /// </summary>
        private bool _powerOff = false;
        /// <summary>
        /// Checked after _powerOff by both outgoing methods and cleared at the start of every
        /// incoming event.
        /// </summary>
        private bool _outOfRange = false;
        /// <summary>
        /// Client end of the pipe, created once by InitializeDevice and set to null by Dispose.
        /// After that, queries return an empty string and commands throw PipeNotConnectedException.
        /// </summary>
        private NamedPipeStreamEndPoint _pipe;
        private int _productId;
        private int _vendorId;
        private int _versionNumber;
        /// <summary>
        /// These Guids hold the 16-byte serial numbers written by SetSerialNumber and read back by
        /// GetSerialNumber. Each stays the default Guid until a serial-number event or call sets
        /// it.
        /// </summary>
        private Guid _serialNumberHeadset;
        private Guid _serialNumberBase;
        /// <summary>
        /// Guards hostResponseMessages, which response threads add to and query callers scan and
        /// remove from.
        /// </summary>
        private object _responseLock = new object();

        /// <summary>
        /// Thrown by WriteToHIDInternalNoBlocking and AddToSendQueue while the last event received
        /// was PowerOff.
        /// </summary>
        internal class PowerOffException : System.Exception
        {
            public PowerOffException()
                : base()
            {
            }
        }

        internal class OutOfRangeException : System.Exception
        {
            public OutOfRangeException()
                : base()
            {
            }
        }

        /// <summary>
        /// Thrown by AddToSendQueue when the pipe is null or not connected.
        /// </summary>
        internal class PipeNotConnectedException : System.Exception
        {
        }

        /// <summary>
        /// Thrown by both outgoing methods when SendMessage reports failure.
        /// </summary>
        internal class PipeWriteFailedException : System.Exception
        {
        }

        /// <summary>
        /// This list holds replies to host queries until the matching WriteToHIDInternalNoBlocking call takes
        /// them by messageId.
        /// </summary>
        protected volatile ArrayList hostResponseMessages = new ArrayList();
        /// <summary>
        /// An AutoResetEvent releases one waiting thread per Set and then resets. A Set with no
        /// waiter stays signalled, so the next query's WaitOne returns at once even if the response
        /// belonged to someone else. Because of that, the query loop always rescans the list and
        /// never trusts the signal alone.
        /// </summary>
        private EventWaitHandle hostResponseWaitHandle = new AutoResetEvent(false);

        /// <summary>
        /// Carries the three fields parsed from a BatteryInfo event value into
        /// HeadsetStateEventArgs.
        /// </summary>
        class VirtualBatteryInfo : Norsafen.Device.Common.IBTBatteryInfo
        {
            private BTBatteryStatus _Status;
            private int _Life;
            private BTChargingStatus _Charge;
            public BTBatteryStatus Status { get { return _Status; } set { _Status = value; } }
            public int Life { get { return _Life; } set { _Life = value; } }
            public BTChargingStatus Charge { get { return _Charge; } set { _Charge = value; } }
        }

        #region Constructors
        /// <summary>
        /// Leaves every field at its default: no pipe, listener, events or command object are
        /// created.
        /// </summary>
        internal VirtualDevice()
        {
        }

        /// <summary>
        /// Runs the same cleanup as Dispose, which unsubscribes and disposes the pipe and closes
        /// the wait handle.
        /// </summary>
        ~VirtualDevice()
        {
            Dispose(false);
        }

        /// <summary>
        /// Fields are copied from the description first, then the event and command objects are
        /// activated. Only if activation throws no UtilityException are the listener, attributes
        /// and pipe set up, so the object can end up with only part of its state filled in.
        /// </summary>
        public VirtualDevice(string assemblyName, DeviceConnectionPipeMessage message)
        {
            // A null message returns with every field at its default and no pipe.
            if (message == null)
            {
                return;
            }

            LogWriter.Debug("VirtualDevice constructor called with assembly name - " + assemblyName + ", device event class type:" + message.deviceEventInterfaceToken + ", host command class type:" + message.hostCommandInterfaceToken);

            // The description's serial number is passed through a Guid, so SerialNumber holds that
            // Guid's standard string form.
            Guid foo = new Guid(message.description.serialNumber);
            _serialNumber = foo.ToString();
            _internalName = message.description.internalName;
            _productName = message.description.productName;
            _manufacturerName = message.description.manufacturerName;
            _path = message.description.devicePath;
            _productId = message.description.productId;
            _versionNumber = message.description.versionNumber;
            _vendorId = message.description.vendorId;

            try
            {
                if (assemblyName != null && message.deviceEventInterfaceToken != null)
                {
                    // The new instance receives this device as its only constructor argument, so
                    // the activated class needs a constructor that takes it.
                    object[] parms = { this };
                    Norsafen.Utility.Activator<Norsafen.Device.Common.IDeviceEvents> act = new Norsafen.Utility.Activator<Norsafen.Device.Common.IDeviceEvents>();
                    DeviceEvents = act.CreateInstance(assemblyName, message.deviceEventInterfaceToken, parms);
                    if (DeviceEvents == null)
                    {
                        LogWriter.Error("VirtualDevice constructor NULL DeviceEvents");
                    }

                }
                if (assemblyName != null && message.hostCommandInterfaceToken != null)
                {
                    object[] parms = { this };
                    Norsafen.Utility.Activator<Norsafen.Device.Common.IHostCommand> act = new Norsafen.Utility.Activator<Norsafen.Device.Common.IHostCommand>();
                    HostCommand = act.CreateInstance(assemblyName, message.hostCommandInterfaceToken, parms);
                    if (HostCommand == null)
                    {
                        LogWriter.Error("VirtualDevice constructor NULL HostCommand");
                    }

                }

            }
            catch (UtilityException ue)
            {
                // Returning here skips listener, attribute and pipe creation, leaving
                // DeviceListener null.
                LogWriter.Error(ue.Message);
                return;
            }

            // The listener must exist before the pipe starts, because incoming events are cast and
            // forwarded to it.
            DeviceListener = (IDeviceListener)new VirtualDeviceListener(this);
            _attributes = new VirtualDeviceAttribute();
            // Blocks the constructor for up to about ten seconds while the pipe connects.
            InitializeDevice();
        }
        #endregion

        /// <summary>
        /// Does nothing if a pipe already exists. Otherwise it creates and starts the client pipe,
        /// then polls IsConnected every 100 ms. On timeout it only logs and returns, leaving the
        /// unconnected pipe in _pipe.
        /// </summary>
        private void InitializeDevice()
        {
            if (_pipe == null)
            {
                // The client connects only if the other process serves a pipe of this exact name.
                _pipe = new NamedPipeStreamEndPoint("norsafen_virtual_device_pipe", NamedPipeStreamEndPoint.PipeEnd.Client);
                // The handler is attached before Start, so it is already in place when the pipe
                // begins delivering messages.
                _pipe.NamedPipeMessageReceivedHandler += OnPipeDataReceived;
                _pipe.Start();

                int i = 0;
                while (!_pipe.IsConnected())
                {
                    LogWriter.Debug("VirtualDevice:  waiting for pipe to start.");
                    Thread.Sleep(100);
                    // Trace: i is checked after each 100 ms sleep, and the method gives up when i
                    // reaches 100. That happens after 101 sleeps, about 10.1 seconds, matching the
                    // "10 seconds" in the log.
                    if (i == 100)
                    {
                        LogWriter.Error("\tVirtualDevice:  waiting for pipe to start..failed after 10 seconds");
                        return;
                    }
                    ++i;

                }
            }

        }

        #region IDevice methods
        /// <summary>
        /// A shared singleton, so handlers added here live alongside those of every other
        /// registrant.
        /// </summary>
        private DeviceNotification _notify = DeviceNotification.Instance;
        [Browsable(false)]
        public IDeviceAttribute Attribute
        {
            get { return _attributes; }
            internal set { _attributes = value; }
        }

        private string _path = string.Empty;
        public string DevicePath
        {
            get { return _path; }
        }

        public int VendorId
        {
            get
            {
                return this._vendorId;
            }
            internal set { this._vendorId = value; }
        }

        public int ProductId
        {
            get
            {
                return this._productId;
            }

            internal set { this._productId = value; }
        }

        public int VersionNumber
        {
            get
            {
                return this._versionNumber;
            }
            internal set { this._versionNumber = value; }
        }

        string _internalName = string.Empty;
        public string InternalName
        {
            get { return _internalName; }
            internal set { _internalName = value; }
        }

        string _productName = string.Empty;
        public string ProductName
        {
            get { return _productName; }
            internal set { _productName = value; }
        }

        string _manufacturerName = string.Empty;
        public string ManufacturerName
        {
            get { return _manufacturerName; }
            internal set { _manufacturerName = value; }
        }

        string _serialNumber = string.Empty;
        public string SerialNumber
        {
            get { return _serialNumber; }
            internal set { _serialNumber = value; }
        }

        [Browsable(false)]
        public bool IsAttached
        {
            get { return _attached; }
        }
        [Browsable(false)]
        public IDeviceEvents DeviceEvents
        {
            get
            {
                return this._events;
            }

            set { this._events = value; }
        }
        [Browsable(false)]
        public IHostCommand HostCommand
        {
            get
            {
                return this._command;
            }
            set { this._command = value; }
        }
        [Browsable(false)]
        public IDeviceListener DeviceListener
        {
            get
            {
                return this._listener;
            }
            internal set { this._listener = value; }
        }

        /// <summary>
        /// Register for notification that report data has been received.
        /// </summary>
        public event ReportDataEventHandler DataReceived;

        /// <summary>
        /// Notify registrants that report data has been received.
        /// </summary>
        protected virtual void OnReportDataEventHandler(ReportDataEventArgs e)
        {
            if (DataReceived != null)
                DataReceived(this, e);
        }

        /// <summary>
        /// Register for notification that the health of the device has changed.
        /// </summary>
        public event DeviceStateEventHandler DeviceStateChanged;

        /// Notify registrants that the health of the device has changed.
        ///
        protected virtual void OnDeviceStateChanged(DeviceStateEventArgs e)
        {
            if (DeviceStateChanged != null)
                DeviceStateChanged(this, e);
        }

        /// <summary>
        /// Throws DeviceManagerException if already attached, so a second Attach without a Detach
        /// in between fails. OnResuming relies on this throw to reset both flags.
        /// </summary>
        public void Attach()
        {
            if (_attached)
            {
                LogWriter.Write(LogLevel.ERROR, "Already attached to a device");
                throw new DeviceManagerException("Already attached to a device", MethodBase.GetCurrentMethod().Name);
            }
            _attached = true;
        }

        /// <summary>
        /// Clearing an already-clear flag is harmless, so callers may detach unconditionally.
        /// </summary>
        public void Detach()
        {
            _attached = false;
        }

        #region Device Connection routines
        /// <summary>
        /// Registers for Device notification events.
        /// </summary>
        /// <returns></returns>
        public bool RegisterNotification()
        {
            bool ret = false;

            // Register for notifications with the device.
            _notify.DeviceStateChanged += new DeviceStateEventHandler(this.OnDeviceStateChanged);
            // Each call adds another copy of all four handlers, so registering twice makes every
            // notification arrive twice until a matching UnRegisterNotification.
            _notify.Suspending += new EventHandler(this.OnSuspending);
            _notify.Resuming += new EventHandler(this.OnResuming);
            _notify.QueryConfigChange += new EventHandler(this.OnQueryConfigChange);
            ret = _notify.RegisterNotification();

            return ret;
        }

        public bool UnRegisterNotification()
        {
            bool ret = false;

            if (_notify != null)
            {
                // Removing through a new delegate works because delegates compare equal when both
                // target and method match. One call removes one registered copy.
                _notify.DeviceStateChanged -= new DeviceStateEventHandler(this.OnDeviceStateChanged);
                _notify.Suspending -= new EventHandler(this.OnSuspending);
                _notify.Resuming -= new EventHandler(this.OnResuming);
                _notify.QueryConfigChange -= new EventHandler(this.OnQueryConfigChange);
                ret = _notify.UnRegisterNotification();
            }
            return ret;
        }

        /// <summary>
        /// Device event handler; notification that the health of the device has changed.
        /// </summary>
        /// <param name="obj"></param>
        /// <param name="e"></param>
        private void OnDeviceStateChanged(object obj, DeviceStateEventArgs e)
        {
            // Only the first DevicePath.Length characters are compared, ignoring case. For
            // example, a path of "abc" matches an event path of "ABCdef". An empty DevicePath
            // compares zero characters and therefore matches every event.
            if (String.Compare(this.DevicePath, 0, e.DevicePath, 0, this.DevicePath.Length, true) == 0)
            {
                // Detaching before forwarding means subscribers to DeviceStateChanged already see
                // IsAttached false when the removal reaches them.
                if (e.State == DeviceState.Removed)
                {
                    if (_attached == true)
                    {
                        Detach();
                    }
                }
                OnDeviceStateChanged(e);
            }
        }

        /// <summary>
        /// System config change event handler; detach the device.
        /// </summary>
        /// <param name="obj"></param>
        /// <param name="e"></param>
        private void OnQueryConfigChange(object obj, EventArgs e)
        {
            // Unlike OnSuspending, this does not set _WasAttached, so a following resume does not
            // reattach.
            if (_attached == true)
            {
                Detach();
                LogWriter.Write(LogLevel.INFORM, UNDOCK_TEXT);
            }
        }

        /// <summary>
        /// Resuming from suspend event handler; reattach the device.
        /// </summary>
        /// <param name="obj"></param>
        /// <param name="e"></param>
        private void OnResuming(object obj, EventArgs e)
        {
            // Reattaches only a device that OnSuspending detached. _WasAttached is cleared on both
            // success and failure so a later resume does not retry.
            if (_WasAttached == true)
            {
                try
                {
                    Attach();
                    _WasAttached = false;
                    LogWriter.Write(LogLevel.INFORM, RESUME_TEXT);
                }
                catch (DeviceManagerException ex)
                {
                    // Attach failed because the flag was already set; both flags are forced false,
                    // so the device ends up detached.
                    _WasAttached = false;
                    _attached = false;
                    LogWriter.Write(LogLevel.ERROR, ex.Message);
                }
            }
        }

        /// <summary>
        /// Suspending; detach the device.
        /// </summary>
        /// <param name="obj"></param>
        /// <param name="e"></param>
        private void OnSuspending(object obj, EventArgs e)
        {
            // Remembers the attach state in _WasAttached so that OnResuming can restore it.
            if (_attached == true)
            {
                Detach();
                _WasAttached = true;
                LogWriter.Write(LogLevel.INFORM, SUSPEND_TEXT);
            }
        }
        #endregion Device Connection routines
        #endregion IDevice Members

        /// <summary>
        /// Reports no usage as supported, whatever value is passed.
        /// </summary>
        public bool IsSupported(ushort usage)
        {
            return false;
        }

        #region IDisposable Members

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Explicit disposal and finalization do the same work. The event handler is removed before
        /// the pipe is disposed, so no further messages reach this object.
        /// </summary>
        private void Dispose(bool explicitly)
        {
            if (_pipe != null)
            {
                _pipe.NamedPipeMessageReceivedHandler -= OnPipeDataReceived;
                _pipe.Dispose();
                _pipe = null;
            }

            // Closing the handle means a query still waiting on it, or a response thread calling
            // Set, would fail after disposal.
            hostResponseWaitHandle.Close();
        }

        #endregion IDisposable Members

        /// <summary>
        /// Called by the pipe for each received message and forwarded unchanged.
        /// </summary>
        private void OnPipeDataReceived(string sMessage)
        {
            OnMessageRecievedHandler(sMessage);
        }

        private void OnMessageRecievedHandler(string sMessage)
        {
            DevicePipeMessage fromService = null;
            try
            {
                // Every message is first parsed as a BasePipeMessage. Only Connect and Disconnect
                // are acted on in this block, and for other types fromService stays null.
                BasePipeMessage baseMessageFromService = BasePipeMessage.createFromXml(sMessage, typeof(BasePipeMessage)) as BasePipeMessage;

                LogWriter.Debug("Virtual Device message received: " + baseMessageFromService.messageType + " " + baseMessageFromService.messageId);
                // Connect needs no action because the pipe is already connected at this point.
                if (baseMessageFromService.messageType.Equals(BasePipeMessage.PipeMessageType.Connect))
                {
                    return;
                }
                // Disconnect only clears the attach flag; the pipe is kept.
                if (baseMessageFromService.messageType.Equals(BasePipeMessage.PipeMessageType.Disconnect))
                {
                    Detach();
                    return;
                }


            }
            catch (System.InvalidOperationException)
            {
                // When the first parse throws InvalidOperationException, the text is parsed again
                // as a DevicePipeMessage. That is the only path that sets fromService.
                fromService = BasePipeMessage.createFromXml(sMessage, typeof(DevicePipeMessage)) as DevicePipeMessage;
            }
            if (fromService != null)
            {
                LogWriter.Debug("Virtual Device message received: " + fromService.selector + " value:" + fromService.value + " id:" + fromService.messageId + " thread: " + Thread.CurrentThread.ManagedThreadId);
            }
            // Events and query responses each get their own background thread, which will not keep
            // the process alive.
            switch (fromService.messageType)
            {
                case Norsafen.Utility.BasePipeMessage.PipeMessageType.Event:
                    // Each event runs on a separate new thread, so nothing in this code keeps two
                    // quick events in the order they arrived.
                    Thread evtThread = new Thread(new ParameterizedThreadStart(OnEventRecievedHandler));
                    evtThread.IsBackground = true;
                    evtThread.Start(fromService);
                    break;

                case Norsafen.Utility.BasePipeMessage.PipeMessageType.QueryResponse:
                    Thread queryThread = new Thread(new ParameterizedThreadStart(OnQueryResponseReceivedHandler));
                    queryThread.IsBackground = true;
                    // Each query response is handed to its own background thread, so the pipe
                    // callback returns right away and a caller blocked in WriteToHIDInternalNoBlocking is not
                    // holding up the reader.
                    queryThread.Start(fromService);
                    break;

                default:
                    LogWriter.Error("Unhandled emulated device message type received: " + fromService.messageType);
                    break;

            }
        }

        /// <summary>
        /// Appends the response under the lock and then signals one waiting query.
        /// </summary>
        private void OnQueryResponseReceivedHandler(object ob)
        {
            DevicePipeMessage pipeMessage = (DevicePipeMessage)ob;

            if (pipeMessage != null)
            {
                LogWriter.Debug("Handling Query Cmd Message Response: " + pipeMessage.messageId + "id:" + pipeMessage.messageId + " thread: " + Thread.CurrentThread.ManagedThreadId);
                // The response list is shared with the threads waiting in WriteToHIDInternalNoBlocking, so
                // adds and removes take _responseLock.
                lock (_responseLock)
                {
                    this.hostResponseMessages.Add(pipeMessage);
                }
                // Set comes after the Add, so a woken query always finds the new response already
                // in the list.
                hostResponseWaitHandle.Set();
            }
        }


        /// <summary>
        /// Routes an event by its selector string. Most branches turn the selector or value into an
        /// enum with Enum.Parse, which is case-sensitive here and throws for unknown names. The
        /// result is then forwarded to the device-events object or the listener, which must be the
        /// Base* types named in the casts.
        /// </summary>
        private void OnEventRecievedHandler(Object ob)
        {
            DevicePipeMessage pipeMessage = (DevicePipeMessage)ob;
            if (pipeMessage != null)
            {
                // Every event, PowerOff included, first clears both flags. The PowerOff branch
                // then sets its flag again, so it stays set only until the next event.
                _powerOff = false;
                _outOfRange = false;

                if (pipeMessage.selector.Equals("BatteryInfo"))
                {
                    // The value must have three colon-separated fields. For example, in "A:75:B",
                    // A must name a BTBatteryStatus member, 75 becomes Life, and B must name a
                    // BTChargingStatus member. Fewer fields throw IndexOutOfRangeException.
                    String[] valueSplit = pipeMessage.value.Split(':');
                    VirtualBatteryInfo info = new VirtualBatteryInfo();
                    info.Status = (BTBatteryStatus)Enum.Parse(typeof(BTBatteryStatus), valueSplit[0]);
                    info.Life = Int32.Parse(valueSplit[1]);
                    info.Charge = (BTChargingStatus)Enum.Parse(typeof(BTChargingStatus), valueSplit[2]);
                    HeadsetStateEventArgs args = new HeadsetStateEventArgs(HeadsetState.BatteryInfo, info);
                    ((BaseVirtualDeviceEvent)DeviceEvents).OnHeadsetStateChanged(args);
                }
                else if (pipeMessage.selector.Equals("BatteryLevel"))
                {
                    // The value must be a BatteryLevel member name.
                    BatteryLevel level = (BatteryLevel)Enum.Parse(typeof(BatteryLevel), pipeMessage.value);
                    ((BaseVirtualDeviceEvent)DeviceEvents).OnBatteryLevelChanged(new BatteryLevelEventArgs(level));
                }
                else if (pipeMessage.selector.Equals("InConference"))
                {
                    // InConference carries no value from the message; 0 is passed as the state
                    // data.
                    HeadsetStateEventArgs args = new HeadsetStateEventArgs(HeadsetState.InConference, 0);
                    ((BaseVirtualDeviceEvent)DeviceEvents).OnHeadsetStateChanged(args);
                }
                else if (pipeMessage.selector.Equals("DockChange"))
                {
                    // Dock, don/doff, proximity and proximity-enable events all parse the value as
                    // a HeadsetStateChange and reach the listener through the same headset-state
                    // call.
                    HeadsetStateChange change = (HeadsetStateChange)Enum.Parse(typeof(HeadsetStateChange), pipeMessage.value);
                    DeviceListenerEventArgs args = new DeviceListenerEventArgs(DeviceEventType.Headset, change);
                    ((BaseVirtualEventListener)DeviceListener).OnHeadsetStateChanged(args);
                }
                else if (pipeMessage.selector.Equals("Audio"))
                {
                    ((BaseVirtualDeviceEvent)DeviceEvents).OnMuteStateChanged(Boolean.Parse(pipeMessage.value));
                }
                else if (pipeMessage.selector.Equals("VolumeUp") ||
                        pipeMessage.selector.Equals("VolumeDown") ||
                        pipeMessage.selector.Equals("VolumeUpHeld") ||
                        pipeMessage.selector.Equals("VolumeDownHeld") ||
                        pipeMessage.selector.Equals("Talk") ||
                        pipeMessage.selector.Equals("Mute"))
                {
                    // Held variants call the same handler as the plain press, so VolumeUpHeld and
                    // VolumeUp look alike to DeviceEvents. The listener below still receives the
                    // distinct button value.
                    if (pipeMessage.selector.Equals("VolumeUp"))
                    {
                        ((BaseVirtualDeviceEvent)DeviceEvents).OnVolumeUpPressed();
                    }
                    else if (pipeMessage.selector.Equals("VolumeDown"))
                    {
                        ((BaseVirtualDeviceEvent)DeviceEvents).OnVolumeDownPressed();
                    }
                    else if (pipeMessage.selector.Equals("VolumeUpHeld"))
                    {
                        ((BaseVirtualDeviceEvent)DeviceEvents).OnVolumeUpPressed();
                    }
                    else if (pipeMessage.selector.Equals("VolumeDownHeld"))
                    {
                        ((BaseVirtualDeviceEvent)DeviceEvents).OnVolumeDownPressed();
                    }
                    else if (pipeMessage.selector.Equals("Talk"))
                    {
                        ((BaseVirtualDeviceEvent)DeviceEvents).OnTalkPressed();
                    }
                    else if (pipeMessage.selector.Equals("Mute"))
                    {
                        // Only the exact value "On" means muted; any other value, including "on",
                        // gives false.
                        bool foo = pipeMessage.value.Equals("On") ? true : false;
                        ((BaseVirtualDeviceEvent)DeviceEvents).OnMicMutePressed(foo);
                    }
                    // After the per-button call, the selector itself must also be a HeadsetButton
                    // member name, or Enum.Parse throws before the listener is told.
                    HeadsetButton button = (HeadsetButton)Enum.Parse(typeof(HeadsetButton), pipeMessage.selector);
                    DeviceListenerEventArgs args = new DeviceListenerEventArgs(DeviceEventType.Headset, button);
                    ((BaseVirtualEventListener)DeviceListener).OnHeadsetButtonPressed(args);
                }
                else if (pipeMessage.selector.Equals("AudioSense"))
                {
                    // The value must name an AudioSenseState member.
                    AudioSenseState state = (AudioSenseState)Enum.Parse(typeof(AudioSenseState), pipeMessage.value);
                    AudioSenseEventArgs args = new AudioSenseEventArgs(state);
                    ((BaseVirtualDeviceEvent)this.DeviceEvents).OnAudioSenseChanged(args);
                }
                else if (pipeMessage.selector.Equals("DonDoffChange"))
                {
                    HeadsetStateChange change = (HeadsetStateChange)Enum.Parse(typeof(HeadsetStateChange), pipeMessage.value);
                    DeviceListenerEventArgs args = new DeviceListenerEventArgs(DeviceEventType.Headset, change);
                    ((BaseVirtualEventListener)DeviceListener).OnHeadsetStateChanged(args);
                }
                else if (pipeMessage.selector.Equals("ProximityChange"))
                {
                    HeadsetStateChange change = (HeadsetStateChange)Enum.Parse(typeof(HeadsetStateChange), pipeMessage.value);
                    DeviceListenerEventArgs args = new DeviceListenerEventArgs(DeviceEventType.Headset, change);
                    ((BaseVirtualEventListener)DeviceListener).OnHeadsetStateChanged(args);
                }
                else if (pipeMessage.selector.Equals("EnableProximity"))
                {
                    HeadsetStateChange change = (HeadsetStateChange)Enum.Parse(typeof(HeadsetStateChange), pipeMessage.value);
                    DeviceListenerEventArgs args = new DeviceListenerEventArgs(DeviceEventType.Headset, change);
                    ((BaseVirtualEventListener)DeviceListener).OnHeadsetStateChanged(args);
                }
                else if (pipeMessage.selector.Equals("SerialNumberHeadset"))
                {
                    // The value must be a Guid string. Its 16 bytes are stored as the headset
                    // serial before the listener is told, so a handler calling GetSerialNumber
                    // sees the new value.
                    Guid foo = new Guid(pipeMessage.value);
                    SetSerialNumber(DeviceType.Headset, foo.ToByteArray());
                    DeviceListenerEventArgs args = new DeviceListenerEventArgs(DeviceEventType.Headset, HeadsetStateChange.SerialNumberHeadset);
                    ((BaseVirtualEventListener)DeviceListener).OnHeadsetStateChanged(args);
                }
                else if (pipeMessage.selector.Equals("SerialNumberBase"))
                {
                    // Same as the headset case, but stored as the base serial and reported to the
                    // listener as a base-state change.
                    Guid foo = new Guid(pipeMessage.value);
                    SetSerialNumber(DeviceType.Base, foo.ToByteArray());
                    DeviceListenerEventArgs args = new DeviceListenerEventArgs(DeviceEventType.Base, BaseStateChange.SerialNumberBase);
                    ((BaseVirtualEventListener)DeviceListener).OnBaseStateChanged(args);
                }
                else if (pipeMessage.selector.Equals("RangeChange"))
                {
                    // Enum.Parse is case-sensitive here, so the message spelling is rewritten in
                    // place to the enum's spelling before parsing.
                    if (pipeMessage.value.Equals("OutOfRange"))
                    {
                        pipeMessage.value = "OutofRange";   //  enum value should have been named OutofRange in the first place...
                    }
                    HeadsetStateChange change = (HeadsetStateChange)Enum.Parse(typeof(HeadsetStateChange), pipeMessage.value);
                    DeviceListenerEventArgs args = new DeviceListenerEventArgs(DeviceEventType.Headset, change);
                    ((BaseVirtualEventListener)DeviceListener).OnHeadsetStateChanged(args);
                }
                else if (pipeMessage.selector.Equals("PowerOff"))
                {
                    // Only sets the flag and notifies no one. Later queries and commands then
                    // throw PowerOffException until another event arrives.
                    _powerOff = true;
                }
                else if (pipeMessage.selector.Equals("PstnTalk") ||
                            pipeMessage.selector.Equals("VoipTalk") ||
                            pipeMessage.selector.Equals("MobileTalk") ||
                            pipeMessage.selector.Equals("PstnTalkHeld") ||
                            pipeMessage.selector.Equals("VoipTalkHeld") ||
                            pipeMessage.selector.Equals("MobileTalkHeld") ||
                            pipeMessage.selector.Equals("PstnTalkAndMobileTalkHeld") ||
                            pipeMessage.selector.Equals("PstnTalkAndVoipTalkHeld") ||
                            pipeMessage.selector.Equals("VoipTalkAndMobileTalkHeld"))
                {
                    // For base buttons, base link changes and ATD call events, the selector string
                    // itself is the enum member name, and the value is not used.
                    BaseButton button = (BaseButton)Enum.Parse(typeof(BaseButton), pipeMessage.selector);
                    DeviceListenerEventArgs args = new DeviceListenerEventArgs(DeviceEventType.BaseButton, button);
                    ((BaseVirtualEventListener)DeviceListener).OnBaseButtonPressed(args);
                }
                else if (pipeMessage.selector.Equals("InterfaceStateChanged") ||
                        pipeMessage.selector.Equals("VoipLinkEstablished") ||
                        pipeMessage.selector.Equals("VoipLinkDown") ||
                        pipeMessage.selector.Equals("PstnLinkEstablished") ||
                        pipeMessage.selector.Equals("PstnLinkDown") ||
                        pipeMessage.selector.Equals("MobileLinkEstablished") ||
                        pipeMessage.selector.Equals("MobileLinkDown") ||
                        pipeMessage.selector.Equals("BTAudioLocation"))
                {
                    BaseStateChange change = (BaseStateChange)Enum.Parse(typeof(BaseStateChange), pipeMessage.selector);
                    DeviceListenerEventArgs args = new DeviceListenerEventArgs(DeviceEventType.Base, change);
                    ((BaseVirtualEventListener)DeviceListener).OnBaseStateChanged(args);
                }
                else if (pipeMessage.selector.Equals("PstnInComingCallRingOn") ||
                        pipeMessage.selector.Equals("PstnInComingCallRingOff") ||
                        pipeMessage.selector.Equals("DeskphoneHeadset") ||
                        pipeMessage.selector.Equals("MobileInComing") ||
                        pipeMessage.selector.Equals("MobileOutGoing") ||
                        pipeMessage.selector.Equals("MobileOnCall") ||
                        pipeMessage.selector.Equals("MobileCallEnded") ||
                        pipeMessage.selector.Equals("MobileCallerID"))
                {
                    ATDStateChange change = (ATDStateChange)Enum.Parse(typeof(ATDStateChange), pipeMessage.selector);
                    DeviceListenerEventArgs args = new DeviceListenerEventArgs(DeviceEventType.ATD, change);
                    ((BaseVirtualEventListener)DeviceListener).OnATDStateChanged(args);
                }
                else
                {
                    // Unknown selectors are only logged; flags were still cleared at the top.
                    LogWriter.Error("Unhandled emulated device event: received " + pipeMessage.selector);
                }
            }
        }

        /// <summary>
        /// Sends one GET_Value query and returns the value of the response with the same messageId.
        /// It returns an empty string for a wrong message type, a null pipe or no matching
        /// response. It throws for power-off, out-of-range or a failed write.
        /// </summary>
        internal string WriteToHIDInternalNoBlocking(DevicePipeMessage message)
        {
            string ret = string.Empty;

            // Only GET_Value messages are accepted. Any other type is logged and yields an empty
            // string without sending anything.
            if (message.messageType.Equals(BasePipeMessage.PipeMessageType.GET_Value) == false)
            {
                LogWriter.Error("Incorrect message type for host query command: " + message.selector);
                return ret;
            }

            // The power and range checks come after the type check here, so a wrong-typed message
            // is rejected quietly even while powered off; AddToSendQueue checks them in the
            // opposite order.
            if (_powerOff == true)
            {
                LogWriter.Warn("Device is powered off: " + message.selector);
                throw new PowerOffException();
            }
            else if (_outOfRange == true)
            {
                LogWriter.Warn("Device is out of range: " + message.selector);
                throw new OutOfRangeException();
            }

            // Unlike AddToSendQueue, connection state is not checked here; a disconnected pipe
            // shows up as a SendMessage failure.
            if (_pipe != null)
            {
                int id = message.messageId;
                System.Int32 missedMessages = 0;

                DevicePipeMessage response = null;

                LogWriter.Debug("Sending Query Cmd ID: " + message.messageId + " " + message.selector + " " + message.value);
                if (!_pipe.SendMessage(BasePipeMessage.toXml(message, typeof(DevicePipeMessage)))) throw new PipeWriteFailedException();

                // The result of the wait only decides which debug line is logged; scanning follows
                // either way.
                if (hostResponseWaitHandle.WaitOne(1000))
                {
                    LogWriter.Debug("\tSending Query Cmd waitHandle signaled (no timeout), response count is: " + hostResponseMessages.Count);
                }
                else
                {
                    LogWriter.Debug("\tSending Query Cmd waitHandle 1 second (timeout), response count is: " + hostResponseMessages.Count);
                }
                // Scans the list for the query's id. Non-matching responses are left in place for
                // the threads waiting on them. The lock covers only the foreach, and the removal
                // below takes it again.
                while (response == null)
                {

                    //  define a loop count...    let's try 10
                    lock (_responseLock)
                    foreach (DevicePipeMessage messageResponse in hostResponseMessages)
                    {
                        if (messageResponse.messageId == id)
                        {
                            response = messageResponse;
                            break;
                        }
                        else
                        {
                            LogWriter.Debug("\t\tThis response to host query did not match: '" + id + "' : '" + messageResponse.messageId + "' ");
                        }
                    }

                    if (response != null)
                    {
                        lock (_responseLock)
                        {
                            // Only the matched response is removed, so each response is returned
                            // to one caller at most.
                            this.hostResponseMessages.Remove(response);
                        }
                        LogWriter.Debug("Found response to host query: '" + response.selector + "' : '" + response.value + "'  thread: " + Thread.CurrentThread.ManagedThreadId);
                        return response.value;
                    }

                    LogWriter.Debug("\tNo responses to host query matched for msg id: " + id);
                    // Trace: scans run with missedMessages at 0 through 10, which is 11 scans with
                    // 10 sleeps of 100 ms. Added to the initial wait of up to 1 s, a query waits
                    // at most about 2 s before giving up.
                    if (missedMessages == 10)  //  random loop count max  (10 iters)
                    {
                        LogWriter.Error("\tNo responses to host query matched, loop count exceeded (" + 10 + " iters). Bail and Error for msg id: " + id);
                        break;
                    }
                    missedMessages++;
                    LogWriter.Debug("\t\tSleep 100ms to let response show up");
                    System.Threading.Thread.Sleep(100);   //  random sleep time
                }
            }

            // Reached after the retry limit or when _pipe is null; the caller gets an empty string
            // rather than an exception.
            LogWriter.Error("Expected response to host query did not happen from emulated device: " + message.selector);
            return string.Empty;
        }

        /// <summary>
        /// Accepts only SET_Value messages and writes them straight to the pipe without waiting for
        /// a reply. It returns true once written and false for a wrong type, and throws for
        /// power-off, out-of-range, a failed write or a missing or disconnected pipe.
        /// </summary>
        internal Boolean AddToSendQueue(DevicePipeMessage message)
        {
            if (_powerOff == true)
            {
                LogWriter.Warn("Device is powered off: " + message.selector);
                throw new PowerOffException();
            }
            else if (_outOfRange == true)
            {
                LogWriter.Warn("Device is out of range: " + message.selector);
                throw new OutOfRangeException();
            }
            if (message.messageType.Equals(BasePipeMessage.PipeMessageType.SET_Value) == false)
            {
                LogWriter.Error("Incorrect message type for host command: " + message.selector);
                return false;
            }
            // Both a null pipe and a disconnected pipe lead to PipeNotConnectedException.
            if (_pipe != null && _pipe.IsConnected())
            {
                string messageBuffer = BasePipeMessage.toXml(message, typeof(DevicePipeMessage));

                if (!_pipe.SendMessage(messageBuffer)) throw new PipeWriteFailedException();
                return true;
            }
            throw new PipeNotConnectedException();
        }

        #region headset device commands
        /// <summary>
        /// Copies 16 bytes into the caller's array, which must hold at least 16 bytes or Array.Copy
        /// throws. Device types other than Base and Headset leave the array untouched, yet still
        /// return true.
        /// </summary>
        public Boolean GetSerialNumber(DeviceType devType, byte[] serialNumber)
        {
            switch(devType)
            {
                case DeviceType.Base:
                    Array.Copy(this._serialNumberBase.ToByteArray(), 0, serialNumber, 0, 16);
                    break;
                case DeviceType.Headset:
                    Array.Copy(this._serialNumberHeadset.ToByteArray(), 0, serialNumber, 0, 16);
                    break;
            }
            return true;
        }

        public Boolean SetSerialNumber(DeviceType devType, byte[] serialNumber)
        {
            switch (devType)
            {
                case DeviceType.Base:
                    // new Guid(byte[]) requires exactly 16 bytes and throws ArgumentException
                    // otherwise. Other device types are ignored, and the method still returns
                    // true.
                    this._serialNumberBase = new Guid(serialNumber);
                    break;
                case DeviceType.Headset:
                    this._serialNumberHeadset = new Guid(serialNumber);
                    break;
            }
            return true;
        }
        #endregion headset device commands
    }
}
