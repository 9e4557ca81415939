/*
 * Declares the dual dispatch COM interface that Interop implements and that external processes
 * call once the object is registered. ComImport with the Guid attribute fixes the interface ID,
 * and strings cross the boundary as BSTRs. The method order fixes the vtable slots for early-bound
 * callers, and the DispId values identify each method for late-bound ones, so reordering methods
 * or changing an ID breaks existing clients.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace PIMPhony.ActPlugin
{
  [Guid("3CE36738-27D5-48EA-BFEA-FA24526F5E4A")]
  [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
  [ComImport]
  public interface _AbstractInterop
  {
    /// <summary>
    /// DispIds rise by one per method in declaration order, from this one to FieldDisplayName.
    /// </summary>
    [DispId(1610809344)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    void ExitApp();

    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [DispId(1610809345)]
    bool ActUIReady();

    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [DispId(1610809346)]
    [return: MarshalAs(UnmanagedType.BStr)]
    string GetActiveContact();

    /// <summary>
    /// Name and Phone are marshaled as in/out BSTRs, so callers pass them by reference; Interop
    /// reads them and does not assign them.
    /// </summary>
    [return: MarshalAs(UnmanagedType.BStr)]
    [DispId(1610809347)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    string CreateContact([In, MarshalAs(UnmanagedType.BStr), Out] ref string Name, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string Phone);

    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [DispId(1610809348)]
    void ShowContact([In, Out, MarshalAs(UnmanagedType.BStr)] ref string ID);

    [DispId(1610809349)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    void CloseContact([MarshalAs(UnmanagedType.BStr), In, Out] ref string ID);

    [return: MarshalAs(UnmanagedType.BStr)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [DispId(1610809350)]
    string ActDatabase();

    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [DispId(1610809351)]
    [return: MarshalAs(UnmanagedType.BStr)]
    string DbUser();

    /// <summary>
    /// short matches the Int16 state code that Interop stores and returns.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [DispId(1610809352)]
    short ActState();

    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [DispId(1610809353)]
    void ActStoreHistory([In, MarshalAs(UnmanagedType.BStr), Out] ref string ID, [In, Out] ref bool Incomming, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string Body);

    [DispId(1610809354)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [return: MarshalAs(UnmanagedType.BStr)]
    string FieldDisplayName([MarshalAs(UnmanagedType.BStr), In, Out] ref string FieldName);
  }
}
