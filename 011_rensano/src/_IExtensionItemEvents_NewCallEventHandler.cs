/*
 * Managed handler matching NewCall's single int parameter; ComVisible(false) hides it from COM.
 */
using System.Runtime.InteropServices;

namespace rensano
{
	[ComVisible(false)]
	public delegate void _IExtensionItemEvents_NewCallEventHandler(int Cref);
}
