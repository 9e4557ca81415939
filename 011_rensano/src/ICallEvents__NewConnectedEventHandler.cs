/*
 * Handler matching _ICallEvents.NewConnected: one BSTR address, hidden from COM.
 */
namespace rensano
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void _ICallEvents_NewConnectedEventHandler([In, MarshalAs(UnmanagedType.BStr)] string NewConnectedAddress);
}
