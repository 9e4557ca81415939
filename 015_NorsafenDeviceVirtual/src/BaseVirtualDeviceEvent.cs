/*
 * Holds the subscriber lists for a device's events and raises them from internal and protected
 * On... methods, which callers use to report button presses and state changes. Each event's add
 * and remove accessors update its backing delegate field with a lock-free compare-and-swap loop,
 * so concurrent subscriptions don't lose one another. Some raisers also act on the host audio
 * before notifying anyone: the volume raisers step the mixer volume, and the mic-mute raiser sets
 * the mixer's microphone mute. The mixer is created lazily on the first of those calls and
 * attached using the device's ProductName, so the device given to the constructor must be usable
 * by then. Every other raiser only checks for subscribers and invokes them with the args it built
 * or was given.
 */
using Norsafen.Audio.Mixer;
using Norsafen.Device.Common;
using Norsafen.Device.Hydra;
using System;
using System.Threading;

namespace Norsafen.Device.Virtual
{
	/// <summary>
	/// Abstract, so a concrete device type derives from it; OnPresenceChanged is protected and
	/// reachable only from such a subclass, while the other raisers are internal.
	/// </summary>
	public abstract class BaseVirtualDeviceEvent
	{
		/// <summary>
		/// Null until the first volume or mic-mute call, then created by CreateAudioMixer and kept
		/// for the rest of the object's lifetime.
		/// </summary>
		private IAudioMixer audioMixer;

		/// <summary>
		/// Supplied by the constructor; only its ProductName is read, when the mixer is attached.
		/// </summary>
		private IDevice device;

		/// <summary>
		/// Backing delegate for TalkPressed; null means no subscribers, which its raiser checks
		/// before invoking, as every raiser below does for its own field.
		/// </summary>
		private DeviceEventHandler m_TalkPressed;

		/// <summary>
		/// Shared by the volume, channel and mic-mute raisers, so one ButtonPressed handler sees
		/// all of those presses and tells them apart by the args.
		/// </summary>
		private DeviceEventHandler m_ButtonPressed;

		/// <summary>
		/// Invoked only from OnMicMutePressed.
		/// </summary>
		private DeviceEventHandler m_MuteStateChanged;

		/// <summary>
		/// Invoked only from OnMuteStateChanged.
		/// </summary>
		private DeviceEventHandler m_AudioStateChanged;

		/// <summary>
		/// Invoked from OnFlashPressed, which OnChannel1Pressed also calls.
		/// </summary>
		private DeviceEventHandler m_FlashPressed;

		private DeviceEventHandler m_SmartPressed;

		private BatteryLevelChangeHandler m_BatteryLevelChanged;

		private HeadsetStateEventHandler m_HeadsetStateChanged;

		private MobilePresenceEventHandler m_PresenceChanged;

		private AudioSenseEventHandler m_AudioSenseChanged;

		private SaviBaseEventHandler m_BaseButtonPressed;

		private CallMutingChangeHandler m_CallMuteChanged;

		private DeviceConfigHandler m_DeviceConfigReceived;

		private DeviceVersionHandler m_DeviceVersionReceived;

		private BaseEventHandler m_BaseEventReceived;

