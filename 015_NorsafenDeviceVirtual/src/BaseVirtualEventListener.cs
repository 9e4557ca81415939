/*
 * Gives virtual devices a listener that turns display-device listener calls into commands on the
 * wrapped device's HostCommand object. Ring and AudioState pass straight through. Mute writes,
 * dialed key, line activity and hold go through IHostCommandExt, and call state goes through
 * IVOIPCall; when HostCommand lacks the needed interface the result is false or zero. Features the
 * virtual device lacks log a debug line and answer a fixed default such as false, Unknown or None.
 * Events fire only when something calls the public On methods, which then pass this listener to
 * subscribers as sender.
 */
using System;
using Norsafen.Device.Hydra;
using Norsafen.Device.Common;
using Norsafen.Utility;
using System.Collections.ObjectModel;

namespace Norsafen.Device.Virtual
{
    /// <summary>
    /// abstract class that all virtual devices declare their event listeners from.
    /// provides default handling.
    /// </summary>
    public abstract class BaseVirtualEventListener : IDisplayDeviceListener
    {
        /// <summary>
        /// Set once in the constructor and never replaced; every forwarding member reaches
        /// HostCommand through it.
        /// </summary>
        private IDevice _device;

        #region Constructor/Destructor
        /// <summary>
        /// constructor
        /// </summary>
        public BaseVirtualEventListener(IDevice device)
        {
            // The device is stored before Init runs, so Init and every later member see it already
            // assigned.
            this._device = device;
            Init();
        }

        /// <summary>
        /// destructor
        /// </summary>
        ~BaseVirtualEventListener()
        {
            // The finalizer passes false, so an override of Dispose(bool) can skip touching other
            // managed objects that may already have been finalized.
            this.Dispose(false);
        }
        #endregion

        #region Dispose

        public void Dispose()
        {
            // Explicit disposal passes true and then suppresses finalization, so the garbage
            // collector does not run Cleanup a second time.
            this.Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Both the public Dispose and the finalizer end here, and Cleanup runs only from this
        /// method, so an override keeps that cleanup only if it calls base.Dispose(disposing).
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            this.Cleanup();
        }
        #endregion

        #region private methods
        private void Init()
        {
        }

        private void Cleanup()
        {
        }
        #endregion

        #region Connection/Control
        /// <summary>
        /// Simulate ring
        /// </summary>
        public void Ring(bool enable)
        {
            // The flag is forwarded unchanged; this listener keeps no ring state of its own.
            this._device.HostCommand.Ring(enable);
        }

        /// <summary>
        /// Audio state accessor
        /// </summary>
        public AudioType AudioState
        {
            get
            {
                // Both the read and the write go to HostCommand.AudioState, so this listener holds
                // no audio state of its own.
                return this._device.HostCommand.AudioState;
            }

            set
            {
                this._device.HostCommand.AudioState = value;
            }
        }

        /// <summary>
        /// Mute Accessor
        /// </summary>
        public bool Mute
        {
            get
            {
                // Reads always come from HostCommand.Mute, so if the setter below had no effect, a
                // set followed by a get returns the old value.
                return this._device.HostCommand.Mute;
            }
            set
            {
                // Writes go through IHostCommandExt.SetHeadsetMute while reads use
                // HostCommand.Mute, so this setter only takes effect when the host command
                // implements IHostCommandExt.
                IHostCommandExt hostCommandExt = this._device.HostCommand as IHostCommandExt;
                if (hostCommandExt != null)
                {
                    hostCommandExt.SetHeadsetMute(value);
                }
            }
        }

        /// <summary>
        /// EnableIntellistand
        /// </summary>
        public bool EnableIntellistand
        {
            get
            {
                // The getter always reports false and the setter discards its value, so setting
                // true and reading back still gives false.
                LogWriter.Debug("EnableIntellistand Not Implemented for VirtualDevice");
                return false;
            }
            set
            {
            }
        }

        /// <summary>
        /// AudioMixerState
        /// </summary>
        public MuteState AudioMixerState
        {
            get
            {
                LogWriter.Debug("AudioMixerState Not Implemented for VirtualDevice");
                // The same pattern applies here: Unknown is returned whatever value was passed to
                // the empty setter.
                return MuteState.Unknown;
            }
            set
            {
            }
        }

