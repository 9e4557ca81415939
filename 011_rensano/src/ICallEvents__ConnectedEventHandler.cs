/*
 * Handler matching _ICallEvents.Connected: one BSTR address, hidden from COM.
 */
namespace rensano
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void _ICallEvents_ConnectedEventHandler([In, MarshalAs(UnmanagedType.BStr)] string ConnectedAddress);
}