		/// <summary>
		/// Subscribing reads the current delegate, builds a combined one and stores it only if the
		/// field still holds what was read; if another thread changed it in between,
		/// CompareExchange returns the newer value and the loop retries with it. Example: two
		/// threads both read null and combine their own handler; one swap wins, the other gets back
		/// the winner's delegate, loops, and combines onto it, so both handlers end up subscribed.
		/// </summary>
		public event DeviceEventHandler TalkPressed
		{
			add
			{
				DeviceEventHandler deviceEventHandler = this.m_TalkPressed;
				DeviceEventHandler deviceEventHandler2;
				do
				{
					deviceEventHandler2 = deviceEventHandler;
					deviceEventHandler = Interlocked.CompareExchange(ref this.m_TalkPressed, (DeviceEventHandler)Delegate.Combine(deviceEventHandler2, value), deviceEventHandler);
				}
				while (deviceEventHandler != deviceEventHandler2);
			}
			// Removal uses the same retry loop with Delegate.Remove; removing a handler that was
			// never added leaves the list as it was, and removing the last one stores null.
			remove
			{
				DeviceEventHandler deviceEventHandler = this.m_TalkPressed;
				DeviceEventHandler deviceEventHandler2;
				do
				{
					deviceEventHandler2 = deviceEventHandler;
					deviceEventHandler = Interlocked.CompareExchange(ref this.m_TalkPressed, (DeviceEventHandler)Delegate.Remove(deviceEventHandler2, value), deviceEventHandler);
				}
				while (deviceEventHandler != deviceEventHandler2);
			}
		}

		/// <summary>
		/// Same compare-and-swap pattern as TalkPressed; every event below follows it and differs
		/// only in delegate type and backing field.
		/// </summary>
		public event DeviceEventHandler ButtonPressed
		{
			add
			{
				DeviceEventHandler deviceEventHandler = this.m_ButtonPressed;
				DeviceEventHandler deviceEventHandler2;
				do
				{
					deviceEventHandler2 = deviceEventHandler;
					deviceEventHandler = Interlocked.CompareExchange(ref this.m_ButtonPressed, (DeviceEventHandler)Delegate.Combine(deviceEventHandler2, value), deviceEventHandler);
				}
				while (deviceEventHandler != deviceEventHandler2);
			}
			remove
			{
				DeviceEventHandler deviceEventHandler = this.m_ButtonPressed;
				DeviceEventHandler deviceEventHandler2;
				do
				{
					deviceEventHandler2 = deviceEventHandler;
					deviceEventHandler = Interlocked.CompareExchange(ref this.m_ButtonPressed, (DeviceEventHandler)Delegate.Remove(deviceEventHandler2, value), deviceEventHandler);
				}
				while (deviceEventHandler != deviceEventHandler2);
			}
		}

		/// <summary>
		/// Subscribers receive the same args instance that ButtonPressed subscribers get right
		/// after them for a mic-mute press.
		/// </summary>
		public event DeviceEventHandler MuteStateChanged
		{
			add
			{
				DeviceEventHandler deviceEventHandler = this.m_MuteStateChanged;
				DeviceEventHandler deviceEventHandler2;
				do
				{
					deviceEventHandler2 = deviceEventHandler;
					deviceEventHandler = Interlocked.CompareExchange(ref this.m_MuteStateChanged, (DeviceEventHandler)Delegate.Combine(deviceEventHandler2, value), deviceEventHandler);
				}
				while (deviceEventHandler != deviceEventHandler2);
			}
			remove
			{
				DeviceEventHandler deviceEventHandler = this.m_MuteStateChanged;
				DeviceEventHandler deviceEventHandler2;
				do
				{
					deviceEventHandler2 = deviceEventHandler;
					deviceEventHandler = Interlocked.CompareExchange(ref this.m_MuteStateChanged, (DeviceEventHandler)Delegate.Remove(deviceEventHandler2, value), deviceEventHandler);
				}
				while (deviceEventHandler != deviceEventHandler2);
			}
		}

		/// <summary>
		/// Fed by OnMuteStateChanged with HsButtonAudio args whose usage carries the mute flag.
		/// </summary>
		public event DeviceEventHandler AudioStateChanged
		{
			add
			{
				DeviceEventHandler deviceEventHandler = this.m_AudioStateChanged;
				DeviceEventHandler deviceEventHandler2;
				do
				{
					deviceEventHandler2 = deviceEventHandler;
					deviceEventHandler = Interlocked.CompareExchange(ref this.m_AudioStateChanged, (DeviceEventHandler)Delegate.Combine(deviceEventHandler2, value), deviceEventHandler);
				}
				while (deviceEventHandler != deviceEventHandler2);
			}
			remove
			{
				DeviceEventHandler deviceEventHandler = this.m_AudioStateChanged;
				DeviceEventHandler deviceEventHandler2;
				do
				{
					deviceEventHandler2 = deviceEventHandler;
					deviceEventHandler = Interlocked.CompareExchange(ref this.m_AudioStateChanged, (DeviceEventHandler)Delegate.Remove(deviceEventHandler2, value), deviceEventHandler);
				}
				while (deviceEventHandler != deviceEventHandler2);
			}
		}

