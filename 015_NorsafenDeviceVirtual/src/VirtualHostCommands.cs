using Norsafen.Device.Common;
using Norsafen.Device.Hydra;

namespace Norsafen.Device.Virtual
{
    /// <summary>
    /// For Client Apps to send Host initiative to the Devices
    /// </summary>
    public class VirtualHostCommand : BaseVirtualHostCommand, IHostCommand
    {
        /// <summary>
        /// Create a new instance of host command, which will send command to the Virtual device
        /// </summary>
        /// <param name="device"></param>
        public VirtualHostCommand(IDevice device)
            : base(device)
        {
        }
    }

    /// <summary>
    /// For Client Apps to send Host initiative to the Devices
    /// </summary>    
    public class VirtualHostCommandExt : BaseVirtualHostCommand, IHostCommandExt
    {
        /// <summary>
        /// Create a new instance of host command, which will send command to the Virtual device
        /// </summary>
        /// <param name="device"></param>
        public VirtualHostCommandExt(IDevice device)
            : base(device)
        {
        }
    }

    /// <summary>
    /// For Client Apps to send Host initiative to the Devices
    /// </summary>    
    public class VirtualHostCommandDisplay : BaseVirtualHostCommand, IHostCommandExt, IDisplayDeviceCommand
    {
        /// <summary>
        /// Create a new instance of host command, which will send command to the Virtual device
        /// </summary>
        /// <param name="device"></param>
        public VirtualHostCommandDisplay(IDevice device)
            : base(device)
        {
        }
    }


    /// <summary>
    /// For Client Apps to send Host initiative to SAVi Devices
    /// </summary>    
    public class VirtualHostCommandSavi : BaseVirtualHostCommand, ISaviCommand, IDeviceSettings, IDFU, IHostCommandExt
    {
        /// <summary>
        /// Create a new instance of host command, which will send command to the Virtual device for Savi devices
        /// </summary>
        /// <param name="device"></param>
        public VirtualHostCommandSavi(IDevice device)
            : base(device)
        {
        }
    }


    /// <summary>
    /// For Client Apps to send Host initiative to the ADT Devices
    /// </summary>    
    public class VirtualHostCommandAdt : BaseVirtualHostCommand, IHostCommandExt, IATDCommand
    {
        /// <summary>
        /// Create a new instance of host command, which will send command to the Virtual device
        /// </summary>
        /// <param name="device"></param>
        public VirtualHostCommandAdt(IDevice device)
            : base(device)
        {
        }
    }

    /// <summary>
    /// For Client Apps to send Host initiative to the ADT Delphi Devices
    /// </summary>    
    public class VirtualHostCommandDelphi : BaseVirtualHostCommand, IHostCommandExt, IATDCommand, IDelphiCommand
    {
        /// <summary>
        /// Create a new instance of host command, which will send command to the Virtual device
        /// </summary>
        /// <param name="device"></param>
        public VirtualHostCommandDelphi(IDevice device)
            : base(device)
        {
        }
    }
}
