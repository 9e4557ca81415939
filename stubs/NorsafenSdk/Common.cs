// Stand-in for the headset SDK's device model (Norsafen.Device.Common and Norsafen.Device.Hydra),
// which no registry serves. It holds only what 015_NorsafenDeviceVirtual uses: the interfaces its
// classes implement or call, the enums with the members it names or parses, the event handlers and
// their event args, the system's device notifications (a plain stand-in: nothing on this machine
// raises them) and DeviceManagerException.
using System;

namespace Norsafen.Device.Common
{
    public interface IDevice
    {
        IHostCommand HostCommand { get; }
        string ProductName { get; }
    }

    public interface IHostCommand
    {
        void Ring(bool enable);
        AudioType AudioState { get; set; }
        bool Mute { get; }
    }

    public interface IHostCommandExt : IHostCommand
    {
        void SetHeadsetMute(bool bMute);
        int DialedKey { get; }
        bool IsLineActive(LineType lineType);
        bool Hold(LineType lineType, bool bHold);
        bool GetHoldState(LineType lineType);
    }

    public interface IVOIPCall
    {
        bool Active { set; }
    }

    public interface IBTBatteryInfo
    {
        BTBatteryStatus Status { get; }
        int Life { get; }
        BTChargingStatus Charge { get; }
    }

    public interface IDeviceEvents { }
    public interface IDeviceEventsExt : IDeviceEvents { }
    public interface IMobilePresenceEvents { }
    public interface ISaviEvents { }
    public interface IAudioSenseEvents { }
    public interface IBaseEvents { }
    public interface IDeviceListener { }
    public interface IDisplayDeviceListener { }
    public interface IDisplayDeviceCommand { }
    public interface ISaviCommand { }
    public interface IDeviceSettings { }
    public interface IDFU { }
    public interface IATDCommand { }
    public interface IDelphiCommand { }
    public interface IDeviceAttribute { }
    public interface IDisplayDeviceCall { }
    public interface IFWUpdate { }
    public class DeviceUsage { }

    public enum DeviceType { Headset, Base }
    public enum DeviceEventType { Headset, Base, BaseButton, ATD }
    public enum DeviceState { Removed }
    public enum AudioType { NOT_SET, ON, OFF }
    public enum HeadsetType { NOT_SET }
    public enum HeadsetState { NOT_SET, BatteryInfo, InConference }
    // The pipe's button selectors are parsed as names: VolumeUp, VolumeDown, Talk and Mute name
    // the same buttons as the Hs names.
    public enum HeadsetButton
    {
        HsButtonVolUp, HsButtonVolDown, HsButtonTalk, HsButtonMicMute, HsButtonAudio, HsButtonChan1, HsButtonChan2,
        VolumeUpHeld, VolumeDownHeld,
        VolumeUp = HsButtonVolUp, VolumeDown = HsButtonVolDown, Talk = HsButtonTalk, Mute = HsButtonMicMute
    }
    public enum HeadsetStateChange { Don, Doff, Docked, UnDocked, Near, Far, ProximityEnabled, ProximityDisabled, InRange, OutofRange, SerialNumberHeadset }
    public enum BaseButton { PstnTalk, VoipTalk, MobileTalk, PstnTalkHeld, VoipTalkHeld, MobileTalkHeld, PstnTalkAndMobileTalkHeld, PstnTalkAndVoipTalkHeld, VoipTalkAndMobileTalkHeld }
    public enum BaseStateChange { InterfaceStateChanged, VoipLinkEstablished, VoipLinkDown, PstnLinkEstablished, PstnLinkDown, MobileLinkEstablished, MobileLinkDown, BTAudioLocation, SerialNumberBase }
    public enum ATDStateChange { PstnInComingCallRingOn, PstnInComingCallRingOff, DeskphoneHeadset, MobileInComing, MobileOutGoing, MobileOnCall, MobileCallEnded, MobileCallerID }
    public enum ATDButton { }
    public enum BatteryLevel { NONE, Empty, Low, Medium, High, Full }
    public enum BTBatteryStatus { Normal, Low, Critical }
    public enum BTChargingStatus { NotCharging, Charging, Charged }
    public enum AudioSenseState { NoAudio, AudioDetected }
    public enum LineType { Unknown, PSTN, VOIP, Mobile }
    public enum AudioLinkState { NOT_SET, AudioIdle }
    public enum AudioLocation { UNKNOWN, Unknown }
    public enum MuteState { Unknown, MUTE_HD }
    public enum RegistrationType { }
    public enum VersionType { }
    public enum FeatureType { }
    public enum HIDPipeMode { }
    public enum RingTone { PHONE_TONE }
    public enum AudioBandwidth { NOT_SET }
    public enum VolumeLevel { MEDIUM }
    public enum ActiveCallRing { OFF }
    public enum ToneLevel { NOT_SET }
    public enum AudioLimit { REACHED_IDLE }
    public enum PowerLevel { SYSTEM_RECOMMENDED }
    public enum BTPowerLevel { NORMAL }
    public enum TWAPeriod { TEN_MS }
    public enum CustomData { }
    public enum DFUType { }
    public enum DDSoftphoneID { None }
    public enum DDPresence { }
    public enum DeviceCap { }
    public enum InputCaps { }
    public enum OutputCaps { }
    public enum FeatureCaps { }
    public enum ReportType { }