		/// <summary>
		/// Channel 1 presses reach this event only after ButtonPressed has been raised for them.
		/// </summary>
		public event DeviceEventHandler FlashPressed
		{
			add
			{
				DeviceEventHandler deviceEventHandler = this.m_FlashPressed;
				DeviceEventHandler deviceEventHandler2;
				do
				{
					deviceEventHandler2 = deviceEventHandler;
					deviceEventHandler = Interlocked.CompareExchange(ref this.m_FlashPressed, (DeviceEventHandler)Delegate.Combine(deviceEventHandler2, value), deviceEventHandler);
				}
				while (deviceEventHandler != deviceEventHandler2);
			}
			remove
			{
				DeviceEventHandler deviceEventHandler = this.m_FlashPressed;
				DeviceEventHandler deviceEventHandler2;
				do
				{
					deviceEventHandler2 = deviceEventHandler;
					deviceEventHandler = Interlocked.CompareExchange(ref this.m_FlashPressed, (DeviceEventHandler)Delegate.Remove(deviceEventHandler2, value), deviceEventHandler);
				}
				while (deviceEventHandler != deviceEventHandler2);
			}
		}

		/// <summary>
		/// Raised only when a caller hands ready-made args to OnSmartButtonPressed; nothing in this
		/// class builds them.
		/// </summary>
		public event DeviceEventHandler SmartPressed
		{
			add
			{
				DeviceEventHandler deviceEventHandler = this.m_SmartPressed;
				DeviceEventHandler deviceEventHandler2;
				do
				{
					deviceEventHandler2 = deviceEventHandler;
					deviceEventHandler = Interlocked.CompareExchange(ref this.m_SmartPressed, (DeviceEventHandler)Delegate.Combine(deviceEventHandler2, value), deviceEventHandler);
				}
				while (deviceEventHandler != deviceEventHandler2);
			}
			remove
			{
				DeviceEventHandler deviceEventHandler = this.m_SmartPressed;
				DeviceEventHandler deviceEventHandler2;
				do
				{
					deviceEventHandler2 = deviceEventHandler;
					deviceEventHandler = Interlocked.CompareExchange(ref this.m_SmartPressed, (DeviceEventHandler)Delegate.Remove(deviceEventHandler2, value), deviceEventHandler);
				}
				while (deviceEventHandler != deviceEventHandler2);
			}
		}

		/// <summary>
		/// This and the remaining events carry args built by the caller, which their On... raisers
		/// pass through unchanged.
		/// </summary>
		public event BatteryLevelChangeHandler BatteryLevelChanged
		{
			add
			{
				BatteryLevelChangeHandler batteryLevelChangeHandler = this.m_BatteryLevelChanged;
				BatteryLevelChangeHandler batteryLevelChangeHandler2;
				do
				{
					batteryLevelChangeHandler2 = batteryLevelChangeHandler;
					batteryLevelChangeHandler = Interlocked.CompareExchange(ref this.m_BatteryLevelChanged, (BatteryLevelChangeHandler)Delegate.Combine(batteryLevelChangeHandler2, value), batteryLevelChangeHandler);
				}
				while (batteryLevelChangeHandler != batteryLevelChangeHandler2);
			}
			remove
			{
				BatteryLevelChangeHandler batteryLevelChangeHandler = this.m_BatteryLevelChanged;
				BatteryLevelChangeHandler batteryLevelChangeHandler2;
				do
				{
					batteryLevelChangeHandler2 = batteryLevelChangeHandler;
					batteryLevelChangeHandler = Interlocked.CompareExchange(ref this.m_BatteryLevelChanged, (BatteryLevelChangeHandler)Delegate.Remove(batteryLevelChangeHandler2, value), batteryLevelChangeHandler);
				}
				while (batteryLevelChangeHandler != batteryLevelChangeHandler2);
			}
		}

