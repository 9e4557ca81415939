/*
 * Handler matching _IDeviceEvents.StateChange: device id and state as ints; hidden from COM.
 */
namespace rensano
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void _IDeviceEvents_StateChangeEventHandler(int dID, int State);
}
