using System.Runtime.InteropServices;

namespace rensano
{
	/// <summary>
	/// Non-COM-visible handler whose signature must match ConnectionError exactly.
	/// </summary>
	[ComVisible(false)]
	public delegate void _IExtensionItemEvents_ConnectionErrorEventHandler(int Type, int Code);
}