		public event HeadsetStateEventHandler HeadsetStateChanged
		{
			add
			{
				HeadsetStateEventHandler headsetStateEventHandler = this.m_HeadsetStateChanged;
				HeadsetStateEventHandler headsetStateEventHandler2;
				do
				{
					headsetStateEventHandler2 = headsetStateEventHandler;
					headsetStateEventHandler = Interlocked.CompareExchange(ref this.m_HeadsetStateChanged, (HeadsetStateEventHandler)Delegate.Combine(headsetStateEventHandler2, value), headsetStateEventHandler);
				}
				while (headsetStateEventHandler != headsetStateEventHandler2);
			}
			remove
			{
				HeadsetStateEventHandler headsetStateEventHandler = this.m_HeadsetStateChanged;
				HeadsetStateEventHandler headsetStateEventHandler2;
				do
				{
					headsetStateEventHandler2 = headsetStateEventHandler;
					headsetStateEventHandler = Interlocked.CompareExchange(ref this.m_HeadsetStateChanged, (HeadsetStateEventHandler)Delegate.Remove(headsetStateEventHandler2, value), headsetStateEventHandler);
				}
				while (headsetStateEventHandler != headsetStateEventHandler2);
			}
		}

		public event MobilePresenceEventHandler PresenceChanged
		{
			add
			{
				MobilePresenceEventHandler mobilePresenceEventHandler = this.m_PresenceChanged;
				MobilePresenceEventHandler mobilePresenceEventHandler2;
				do
				{
					mobilePresenceEventHandler2 = mobilePresenceEventHandler;
					mobilePresenceEventHandler = Interlocked.CompareExchange(ref this.m_PresenceChanged, (MobilePresenceEventHandler)Delegate.Combine(mobilePresenceEventHandler2, value), mobilePresenceEventHandler);
				}
				while (mobilePresenceEventHandler != mobilePresenceEventHandler2);
			}
			remove
			{
				MobilePresenceEventHandler mobilePresenceEventHandler = this.m_PresenceChanged;
				MobilePresenceEventHandler mobilePresenceEventHandler2;
				do
				{
					mobilePresenceEventHandler2 = mobilePresenceEventHandler;
					mobilePresenceEventHandler = Interlocked.CompareExchange(ref this.m_PresenceChanged, (MobilePresenceEventHandler)Delegate.Remove(mobilePresenceEventHandler2, value), mobilePresenceEventHandler);
				}
				while (mobilePresenceEventHandler != mobilePresenceEventHandler2);
			}
		}

		public event AudioSenseEventHandler AudioSenseChanged
		{
			add
			{
				AudioSenseEventHandler audioSenseEventHandler = this.m_AudioSenseChanged;
				AudioSenseEventHandler audioSenseEventHandler2;
				do
				{
					audioSenseEventHandler2 = audioSenseEventHandler;
					audioSenseEventHandler = Interlocked.CompareExchange(ref this.m_AudioSenseChanged, (AudioSenseEventHandler)Delegate.Combine(audioSenseEventHandler2, value), audioSenseEventHandler);
				}
				while (audioSenseEventHandler != audioSenseEventHandler2);
			}
			remove
			{
				AudioSenseEventHandler audioSenseEventHandler = this.m_AudioSenseChanged;
				AudioSenseEventHandler audioSenseEventHandler2;
				do
				{
					audioSenseEventHandler2 = audioSenseEventHandler;
					audioSenseEventHandler = Interlocked.CompareExchange(ref this.m_AudioSenseChanged, (AudioSenseEventHandler)Delegate.Remove(audioSenseEventHandler2, value), audioSenseEventHandler);
				}
				while (audioSenseEventHandler != audioSenseEventHandler2);
			}
		}

