// The device manager's part for 015 (the headset SDK that starts a virtual device is not here):
// runs the pipe's server end as the virtual-device service would, creates VirtualDevice with a
// connection message, subscribes to its events, sends device events through the pipe and answers
// the device's queries from the service's state. Each event and command round trip is printed.
using System;
using System.Threading;
using Norsafen.Device.Common;
using Norsafen.Device.Virtual;
using Norsafen.Utility;

namespace VirtualHeadset
{
    class Program
    {
        /// <summary>
        /// The server end of the pipe, which Main, Event and OnServiceMessage share. Main starts
        /// and disposes it, Event sends device events over it, and OnServiceMessage answers queries
        /// over it.
        /// </summary>
        static NamedPipeStreamEndPoint service;
        /// <summary>
        /// Counts handler calls: Raised releases it once per event, and Event waits on it once per
        /// expected event, so event lines print before the next step starts.
        /// </summary>
        static readonly SemaphoreSlim raised = new SemaphoreSlim(0);
        /// <summary>
        /// Released by OnServiceMessage once for each SET_Value the service receives; Command waits
        /// on it once per call.
        /// </summary>
        static readonly SemaphoreSlim received = new SemaphoreSlim(0);
        /// <summary>
        /// The service's copy of the device state. It is set from sent Audio and Mute events and
        /// from SET_Value commands, and read when answering GET_Value queries.
        /// </summary>
        static bool audio, mute;

        static void Main()
        {
            service = new NamedPipeStreamEndPoint("norsafen_virtual_device_pipe", NamedPipeStreamEndPoint.PipeEnd.Server);
            service.NamedPipeMessageReceivedHandler += OnServiceMessage;
            service.Start();

            DeviceConnectionPipeMessage connection = new DeviceConnectionPipeMessage();
            connection.messageType = BasePipeMessage.PipeMessageType.Connect;
            connection.description.serialNumber = Guid.NewGuid().ToString();
            connection.description.productName = "Virtual Headset";
            connection.description.manufacturerName = "Norsafen";
            connection.description.devicePath = "virtual://headset/1";
            connection.description.vendorId = 0x47F;
            connection.description.productId = 0xAB01;
            connection.deviceEventInterfaceToken = typeof(VirtualDeviceEventExt).FullName;
            connection.hostCommandInterfaceToken = typeof(VirtualHostCommandExt).FullName;
            VirtualDevice device = new VirtualDevice(typeof(VirtualDevice).Assembly.GetName().Name, connection);
            // The device waits for its own end only: wait until the service's end has accepted it.
            SpinWait.SpinUntil(service.IsConnected, 5000);
            // SpinUntil returns false after 5000 ms without stopping the run, so attaching goes
            // ahead either way; the printed "pipe connected" value shows which case happened.
            device.Attach();
            device.RegisterNotification();
            Console.WriteLine("device  {0} {1} serial {2}, pipe connected {3}, attached {4}", device.ManufacturerName, device.ProductName, device.SerialNumber, service.IsConnected(), device.IsAttached);

            // DeviceEvents and DeviceListener are cast to the virtual base classes to reach their
            // events. Every handler prints a line and releases raised once.
            BaseVirtualDeviceEvent events = (BaseVirtualDeviceEvent)device.DeviceEvents;
            events.TalkPressed += (s, e) => Raised("TalkPressed", e.Button + " usage " + e.Usage.Id);
            events.ButtonPressed += (s, e) => Raised("ButtonPressed", e.Button + " usage " + e.Usage.Id + " " + e.Usage.Value);
            events.MuteStateChanged += (s, e) => Raised("MuteStateChanged", e.Button + " muted " + e.Usage.Value);
            events.AudioStateChanged += (s, e) => Raised("AudioStateChanged", e.Button + " on " + e.Usage.Value);
            events.BatteryLevelChanged += (s, e) => Raised("BatteryLevelChanged", e.Level.ToString());
            events.HeadsetStateChanged += (s, e) => Raised("HeadsetStateChanged", e.State + " " + Describe(e.Value));
            events.AudioSenseChanged += (s, e) => Raised("AudioSenseChanged", e.State.ToString());
            BaseVirtualEventListener listener = (BaseVirtualEventListener)device.DeviceListener;
            listener.HeadsetButtonPressed += (s, e) => Raised("listener HeadsetButtonPressed", e.HeadsetButton.ToString());
            listener.HeadsetStateChanged += (s, e) => Raised("listener HeadsetStateChanged", e.HeadsetStateChange.ToString());
            listener.BaseButtonPressed += (s, e) => Raised("listener BaseButtonPressed", e.BaseButton.ToString());
            listener.BaseStateChanged += (s, e) => Raised("listener BaseStateChanged", e.BaseStateChange.ToString());
            listener.ATDStateChanged += (s, e) => Raised("listener ATDStateChanged", e.ATDStateChange.ToString());

            // The third argument is how many handler calls Event waits for. For example, Talk
            // expects 2 and Mute expects 3, and each missing call prints (no event) after 2 s.
            Event("Talk", "", 2);
            Event("VolumeUp", "", 2);
            Event("VolumeDown", "", 2);
            Event("Mute", "On", 3);
            Event("Audio", "True", 1);
            Event("BatteryLevel", "High", 1);
            Event("BatteryInfo", "Normal:80:Charging", 1);
            Event("DonDoffChange", "Don", 1);
            Event("DonDoffChange", "Doff", 1);
            Event("DockChange", "Docked", 1);
            Event("ProximityChange", "Near", 1);
            Event("RangeChange", "OutOfRange", 1);
            Event("AudioSense", "AudioDetected", 1);
            Event("PstnTalk", "", 1);
            Event("VoipLinkEstablished", "", 1);
            Event("MobileInComing", "", 1);

            IHostCommand command = device.HostCommand;
            // Each command is expected to reach the service as a SET_Value. Command then waits up
            // to 2 s for OnServiceMessage to release received.
            Command("Ring(true)", () => command.Ring(true));
            Command("AudioState = OFF", () => command.AudioState = AudioType.OFF);
            Command("listener.Mute = false", () => listener.Mute = false);
            Command("EnableProximity(true)", () => ((BaseVirtualHostCommand)command).EnableProximity(true));
            Command("Ring(false)", () => command.Ring(false));
            // These reads are not wrapped in Command. If a read reaches the service as GET_Value,
            // OnServiceMessage answers it from audio and mute without releasing received.
            Console.WriteLine("query   AudioState -> {0}", command.AudioState);
            Console.WriteLine("query   Mute -> {0}", command.Mute);
            Console.WriteLine("query   listener.AudioState -> {0}", listener.AudioState);

            // The Disconnect message is a plain BasePipeMessage. The 300 ms sleep gives the device
            // time to handle it before IsAttached is printed.
            BasePipeMessage disconnect = new BasePipeMessage();
            disconnect.messageType = BasePipeMessage.PipeMessageType.Disconnect;
            service.SendMessage(BasePipeMessage.toXml(disconnect, typeof(BasePipeMessage)));
            Thread.Sleep(300);
            Console.WriteLine("service -> Disconnect: attached {0}", device.IsAttached);

            // Teardown runs from the device to the service: notifications off, the device
            // disposed, and then the pipe's server end.
            device.UnRegisterNotification();
            device.Dispose();
            service.Dispose();
        }

