/*
 * Bundles button, state and host-request interfaces as get-only properties behind one disposable
 * object.
 */
using System;


namespace Norsafen.Device.Virtual
{
    /// <summary>
    /// For internal use
    /// </summary>
    public interface IDeviceMock : IDisposable
    {
        IDeviceButton DeviceButton { get; }
        IDeviceState DeviceState { get; }
        IHostRequest HostRequest { get; }
    }
}