		public event SaviBaseEventHandler BaseButtonPressed
		{
			add
			{
				SaviBaseEventHandler saviBaseEventHandler = this.m_BaseButtonPressed;
				SaviBaseEventHandler saviBaseEventHandler2;
				do
				{
					saviBaseEventHandler2 = saviBaseEventHandler;
					saviBaseEventHandler = Interlocked.CompareExchange(ref this.m_BaseButtonPressed, (SaviBaseEventHandler)Delegate.Combine(saviBaseEventHandler2, value), saviBaseEventHandler);
				}
				while (saviBaseEventHandler != saviBaseEventHandler2);
			}
			remove
			{
				SaviBaseEventHandler saviBaseEventHandler = this.m_BaseButtonPressed;
				SaviBaseEventHandler saviBaseEventHandler2;
				do
				{
					saviBaseEventHandler2 = saviBaseEventHandler;
					saviBaseEventHandler = Interlocked.CompareExchange(ref this.m_BaseButtonPressed, (SaviBaseEventHandler)Delegate.Remove(saviBaseEventHandler2, value), saviBaseEventHandler);
				}
				while (saviBaseEventHandler != saviBaseEventHandler2);
			}
		}

		public event CallMutingChangeHandler CallMuteChanged
		{
			add
			{
				CallMutingChangeHandler callMutingChangeHandler = this.m_CallMuteChanged;
				CallMutingChangeHandler callMutingChangeHandler2;
				do
				{
					callMutingChangeHandler2 = callMutingChangeHandler;
					callMutingChangeHandler = Interlocked.CompareExchange(ref this.m_CallMuteChanged, (CallMutingChangeHandler)Delegate.Combine(callMutingChangeHandler2, value), callMutingChangeHandler);
				}
				while (callMutingChangeHandler != callMutingChangeHandler2);
			}
			remove
			{
				CallMutingChangeHandler callMutingChangeHandler = this.m_CallMuteChanged;
				CallMutingChangeHandler callMutingChangeHandler2;
				do
				{
					callMutingChangeHandler2 = callMutingChangeHandler;
					callMutingChangeHandler = Interlocked.CompareExchange(ref this.m_CallMuteChanged, (CallMutingChangeHandler)Delegate.Remove(callMutingChangeHandler2, value), callMutingChangeHandler);
				}
				while (callMutingChangeHandler != callMutingChangeHandler2);
			}
		}

		public event DeviceConfigHandler DeviceConfigReceived
		{
			add
			{
				DeviceConfigHandler deviceConfigHandler = this.m_DeviceConfigReceived;
				DeviceConfigHandler deviceConfigHandler2;
				do
				{
					deviceConfigHandler2 = deviceConfigHandler;
					deviceConfigHandler = Interlocked.CompareExchange(ref this.m_DeviceConfigReceived, (DeviceConfigHandler)Delegate.Combine(deviceConfigHandler2, value), deviceConfigHandler);
				}
				while (deviceConfigHandler != deviceConfigHandler2);
			}
			remove
			{
				DeviceConfigHandler deviceConfigHandler = this.m_DeviceConfigReceived;
				DeviceConfigHandler deviceConfigHandler2;
				do
				{
					deviceConfigHandler2 = deviceConfigHandler;
					deviceConfigHandler = Interlocked.CompareExchange(ref this.m_DeviceConfigReceived, (DeviceConfigHandler)Delegate.Remove(deviceConfigHandler2, value), deviceConfigHandler);
				}
				while (deviceConfigHandler != deviceConfigHandler2);
			}
		}