        /// <summary>
        /// DefaultLine
        /// </summary>
        public LineType DefaultLine
        {
            get
            {
                LogWriter.Debug("DefaultLine Not Implemented for VirtualDevice");
                // Unknown is returned no matter what was set, so callers can't pick a default line
                // on a virtual device.
                return LineType.Unknown;
            }
            set
            {
            }
        }

        /// <summary>
        /// Virtually, set hook state
        /// </summary>
        public void InCall(bool bOn)
        {
            // The virtual hook state is modelled as IVOIPCall.Active; when HostCommand isn't an
            // IVOIPCall, the request is ignored without logging.
            IVOIPCall voipCall = this._device.HostCommand as IVOIPCall;
            if (voipCall != null)
            {
                voipCall.Active = bOn;
            }
        }

        /// <summary>
        /// SuppressDialTone
        /// </summary>
        public void SuppressDialTone(bool bOn)
        {
            // Only a debug line is written; nothing reaches HostCommand.
            LogWriter.Debug("SuppressDialTone Not Implemented for VirtualDevice");
        }

        /// <summary>
        /// Retrieve last dialed key
        /// </summary>
        public int DialedKey
        {
            get
            {
                // The value starts at 0, so a caller can't tell a host command without
                // IHostCommandExt from one whose last dialed key really is 0.
                int dialKey = 0;
                IHostCommandExt hostCommandExt = this._device.HostCommand as IHostCommandExt;
                if (hostCommandExt != null)
                {
                    dialKey = hostCommandExt.DialedKey;
                }
                return dialKey;
            }
        }

        /// <summary>
        /// SetActiveLink
        /// </summary>
        public bool SetActiveLink(LineType lineType, bool bActive)
        {
            // Returns false without contacting HostCommand, so callers see every link request as
            // failed.
            LogWriter.Debug("SetActiveLink Not Implemented for VirtualDevice");
            return false;
        }

        /// <summary>
        /// IsLineActive
        /// </summary>
        public bool IsLineActive(LineType lineType)
        {
            // The default is false, so a host command without IHostCommandExt reports every line
            // type as inactive.
            bool lineActive = false;
            IHostCommandExt hostCommandExt = this._device.HostCommand as IHostCommandExt;
            if (hostCommandExt != null)
            {
                lineActive = hostCommandExt.IsLineActive(lineType);
            }
            return lineActive;
        }

        /// <summary>
        /// Hold
        /// </summary>
        public bool Hold(LineType lineType, bool bHold)
        {
            // The result is what IHostCommandExt.Hold returns, or false when the interface is
            // missing, so false alone doesn't tell the caller which case happened.
            bool lineHold = false;
            IHostCommandExt hostCommandExt = this._device.HostCommand as IHostCommandExt;
            if (hostCommandExt != null)
            {
                lineHold = hostCommandExt.Hold(lineType, bHold);
            }
            return lineHold;
        }

        /// <summary>
        /// GetHoldState
        /// </summary>
        public bool GetHoldState(LineType lineType)
        {
            // Without IHostCommandExt, every line reads as not on hold, even right after a
            // Hold(line, true) call.
            bool lineHold = false;
            IHostCommandExt hostCommandExt = this._device.HostCommand as IHostCommandExt;
            if (hostCommandExt != null)
            {
                lineHold = hostCommandExt.GetHoldState(lineType);
            }
            return lineHold;
        }

        /// <summary>
        /// AudioLinkState
        /// </summary>
        public AudioLinkState AudioLinkState
        {
            get
            {
                LogWriter.Debug("AudioLinkState Not Implemented for VirtualDevice");
                // AudioIdle is reported rather than an unknown value, so callers treat the virtual
                // link as idle.
                return AudioLinkState.AudioIdle;
            }
        }

        /// <summary>
        /// AudioLocation
        /// </summary>
        public AudioLocation AudioLocation
        {
            get
            {
                LogWriter.Debug("AudioLocation Not Implemented for VirtualDevice");
                // Unknown is returned on every read, so callers get no audio location from a
                // virtual device.
                return AudioLocation.Unknown;
            }
        }
        #endregion

        #region Events

        /// <summary>
        /// HeadsetButtonPressed
        /// </summary>
        public event DeviceListenerEventHandler HeadsetButtonPressed;

        public void OnHeadsetButtonPressed(DeviceListenerEventArgs e)
        {
            // The null check skips the raise when no handler is subscribed; subscribers get this
            // listener as sender, not the device.
            if (HeadsetButtonPressed != null)
            {
                HeadsetButtonPressed(this, e);
            }
        }

