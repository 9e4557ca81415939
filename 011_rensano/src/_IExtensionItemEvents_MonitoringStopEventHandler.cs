/*
 * Managed handler matching MonitoringStop's single BSTR parameter; ComVisible(false) hides it from
 * COM.
 */
using System.Runtime.InteropServices;

namespace rensano
{
	[ComVisible(false)]
	public delegate void _IExtensionItemEvents_MonitoringStopEventHandler([MarshalAs(UnmanagedType.BStr)] string Ext);
}