		public event DeviceVersionHandler DeviceVersionReceived
		{
			add
			{
				DeviceVersionHandler deviceVersionHandler = this.m_DeviceVersionReceived;
				DeviceVersionHandler deviceVersionHandler2;
				do
				{
					deviceVersionHandler2 = deviceVersionHandler;
					deviceVersionHandler = Interlocked.CompareExchange(ref this.m_DeviceVersionReceived, (DeviceVersionHandler)Delegate.Combine(deviceVersionHandler2, value), deviceVersionHandler);
				}
				while (deviceVersionHandler != deviceVersionHandler2);
			}
			remove
			{
				DeviceVersionHandler deviceVersionHandler = this.m_DeviceVersionReceived;
				DeviceVersionHandler deviceVersionHandler2;
				do
				{
					deviceVersionHandler2 = deviceVersionHandler;
					deviceVersionHandler = Interlocked.CompareExchange(ref this.m_DeviceVersionReceived, (DeviceVersionHandler)Delegate.Remove(deviceVersionHandler2, value), deviceVersionHandler);
				}
				while (deviceVersionHandler != deviceVersionHandler2);
			}
		}

		public event BaseEventHandler BaseEventReceived
		{
			add
			{
				BaseEventHandler baseEventHandler = this.m_BaseEventReceived;
				BaseEventHandler baseEventHandler2;
				do
				{
					baseEventHandler2 = baseEventHandler;
					baseEventHandler = Interlocked.CompareExchange(ref this.m_BaseEventReceived, (BaseEventHandler)Delegate.Combine(baseEventHandler2, value), baseEventHandler);
				}
				while (baseEventHandler != baseEventHandler2);
			}
			remove
			{
				BaseEventHandler baseEventHandler = this.m_BaseEventReceived;
				BaseEventHandler baseEventHandler2;
				do
				{
					baseEventHandler2 = baseEventHandler;
					baseEventHandler = Interlocked.CompareExchange(ref this.m_BaseEventReceived, (BaseEventHandler)Delegate.Remove(baseEventHandler2, value), baseEventHandler);
				}
				while (baseEventHandler != baseEventHandler2);
			}
		}

		/// <summary>
		/// Only stores the device; no mixer is created here, so construction does no audio work and
		/// the device isn't read until a volume or mic-mute call.
		/// </summary>
		public BaseVirtualDeviceEvent(IDevice device)
		{
			this.device = device;
		}

		/// <summary>
		/// Builds the mixer once: later calls see the non-null field and return at once. The
		/// mute-change handler is attached inside the same branch, so it is hooked exactly once per
		/// mixer rather than once per call.
		/// </summary>
		private void CreateAudioMixer()
		{
			if (this.audioMixer == null)
			{
				// If the factory returned null, the Attach call below would throw, so after a
				// normal return audioMixer is always set.
				this.audioMixer = AudioMixerFactory.Create();
				this.audioMixer.Attach(this.device.ProductName);
				this.audioMixer.MicrophoneMuteChanged += AudioMixer_MicrophoneMuteChanged;
			}
		}

		private void AudioMixer_MicrophoneMuteChanged(object sender, global::Norsafen.Audio.Mixer.AudioMixerEventArgs e)
		{
			bool mute = e.Mute;
		}

		/// <summary>
		/// Builds HsButtonAudio args whose usage carries muteState and sends them to
		/// AudioStateChanged subscribers; unlike OnMicMutePressed it leaves the mixer alone and
		/// does not raise MuteStateChanged.
		/// </summary>
		internal void OnMuteStateChanged(bool muteState)
		{
			DeviceEventArgs e = new DeviceEventArgs(HeadsetButton.HsButtonAudio, new Usage(65440, 161, muteState));
			// The check skips the call when nobody subscribed; invoking a null delegate would
			// throw NullReferenceException.
			if (this.m_AudioStateChanged != null)
			{
				this.m_AudioStateChanged(this, e);
			}
		}

