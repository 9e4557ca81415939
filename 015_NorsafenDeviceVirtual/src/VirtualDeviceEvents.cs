using Norsafen.Device.Common;
using Norsafen.Device.Hydra;

namespace Norsafen.Device.Virtual
{
    /// <summary>
    /// Basic event object for a virtual device, exposing only IDeviceEvents. Use
    /// VirtualDeviceEventExt when the extended event set is needed; both share the same base
    /// behaviour.
    /// </summary>
    public class VirtualDeviceEvent : BaseVirtualDeviceEvent, IDeviceEvents
    {
        #region constructor

        /// <summary>
        /// Create basic type for virtual device.
        /// </summary>
        /// <param name="device"></param>
        public VirtualDeviceEvent(IDevice device)
            : base(device)
        {
        }
        #endregion
    }

    /// <summary>
    /// Use event for base virtual device that will generate a event when state change such as button press, volume etc.
    /// </summary>
    public class VirtualDeviceEventExt : BaseVirtualDeviceEvent, IDeviceEventsExt
    {
        #region constructor

        /// <summary>
        /// Create Virtual device event for all type of virtual device type
        /// </summary>
        /// <param name="device"></param>
        public VirtualDeviceEventExt(IDevice device)
            : base(device)
        {
        }
        #endregion
    }

    /// <summary>
    /// Class to handle mobile presence events
    /// </summary>
    public class VirtualMobilePresenceEvent : BaseVirtualDeviceEvent, IDeviceEvents, IMobilePresenceEvents
    {
        /// <summary>
        /// Create Virtual device event for MobilePresence type
        /// </summary>
        /// <param name="device"></param>
        public VirtualMobilePresenceEvent(IDevice device)
            : base(device)
        {
        }
    }

    /// <summary>
    /// Use for Savi virtual device to support audio sense events
    /// </summary>
    public class VirtualSaviAudioSenseEvent : BaseVirtualDeviceEvent, ISaviEvents, IDeviceEventsExt, IAudioSenseEvents
    {
        /// <summary>
        /// Create Virtual device event for SAVI Sense
        /// </summary>
        /// <param name="device"></param>
        public VirtualSaviAudioSenseEvent(IDevice device)
            : base(device)
        {
        }
    }

    /// <summary>
    /// Use for base virtual device to support base, audio sense and mobile presence events
    /// </summary>
    public class VirtualBaseDeviceEvent : BaseVirtualDeviceEvent, IBaseEvents, IDeviceEventsExt, IAudioSenseEvents, IMobilePresenceEvents
    {
        /// <summary>
        /// Create Virtual device event for base devices
        /// </summary>
        /// <param name="device"></param>
        public VirtualBaseDeviceEvent(IDevice device)
            : base(device)
        {
        }
    }
}
