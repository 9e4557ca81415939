using System;

using Norsafen.Device.Common;

namespace Norsafen.Device.Virtual
{
    /// <summary>
    /// Virtual device attribute used in virtual device implementation
    /// </summary>
    public class VirtualDeviceAttribute : IDeviceAttribute, IDisposable
    {
        /// <summary>
        /// Backing fields for the capability properties. They stay at their default values until
        /// internal code assigns them, since the constructor sets nothing.
        /// </summary>
        DeviceCap capability;
        InputCaps inputCapability;
        OutputCaps outputCapability;
        FeatureCaps featureCapability;

        #region constructor

        /// <summary>
        /// Create an instance of virtual device attribute
        /// </summary>
        public VirtualDeviceAttribute()
        {
        }
        #endregion

        #region IDeviceAttribute Members

        /// <summary>
        /// Device Input capability
        /// </summary>
        public InputCaps Input
        {
            get
            {
                return inputCapability;
            }
            // Only code inside this assembly can set the capability, so client apps see a
            // read-only attribute.
            internal set
            {
                inputCapability = value;
            }
        }

        /// <summary>
        /// Device Output capability
        /// </summary>
        public OutputCaps Output
        {
            get
            {
                return outputCapability;
            }
            internal set
            {
                outputCapability = value;
            }
        }

        /// <summary>
        /// Device Feature capability
        /// </summary>
        public FeatureCaps Feature
        {
            get
            {
                return featureCapability;
            }
            internal set
            {
                featureCapability = value;
            }
        }

        /// <summary>
        /// Device Capability.
        /// </summary>
        public DeviceCap DeviceCap
        {
            get
            {
                return capability;
            }
            // Internal setter, like the other capabilities, so only this assembly decides what the
            // virtual device reports.
            internal set
            {
                capability = value;
            }
        }

        /// <summary>
        /// Virtual Device's hid device usage.  Always null for the virtual device.
        /// </summary>
        /// <param name="reportType">HID report type</param>
        /// <returns>device usage based on report type</returns>
        public DeviceUsage GetDeviceUsage(ReportType reportType)
        {
            // A virtual device has no HID reports, so callers must handle a null usage for every
            // report type.
            return null;
        }
        #endregion

        /// <summary>
        /// Dispose.  Does nothing
        /// </summary>
        public void Dispose()
        {
        }
    }
}
