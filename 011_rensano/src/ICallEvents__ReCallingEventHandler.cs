/*
 * Handler matching _ICallEvents.ReCalling: one BSTR called address, hidden from COM.
 */
namespace rensano
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void _ICallEvents_ReCallingEventHandler([In, MarshalAs(UnmanagedType.BStr)] string OriginalCalledAddress);
}
