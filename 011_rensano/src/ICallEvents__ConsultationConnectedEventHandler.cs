/*
 * Handler matching _ICallEvents.ConsultationConnected: one BSTR address, hidden from COM.
 */
namespace rensano
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void _ICallEvents_ConsultationConnectedEventHandler([In, MarshalAs(UnmanagedType.BStr)] string ConsultationAddress);
}
