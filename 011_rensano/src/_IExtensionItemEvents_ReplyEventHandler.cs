/*
 * Managed handler matching Reply, with both BSTR strings in the interface's order.
 */
using System.Runtime.InteropServices;

namespace rensano
{
	[ComVisible(false)]
	public delegate void _IExtensionItemEvents_ReplyEventHandler([MarshalAs(UnmanagedType.BStr)] string Method, [MarshalAs(UnmanagedType.BStr)] string ReturnCode);
}