        /// <summary>The service sends a device event and waits for the events it raises.</summary>
        static void Event(string selector, string value, int expected)
        {
            DevicePipeMessage message = new DevicePipeMessage();
            message.messageType = BasePipeMessage.PipeMessageType.Event;
            message.selector = selector;
            message.value = value;
            // The state is updated before sending, so a later GET_Value sees the value just
            // pushed: Mute On sets mute true, and Audio True sets audio true through bool.Parse.
            if (selector == "Mute") mute = value == "On";
            if (selector == "Audio") audio = bool.Parse(value);
            Console.WriteLine("service -> {0} {1}", selector, value);
            service.SendMessage(BasePipeMessage.toXml(message, typeof(DevicePipeMessage)));
            // Each expected event gets its own 2 s wait, and a shortfall prints one line per
            // missing release without stopping the run. Extra releases stay counted and are used
            // up by the next Event or Raised wait.
            for (int i = 0; i < expected; i++)
                if (!raised.Wait(2000))
                    Console.WriteLine("          (no event)");
        }

        static void Raised(string name, string text)
        {
            Console.WriteLine("          {0}: {1}", name, text);
            // Releasing after printing keeps the event's line ahead of whatever Event does next.
            raised.Release();
        }

        static void Command(string call, Action send)
        {
            Console.WriteLine("command {0}", call);
            send();
            if (!received.Wait(2000))
                Console.WriteLine("          (not received)");
        }

        /// <summary>The service's end: commands change its state, queries are answered from it.</summary>
        static void OnServiceMessage(string xml)
        {
            // Every incoming message is parsed as a DevicePipeMessage, whatever its type. Only
            // SET_Value and GET_Value are acted on; other types are only printed.
            DevicePipeMessage message = (DevicePipeMessage)BasePipeMessage.createFromXml(xml, typeof(DevicePipeMessage));
            Console.WriteLine("          service <- {0} {1} {2}", message.messageType, message.selector, message.value);
            if (message.messageType == BasePipeMessage.PipeMessageType.SET_Value)
            {
                // Commands use "On" for true, and any other value sets the flag false. Audio
                // events use True and False instead.
                if (message.selector == "Audio") audio = message.value == "On";
                if (message.selector == "Mute") mute = message.value == "On";
                received.Release();
            }
            else if (message.messageType == BasePipeMessage.PipeMessageType.GET_Value)
            {
                DevicePipeMessage reply = new DevicePipeMessage();
                reply.messageType = BasePipeMessage.PipeMessageType.QueryResponse;
                // The reply copies the request's messageId and selector so it can be matched to
                // its query. Selectors other than Audio and Mute get an empty value.
                reply.messageId = message.messageId;
                reply.selector = message.selector;
                reply.value = message.selector == "Audio" ? audio.ToString() : message.selector == "Mute" ? mute.ToString() : "";
                Console.WriteLine("          service -> {0} {1}", reply.selector, reply.value);
                service.SendMessage(BasePipeMessage.toXml(reply, typeof(DevicePipeMessage)));
            }
        }

        static string Describe(object value)
        {
            IBTBatteryInfo battery = value as IBTBatteryInfo;
            // Values that are not IBTBatteryInfo go through Convert.ToString, which gives an empty
            // string for null.
            return battery == null ? Convert.ToString(value) : battery.Status + " life " + battery.Life + " " + battery.Charge;
        }
    }
}
