/*
 * Handler matching _ICallEvents.Alerting: one BSTR address, hidden from COM.
 */
namespace rensano
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void _ICallEvents_AlertingEventHandler([In, MarshalAs(UnmanagedType.BStr)] string AlertingAddress);
}