        /// <summary>
        /// HeadsetStateChanged
        /// </summary>
        public event DeviceListenerEventHandler HeadsetStateChanged;

        public void OnHeadsetStateChanged(DeviceListenerEventArgs e)
        {
            if (HeadsetStateChanged != null)
            {
                // This follows the same raise pattern as OnHeadsetButtonPressed; nothing in this
                // class calls it, so subscribers hear of state changes only when an outside caller
                // supplies the event args.
                HeadsetStateChanged(this, e);
            }
        }

        /// <summary>
        /// BaseButtonPressed
        /// </summary>
        public event DeviceListenerEventHandler BaseButtonPressed;

        public void OnBaseButtonPressed(DeviceListenerEventArgs e)
        {
            if (BaseButtonPressed != null)
            {
                // Base button presses reach subscribers only through this method, in the same way.
                BaseButtonPressed(this, e);
            }
        }

        /// <summary>
        /// BaseStateChanged
        /// </summary>
        public event DeviceListenerEventHandler BaseStateChanged;

        public void OnBaseStateChanged(DeviceListenerEventArgs e)
        {
            if (BaseStateChanged != null)
            {
                // Base state changes are raised with the caller's args passed through unchanged.
                BaseStateChanged(this, e);
            }
        }

        /// <summary>
        /// ATDStateChanged
        /// </summary>
        public event DeviceListenerEventHandler ATDStateChanged;

        public void OnATDStateChanged(DeviceListenerEventArgs e)
        {
            if (ATDStateChanged != null)
            {
                // The args are handed to subscribers exactly as received; this class doesn't
                // inspect them.
                ATDStateChanged(this, e);
            }
        }

        #endregion Events

        #region IDisplayDeviceEventListener Members

        /// <summary>
        /// SetLocale
        /// </summary>
        public bool SetLocale(int lcid)
        {
            // Each display-device setter in this region only logs and returns false, leaving
            // HostCommand untouched, so callers see every one as failed.
            LogWriter.Debug("SetLocale Not Implemented for VirtualDevice");
            return false;
        }

        /// <summary>
        /// SetPresence
        /// </summary>
        public bool SetPresence(DDSoftphoneID spID, DDPresence presence)
        {
            LogWriter.Debug("SetPresence Not Implemented for VirtualDevice");
            return false;
        }

        /// <summary>
        /// SetDefaultSoftphone
        /// </summary>
        public bool SetDefaultSoftphone(DDSoftphoneID spID)
        {
            LogWriter.Debug("SetDefaultSoftphone Not Implemented for VirtualDevice");
            return false;
        }

        /// <summary>
        /// SetDateTime
        /// </summary>
        public bool SetDateTime(DateTime dt)
        {
            LogWriter.Debug("SetDateTime Not Implemented for VirtualDevice");
            return false;
        }

        /// <summary>
        /// SetDateTimeFormat
        /// </summary>
        public bool SetDateTimeFormat(string culture)
        {
            LogWriter.Debug("SetDateTimeFormat Not Implemented for VirtualDevice");
            return false;
        }

        /// <summary>
        /// SetSoftphoneName
        /// </summary>
        public bool SetSoftphoneName(DDSoftphoneID spID, string spName)
        {
            LogWriter.Debug("SetSoftphoneName Not Implemented for VirtualDevice");
            return false;
        }

        /// <summary>
        /// SetMultiCallState
        /// </summary>
        public bool SetMultiCallState(Collection<IDisplayDeviceCall> ddCall)
        {
            LogWriter.Debug("SetMultiCallState Not Implemented for VirtualDevice");
            return false;
        }

        /// <summary>
        /// SoftphoneID
        /// </summary>
        public DDSoftphoneID SoftphoneID
        {
            get
            {
                LogWriter.Debug("SoftphoneID Not Implemented for VirtualDevice");
                // This is a fixed default, like the other getters in this region; the debug line
                // is written on every read.
                return DDSoftphoneID.None;
            }
        }

        /// <summary>
        /// MakeCallName
        /// </summary>
        public string MakeCallName
        {
            get
            {
                LogWriter.Debug("MakeCallName Not Implemented for VirtualDevice");
                // The literal "unknown" is returned rather than null or an empty string, so
                // callers can use the value directly without a null check.
                return "unknown";
            }
        }
        #endregion
    }
}
