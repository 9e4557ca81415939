/*
 * Declares a COM-imported class identified by its Guid: the runtime forwards each extern
 * InternalCall member to the COM object, and HookOnEvent and HookOffEvent come from the
 * _IHandSetEvents source interface.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace brimefen
{
    /// <summary>
    /// The source interface name ends in two null characters, the terminator ComSourceInterfaces
    /// expects, and FCanCreate lets callers create instances with new.
    /// </summary>
    [ComSourceInterfaces("brimefen._IHandSetEvents\0\0")]
    [Guid("6457F9F2-C75C-11D3-BA8B-0008C7EAB200")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class HandSetClass : IHandSet, HandSet, _IHandSetEvents_Event
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        public virtual extern void ReleaseCapture();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2)]
        public virtual extern void Capture(int hWnd, int port);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [SpecialName]
        [DispId(5)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_NamePortDevice(short port);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        public virtual extern void OffHookHandset();

        [DispId(7)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void OnHookHandset();

        [DispId(10)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void CaptureExt(int hWnd, int port, int usbDevice);

        [DispId(12)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void NotifyRingingState(int incoming);

        /// <summary>
        /// IHandSet declares no member with DispId 3, so Installed is reached through this class.
        /// </summary>
        [DispId(3)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int Installed(int port);

        public virtual extern event _IHandSetEvents_HookOnEventHandler HookOnEvent;
        public virtual extern event _IHandSetEvents_HookOffEventHandler HookOffEvent;
    }
}
