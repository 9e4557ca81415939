/*
 * Handler matching _ICallEvents.Reconnected: one BSTR address, hidden from COM.
 */
namespace rensano
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void _ICallEvents_ReconnectedEventHandler([In, MarshalAs(UnmanagedType.BStr)] string ConnectedAddress);
}