		/// <summary>
		/// Passes the caller's args straight through; no usage is created here.
		/// </summary>
		internal void OnSmartButtonPressed(DeviceEventArgs e)
		{
			if (this.m_SmartPressed != null)
			{
				this.m_SmartPressed(this, e);
			}
		}

		internal void OnFlashPressed(DeviceEventArgs e)
		{
			if (this.m_FlashPressed != null)
			{
				this.m_FlashPressed(this, e);
			}
		}

		/// <summary>
		/// Talk args use the two-argument Usage constructor, so unlike the mute raisers no state
		/// flag is attached.
		/// </summary>
		internal void OnTalkPressed()
		{
			Usage usage = new Usage(65440, 183);
			DeviceEventArgs e = new DeviceEventArgs(HeadsetButton.HsButtonTalk, usage);
			if (this.m_TalkPressed != null)
			{
				this.m_TalkPressed(this, e);
			}
		}

		/// <summary>
		/// The volume step runs before subscribers are told, so the mixer has already been called
		/// when ButtonPressed handlers run; if creating the mixer or stepping it throws, no event
		/// is raised.
		/// </summary>
		internal void OnVolumeUpPressed()
		{
			DeviceEventArgs e = new DeviceEventArgs(HeadsetButton.HsButtonVolUp, new Usage(65440, 177));
			IncrementVolume();
			if (this.m_ButtonPressed != null)
			{
				this.m_ButtonPressed(this, e);
			}
		}

		/// <summary>
		/// Mirror of OnVolumeUpPressed, using DecrementVolume and HsButtonVolDown args.
		/// </summary>
		internal void OnVolumeDownPressed()
		{
			DeviceEventArgs e = new DeviceEventArgs(HeadsetButton.HsButtonVolDown, new Usage(65440, 178));
			DecrementVolume();
			if (this.m_ButtonPressed != null)
			{
				this.m_ButtonPressed(this, e);
			}
		}

		/// <summary>
		/// Raises ButtonPressed and then FlashPressed with one shared args instance, so a Chan1
		/// press reaches subscribers of both events, ButtonPressed first.
		/// </summary>
		internal void OnChannel1Pressed()
		{
			DeviceEventArgs e = new DeviceEventArgs(HeadsetButton.HsButtonChan1, new Usage(65440, 179));
			if (this.m_ButtonPressed != null)
			{
				this.m_ButtonPressed(this, e);
			}
			// Called even when ButtonPressed had no subscribers, since the two checks are
			// independent.
			OnFlashPressed(e);
		}

		/// <summary>
		/// Unlike channel 1, this press goes to ButtonPressed only.
		/// </summary>
		internal void OnChannel2Pressed()
		{
			DeviceEventArgs e = new DeviceEventArgs(HeadsetButton.HsButtonChan2, new Usage(65440, 180));
			if (this.m_ButtonPressed != null)
			{
				this.m_ButtonPressed(this, e);
			}
		}

		/// <summary>
		/// Applies the mute state to the mixer first, then notifies MuteStateChanged subscribers
		/// and after them ButtonPressed subscribers, both with one args object carrying muteState;
		/// a mixer failure stops both notifications.
		/// </summary>
		internal void OnMicMutePressed(bool muteState)
		{
			IndirectMuteMic(muteState);
			Usage u = new Usage(65440, 181, muteState);
			DeviceEventArgs e = new DeviceEventArgs(HeadsetButton.HsButtonMicMute, u);
			if (this.m_MuteStateChanged != null)
			{
				this.m_MuteStateChanged(this, e);
			}
			if (this.m_ButtonPressed != null)
			{
				this.m_ButtonPressed(this, e);
			}
		}

		/// <summary>
		/// Pass-through raiser; the level and all other data come from the caller's args.
		/// </summary>
		internal void OnBatteryLevelChanged(BatteryLevelEventArgs e)
		{
			if (this.m_BatteryLevelChanged != null)
			{
				this.m_BatteryLevelChanged(this, e);
			}
		}

