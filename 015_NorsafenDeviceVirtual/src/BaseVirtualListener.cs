using Norsafen.Device.Common;

namespace Norsafen.Device.Virtual
{
    /// <summary>
    /// Virtual listener for device events.
    /// </summary>
    public class VirtualDeviceListener : BaseVirtualEventListener, IDeviceListener
    {
        /// <summary>
        /// Creates a listener bound to the given device. It adds no members beyond the base virtual
        /// event listener, so all listener behaviour comes from that base.
        /// </summary>
        public VirtualDeviceListener(IDevice device)
            : base(device)
        {
        }
    }

    /// <summary>
    /// Virtual listener for display devices.    
    /// </summary>
    public class VirtualDisplayDeviceListener : BaseVirtualEventListener, IDisplayDeviceListener, IDeviceListener
    {
        /// <summary>
        /// Virtual listener for display
        /// </summary>
        /// <param name="device"></param>
        public VirtualDisplayDeviceListener(IDevice device)
            : base(device)
        {
        }
    }    
}
