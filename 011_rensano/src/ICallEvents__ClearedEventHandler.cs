/*
 * Handler matching _ICallEvents.Cleared: BSTR address plus int reason, hidden from COM.
 */
namespace rensano
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void _ICallEvents_ClearedEventHandler([In, MarshalAs(UnmanagedType.BStr)] string ClearedAddress, int Reason);
}
