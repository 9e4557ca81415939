/*
 * Handler matching _ICallEvents.Offering: one BSTR caller address, hidden from COM.
 */
namespace rensano
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void _ICallEvents_OfferingEventHandler([In, MarshalAs(UnmanagedType.BStr)] string OriginalCallerAddress);
}
