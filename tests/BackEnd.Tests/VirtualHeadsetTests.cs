/*
 * A shared fixture plays the virtual-device service on the server end of a named pipe and builds a
 * VirtualDevice that connects to it. Messages from the device are parsed in OnMessage, answered
 * when they are GET_Value queries and Answer is set, then queued in Received. Tests push Event
 * messages through Send and watch the device's events or listener. The test constructor drains
 * Received so each fact sees only its own traffic. QueryIsAnswered resets Answer to null, so other
 * facts' queries go unanswered.
 */
using System;
using System.Collections.Concurrent;
using System.Threading;
using Norsafen.Device.Common;
using Norsafen.Device.Virtual;
using Norsafen.Utility;
using Xunit;

namespace BackEnd.Tests
{
    /// <summary>The virtual-device service's end of the pipe, and the device it drives.</summary>
    public sealed class VirtualHeadsetFixture : IDisposable
    {
        /// <summary>
        /// Server end under the fixed pipe name that the device's side connects to.
        /// </summary>
        public readonly NamedPipeStreamEndPoint Service = new NamedPipeStreamEndPoint("norsafen_virtual_device_pipe", NamedPipeStreamEndPoint.PipeEnd.Server);
        /// <summary>
        /// A blocking queue lets tests wait, with a timeout, for messages the device sends.
        /// </summary>
        public readonly BlockingCollection<DevicePipeMessage> Received = new BlockingCollection<DevicePipeMessage>();
        public readonly VirtualDevice Device;
        /// <summary>The service's reply to each query; none while null.</summary>
        public string Answer;

        public VirtualHeadsetFixture()
        {
            // The handler is attached before Start so the first incoming message is not missed.
            Service.NamedPipeMessageReceivedHandler += OnMessage;
            Service.Start();
            DeviceConnectionPipeMessage connection = new DeviceConnectionPipeMessage();
            connection.description.serialNumber = Guid.NewGuid().ToString();
            connection.description.productName = "Virtual Headset";
            // The interface tokens are the full type names of the virtual event and command
            // extension types.
            connection.deviceEventInterfaceToken = typeof(VirtualDeviceEventExt).FullName;
            connection.hostCommandInterfaceToken = typeof(VirtualHostCommandExt).FullName;
            Device = new VirtualDevice(typeof(VirtualDevice).Assembly.GetName().Name, connection);
            // The device waits for its own end only; the service's end is connected once it has accepted.
            SpinWait.SpinUntil(Service.IsConnected, 5000);
        }

        public void Send(BasePipeMessage.PipeMessageType type, string selector, string value)
        {
            DevicePipeMessage message = new DevicePipeMessage();
            message.messageType = type;
            message.selector = selector;
            message.value = value;
            // Serialised as XML with DevicePipeMessage as the type, the form OnMessage also
            // parses.
            Service.SendMessage(BasePipeMessage.toXml(message, typeof(DevicePipeMessage)));
        }

        private void OnMessage(string xml)
        {
            DevicePipeMessage message = (DevicePipeMessage)BasePipeMessage.createFromXml(xml, typeof(DevicePipeMessage));
            // Only GET_Value queries are answered, and only while Answer is non-null; other
            // queries get no reply.
            if (message.messageType == BasePipeMessage.PipeMessageType.GET_Value && Answer != null)
            {
                DevicePipeMessage reply = new DevicePipeMessage();
                reply.messageType = BasePipeMessage.PipeMessageType.QueryResponse;
                // The reply carries the query's messageId and selector, with Answer as its value.
                reply.messageId = message.messageId;
                reply.selector = message.selector;
                reply.value = Answer;
                Service.SendMessage(BasePipeMessage.toXml(reply, typeof(DevicePipeMessage)));
            }
            // Every message, answered or not, is queued after any reply has been sent.
            Received.Add(message);
        }

        public void Dispose()
        {
            // The device is disposed before the service end it talks to.
            Device.Dispose();
            Service.Dispose();
        }
    }

    public class VirtualHeadsetTests : IClassFixture<VirtualHeadsetFixture>
    {
        private readonly VirtualHeadsetFixture fixture;
        private readonly BaseVirtualDeviceEvent events;
        private readonly BaseVirtualEventListener listener;

        public VirtualHeadsetTests(VirtualHeadsetFixture fixture)
        {
            this.fixture = fixture;
            events = (BaseVirtualDeviceEvent)fixture.Device.DeviceEvents;
            listener = (BaseVirtualEventListener)fixture.Device.DeviceListener;
            // Discards messages left by earlier facts on the shared fixture.
            while (fixture.Received.TryTake(out _)) { }
        }

