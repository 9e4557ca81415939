/*
 * Handler matching _ICallEvents.Reply: two BSTRs, method and return code; hidden from COM.
 */
namespace rensano
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void _ICallEvents_ReplyEventHandler([In, MarshalAs(UnmanagedType.BStr)] string Method, [In, MarshalAs(UnmanagedType.BStr)] string ReturnCode);
}
