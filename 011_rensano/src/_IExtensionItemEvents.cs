/*
 * Declares a dispatch-only COM event interface, imported rather than implemented in managed code.
 * Because the interface type is InterfaceIsIDispatch, the COM side calls each member through
 * IDispatch by its DispId rather than by vtable slot. String arguments cross as BSTR.
 */
using System.Runtime.InteropServices;

namespace rensano
{
	[global::System.Runtime.InteropServices.TypeLibType(TypeLibTypeFlags.FDispatchable)]
	[global::System.Runtime.InteropServices.Guid("37629138-5F51-11D2-ABC1-00600872ED86")]
	[global::System.Runtime.InteropServices.ComImport]
	[global::System.Runtime.InteropServices.InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	public interface _IExtensionItemEvents
	{
		/// <summary>
		/// Dispatch routing depends only on these DispId numbers, not on declaration order, so
		/// changing a number sends that event to a different member. InternalCall leaves each body
		/// to the runtime.
		/// </summary>
		[global::System.Runtime.InteropServices.DispId(1)]
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void Monitoring([MarshalAs(UnmanagedType.BStr)] string Ext);

		[global::System.Runtime.InteropServices.DispId(2)]
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void MonitoringStop([MarshalAs(UnmanagedType.BStr)] string Ext);

		/// <summary>
		/// Both parameters are BSTR strings, passed in the order shown.
		/// </summary>
		[global::System.Runtime.InteropServices.DispId(3)]
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void Reply([MarshalAs(UnmanagedType.BStr)] string Method, [MarshalAs(UnmanagedType.BStr)] string ReturnCode);

		[global::System.Runtime.InteropServices.DispId(4)]
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void NewCall(int Cref);

		[global::System.Runtime.InteropServices.DispId(5)]
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void PropertyChange(int Property, int Value);

		[global::System.Runtime.InteropServices.DispId(6)]
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void ConnectionError(int Type, int Code);
	}
}
