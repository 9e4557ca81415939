/*
 * Handler matching _ICallEvents.ConsultationAlerting: one BSTR address, hidden from COM.
 */
namespace rensano
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void _ICallEvents_ConsultationAlertingEventHandler([In, MarshalAs(UnmanagedType.BStr)] string ConsultationAddress);
}