		/// <summary>
		/// Pass-through raiser for headset state args built by the caller.
		/// </summary>
		internal void OnHeadsetStateChanged(HeadsetStateEventArgs e)
		{
			if (this.m_HeadsetStateChanged != null)
			{
				this.m_HeadsetStateChanged(this, e);
			}
		}

		/// <summary>
		/// Protected rather than internal, so presence changes can be raised only from within a
		/// derived class.
		/// </summary>
		protected void OnPresenceChanged(MobilePresenceEventArgs e)
		{
			if (this.m_PresenceChanged != null)
			{
				this.m_PresenceChanged(this, e);
			}
		}

		/// <summary>
		/// Pass-through raiser; the args arrive already built.
		/// </summary>
		internal void OnAudioSenseChanged(AudioSenseEventArgs e)
		{
			if (this.m_AudioSenseChanged != null)
			{
				this.m_AudioSenseChanged(this, e);
			}
		}

		/// <summary>
		/// Pass-through raiser for configuration data supplied by the caller.
		/// </summary>
		internal void OnDeviceConfigReceived(DeviceConfigEventArgs e)
		{
			if (this.m_DeviceConfigReceived != null)
			{
				this.m_DeviceConfigReceived(this, e);
			}
		}

		/// <summary>
		/// Pass-through raiser; this class never builds CallMutingEventArgs itself.
		/// </summary>
		internal void OnCallMuteChanged(CallMutingEventArgs e)
		{
			if (this.m_CallMuteChanged != null)
			{
				this.m_CallMuteChanged(this, e);
			}
		}

		/// <summary>
		/// Pass-through raiser for SaviBaseEventArgs supplied by the caller.
		/// </summary>
		internal void OnBaseButtonPressed(SaviBaseEventArgs e)
		{
			if (this.m_BaseButtonPressed != null)
			{
				this.m_BaseButtonPressed(this, e);
			}
		}

		/// <summary>
		/// Pass-through raiser for version data supplied by the caller.
		/// </summary>
		internal void OnDeviceVersionReceived(DeviceVersionEventArgs e)
		{
			if (this.m_DeviceVersionReceived != null)
			{
				this.m_DeviceVersionReceived(this, e);
			}
		}

		/// <summary>
		/// Pass-through raiser; the args parameter is named ev here, but it is handled exactly like
		/// the others.
		/// </summary>
		internal void OnBaseEventReceived(BaseEventArgs ev)
		{
			if (this.m_BaseEventReceived != null)
			{
				this.m_BaseEventReceived(this, ev);
			}
		}

		/// <summary>
		/// Ensures the mixer exists, then steps its volume up; since CreateAudioMixer either leaves
		/// audioMixer set or throws, the step runs whenever that call returns.
		/// </summary>
		private void IncrementVolume()
		{
			CreateAudioMixer();
			if (this.audioMixer != null)
			{
				this.audioMixer.IncrementVolume();
			}
		}

		/// <summary>
		/// Same as IncrementVolume but stepping down; the size of each step is decided by the
		/// mixer.
		/// </summary>
		private void DecrementVolume()
		{
			CreateAudioMixer();
			if (this.audioMixer != null)
			{
				this.audioMixer.DecrementVolume();
			}
		}

		/// <summary>
		/// Writes MicrophoneMute only when it differs from muteState. Example: mixer already muted
		/// and muteState true, the setter is skipped; mixer unmuted and muteState true, it is set
		/// to true. Repeated presses with the same state therefore cause no extra writes.
		/// </summary>
		private void IndirectMuteMic(bool muteState)
		{
			CreateAudioMixer();
			if (this.audioMixer != null)
			{
				bool microphoneMute = this.audioMixer.MicrophoneMute;
				if (microphoneMute != muteState)
				{
					this.audioMixer.MicrophoneMute = muteState;
				}
			}
		}
	}
}