        /// <summary>
        /// Subscribes a handler that captures the event args and signals, sends an Event with the
        /// given selector and value, waits up to five seconds, then returns the captured args.
        /// </summary>
        private T Raised<T>(Action<Action<T>> subscribe, string selector, string value)
        {
            T seen = default(T);
            ManualResetEventSlim done = new ManualResetEventSlim();
            subscribe(e => { seen = e; done.Set(); });
            fixture.Send(BasePipeMessage.PipeMessageType.Event, selector, value);
            Assert.True(done.Wait(5000), selector + " raised no event");
            return seen;
        }

        [Fact]
        public void TalkPressReachesTalkPressed()
        {
            // "Talk" with an empty value must map to the talk button.
            DeviceEventArgs e = Raised<DeviceEventArgs>(h => events.TalkPressed += (s, a) => h(a), "Talk", "");
            Assert.Equal(HeadsetButton.HsButtonTalk, e.Button);
        }

        [Fact]
        public void MuteReachesMuteStateChanged()
        {
            DeviceEventArgs e = Raised<DeviceEventArgs>(h => events.MuteStateChanged += (s, a) => h(a), "Mute", "On");
            Assert.Equal(HeadsetButton.HsButtonMicMute, e.Button);
            // The value "On" surfaces as a Usage of true.
            Assert.True(e.Usage.Value);
        }

        [Fact]
        public void BatteryReportReachesBatteryLevelChanged()
        {
            BatteryLevelEventArgs e = Raised<BatteryLevelEventArgs>(h => events.BatteryLevelChanged += (s, a) => h(a), "BatteryLevel", "Low");
            Assert.Equal(BatteryLevel.Low, e.Level);
        }

        [Fact]
        public void DonDoffReachesTheListener()
        {
            // DonDoffChange is raised on the listener, not on the device events.
            DeviceListenerEventArgs e = Raised<DeviceListenerEventArgs>(h => listener.HeadsetStateChanged += (s, a) => h(a), "DonDoffChange", "Doff");
            Assert.Equal(DeviceEventType.Headset, e.DeviceEventType);
            Assert.Equal(HeadsetStateChange.Doff, e.HeadsetStateChange);
        }

        [Fact]
        public void RingAndMuteCommandsArriveOnThePipe()
        {
            // Ring goes through HostCommand, Mute through the listener; both must arrive as
            // SET_Value, Ringing before Mute.
            fixture.Device.HostCommand.Ring(true);
            listener.Mute = true;
            foreach (string expected in new[] { "Ringing On", "Mute On" })
            {
                Assert.True(fixture.Received.TryTake(out DevicePipeMessage message, 5000), expected + " not received");
                Assert.Equal(BasePipeMessage.PipeMessageType.SET_Value, message.messageType);
                Assert.Equal(expected, message.selector + " " + message.value);
            }
        }

        [Fact]
        public void QueryIsAnswered()
        {
            // With Answer set, OnMessage replies "True" to the GET_Value query that reading Mute
            // sends.
            fixture.Answer = "True";
            Assert.True(fixture.Device.HostCommand.Mute);
            // Take has no timeout; the query was queued before the property returned.
            Assert.Equal("Mute", fixture.Received.Take().selector);
            fixture.Answer = null;
        }

        [Fact]
        public void QueryWithNoAnswerTimesOut()
        {
            DateTime start = DateTime.Now;
            // Answer is null, so no reply comes; the property falls back to NOT_SET after at least
            // a second.
            Assert.Equal(AudioType.NOT_SET, fixture.Device.HostCommand.AudioState);
            Assert.True(DateTime.Now - start >= TimeSpan.FromSeconds(1));
        }

        [Fact]
        public void AttachTwiceThrowsAndDisconnectDetaches()
        {
            fixture.Device.Attach();
            // A second Attach on an attached device throws.
            Assert.Throws<DeviceManagerException>(() => fixture.Device.Attach());
            BasePipeMessage disconnect = new BasePipeMessage();
            disconnect.messageType = BasePipeMessage.PipeMessageType.Disconnect;
            // Disconnect is sent as a plain BasePipeMessage, not a DevicePipeMessage.
            fixture.Service.SendMessage(BasePipeMessage.toXml(disconnect, typeof(BasePipeMessage)));
            SpinWait.SpinUntil(() => !fixture.Device.IsAttached, 5000);
            Assert.False(fixture.Device.IsAttached);
        }
    }
}
