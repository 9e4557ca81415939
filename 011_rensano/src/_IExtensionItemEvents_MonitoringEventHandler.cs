/*
 * Managed handler matching Monitoring's single BSTR parameter; ComVisible(false) hides it from
 * COM.
 */
using System.Runtime.InteropServices;

namespace rensano
{
	[ComVisible(false)]
	public delegate void _IExtensionItemEvents_MonitoringEventHandler([MarshalAs(UnmanagedType.BStr)] string Ext);
}