    /// <summary>A HID usage: page and id, with the state it carries, if any.</summary>
    public class Usage
    {
        public Usage(int page, int id) : this(page, id, false) { }
        public Usage(int page, int id, bool value) { Page = page; Id = id; Value = value; }
        public int Page { get; private set; }
        public int Id { get; private set; }
        public bool Value { get; private set; }
    }

    public class DeviceEventArgs : EventArgs
    {
        public DeviceEventArgs(HeadsetButton button, Usage usage) { Button = button; Usage = usage; }
        public HeadsetButton Button { get; private set; }
        public Usage Usage { get; private set; }
    }

    public class HeadsetStateEventArgs : EventArgs
    {
        public HeadsetStateEventArgs(HeadsetState state, object value) { State = state; Value = value; }
        public HeadsetState State { get; private set; }
        public object Value { get; private set; }
    }

    public class BatteryLevelEventArgs : EventArgs
    {
        public BatteryLevelEventArgs(BatteryLevel level) { Level = level; }
        public BatteryLevel Level { get; private set; }
    }

    public class AudioSenseEventArgs : EventArgs
    {
        public AudioSenseEventArgs(AudioSenseState state) { State = state; }
        public AudioSenseState State { get; private set; }
    }

    /// <summary>A listener event: which part of the device it comes from, and the button or state change.</summary>
    public class DeviceListenerEventArgs : EventArgs
    {
        public DeviceListenerEventArgs(DeviceEventType type, HeadsetButton button) { DeviceEventType = type; HeadsetButton = button; }
        public DeviceListenerEventArgs(DeviceEventType type, HeadsetStateChange change) { DeviceEventType = type; HeadsetStateChange = change; }
        public DeviceListenerEventArgs(DeviceEventType type, BaseButton button) { DeviceEventType = type; BaseButton = button; }
        public DeviceListenerEventArgs(DeviceEventType type, BaseStateChange change) { DeviceEventType = type; BaseStateChange = change; }
        public DeviceListenerEventArgs(DeviceEventType type, ATDStateChange change) { DeviceEventType = type; ATDStateChange = change; }
        public DeviceEventType DeviceEventType { get; private set; }
        public HeadsetButton HeadsetButton { get; private set; }
        public HeadsetStateChange HeadsetStateChange { get; private set; }
        public BaseButton BaseButton { get; private set; }
        public BaseStateChange BaseStateChange { get; private set; }
        public ATDStateChange ATDStateChange { get; private set; }
    }

    public class DeviceStateEventArgs : EventArgs
    {
        public DeviceStateEventArgs(string devicePath, DeviceState state) { DevicePath = devicePath; State = state; }
        public string DevicePath { get; private set; }
        public DeviceState State { get; private set; }
    }

    public class MobilePresenceEventArgs : EventArgs { }
    public class SaviBaseEventArgs : EventArgs { }
    public class CallMutingEventArgs : EventArgs { }
    public class DeviceConfigEventArgs : EventArgs { }
    public class DeviceVersionEventArgs : EventArgs { }
    public class BaseEventArgs : EventArgs { }
    public class ReportDataEventArgs : EventArgs { }

    public delegate void DeviceEventHandler(object sender, DeviceEventArgs e);
    public delegate void BatteryLevelChangeHandler(object sender, BatteryLevelEventArgs e);
    public delegate void HeadsetStateEventHandler(object sender, HeadsetStateEventArgs e);
    public delegate void AudioSenseEventHandler(object sender, AudioSenseEventArgs e);
    public delegate void MobilePresenceEventHandler(object sender, MobilePresenceEventArgs e);
    public delegate void SaviBaseEventHandler(object sender, SaviBaseEventArgs e);
    public delegate void CallMutingChangeHandler(object sender, CallMutingEventArgs e);
    public delegate void DeviceConfigHandler(object sender, DeviceConfigEventArgs e);
    public delegate void DeviceVersionHandler(object sender, DeviceVersionEventArgs e);
    public delegate void BaseEventHandler(object sender, BaseEventArgs e);
    public delegate void DeviceListenerEventHandler(object sender, DeviceListenerEventArgs e);
    public delegate void DeviceStateEventHandler(object sender, DeviceStateEventArgs e);
    public delegate void ReportDataEventHandler(object sender, ReportDataEventArgs e);

    /// <summary>
    /// The system's device, power and configuration notifications. Windows raises them; here
    /// nothing does, so registering only succeeds.
    /// </summary>
    public sealed class DeviceNotification
    {
        public static readonly DeviceNotification Instance = new DeviceNotification();
        private DeviceNotification() { }
        public event DeviceStateEventHandler DeviceStateChanged;
        public event EventHandler Suspending;
        public event EventHandler Resuming;
        public event EventHandler QueryConfigChange;
        public bool RegisterNotification() { return true; }
        public bool UnRegisterNotification() { return true; }
    }

    public class DeviceManagerException : Exception
    {
        public DeviceManagerException(string message, string method) : base(message + " (" + method + ")") { }
    }
}

namespace Norsafen.Device.Hydra
{
    public enum AudioSource { HANDSET }
}
