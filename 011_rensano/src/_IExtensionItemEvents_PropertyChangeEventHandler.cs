/*
 * Managed handler matching PropertyChange's two int parameters in the same order.
 */
using System.Runtime.InteropServices;

namespace rensano
{
	[ComVisible(false)]
	public delegate void _IExtensionItemEvents_PropertyChangeEventHandler(int Property, int Value);
}
