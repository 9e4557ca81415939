/*
 * Exposes a dispatch-only COM interface of call notifications, with DispIds running without gaps
 * from 1 to 17, and each member is mirrored by an _ICallEvents_*EventHandler delegate with the
 * same parameters. InterfaceType 2 is InterfaceIsIDispatch, so members are reached only through
 * IDispatch.Invoke by id: each id must match the component's, and member order carries no meaning.
 * String arguments arrive as BSTRs; Cleared also carries an int reason, and Reply carries two
 * strings.
 */
namespace rensano
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    /// <summary>
    /// TypeLibType 0x1000 is FDispatchable alone, without the FDual flag that ICall carries.
    /// </summary>
    [TypeLibType((short) 0x1000), ComImport, Guid("9C9E8885-675C-11D2-ABCA-00600872ED86"), InterfaceType((short) 2)]
    public interface _ICallEvents
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)]
        void Offering([In, MarshalAs(UnmanagedType.BStr)] string OriginalCallerAddress);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)]
        void Alerting([In, MarshalAs(UnmanagedType.BStr)] string AlertingAddress);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)]
        void Cleared([In, MarshalAs(UnmanagedType.BStr)] string ClearedAddress, int Reason);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(4)]
        void Connected([In, MarshalAs(UnmanagedType.BStr)] string ConnectedAddress);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(5)]
        void Reply([In, MarshalAs(UnmanagedType.BStr)] string Method, [In, MarshalAs(UnmanagedType.BStr)] string ReturnCode);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(6)]
        void OnHold();
        /// <summary>
        /// PropertyChange has the same (int Property, int Value) shape as
        /// _IACTEvents.PropertyChange but sits at DispId 7 here instead of 1.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(7)]
        void PropertyChange(int Property, int Value);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(8)]
        void OnHoldForConsultation();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(9)]
        void Reconnected([In, MarshalAs(UnmanagedType.BStr)] string ConnectedAddress);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(10)]
        void ConsultationAlerting([In, MarshalAs(UnmanagedType.BStr)] string ConsultationAddress);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(11)]
        void ConsultationConnected([In, MarshalAs(UnmanagedType.BStr)] string ConsultationAddress);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(12)]
        void ConsultationOnHold();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(13)]
        void Conferenced();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(14)]
        void NewConnected([In, MarshalAs(UnmanagedType.BStr)] string NewConnectedAddress);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(15)]
        void ReOffering();
        /// <summary>
        /// DispIds 0x10 and 0x11 are 16 and 17, continuing the run after ReOffering's 15.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x10)]
        void ReCalling([In, MarshalAs(UnmanagedType.BStr)] string OriginalCalledAddress);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x11)]
        void ConsultationCleared();
    }
}
