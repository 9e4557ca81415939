using System.Runtime.InteropServices;

namespace rensano
{
	/// <summary>
	/// Hidden, non-COM-visible handler whose signature must match ConnectionError exactly.
	/// </summary>
	[ComVisible(false)]
	[global::System.Runtime.InteropServices.TypeLibType(TypeLibTypeFlags.FHidden)]
	public delegate void _IExtensionItemEvents_ConnectionErrorEventHandler(int Type, int Code);
}
