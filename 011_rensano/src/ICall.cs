/*
 * Lets .NET code drive a COM call object through the runtime's interop; no member has a managed
 * body, so every call is forwarded to the COM object behind the reference. String arguments travel
 * as BSTRs, the get_ members take an int field selector, and the other operations take nothing or
 * an int. The interface is dual, so early-bound calls use vtable slots in declared order and
 * late-bound calls use the DispIds; both the member order and each id must match the component.
 */
namespace rensano
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    /// <summary>
    /// ComImport with a Guid means the runtime supplies no implementation; casting a COM object to
    /// ICall makes a QueryInterface for this IID, and it throws InvalidCastException if the object
    /// does not expose it.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("9C9E8883-675C-11D2-ABCA-00600872ED86")]
    public interface ICall
    {
        /// <summary>
        /// The first member is DispId 4; inserting or moving a member shifts every later vtable
        /// slot for early-bound callers.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(4)]
        void Clear();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(5)]
        void Dial([In, MarshalAs(UnmanagedType.BStr)] string DialableAddress);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(6)]
        void Answer();
        /// <summary>
        /// The SpecialName get_ members are parameterized property getters, which C# can only write
        /// as methods; Field is handed straight to the component as the property's index.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(7)]
        string get_OriginalCalledAddress(int Field);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(8)]
        string get_CurrentAddress(int Field);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(9)]
        string get_AlertingAddress(int Field);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(13)]
        string get_ConsultationAddress(int Field);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(14)]
        string get_RedirectedAddress(int Field);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(15)]
        void Hold();
        /// <summary>
        /// Ids switch to hex here: 0x10 is 16, following Hold's 15, and the run goes on to 0x1c
        /// (28); DialVM uses decimal 30 and RecordOnLine 0x20 (32), so check both bases before
        /// adding an id.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x10)]
        void Reconnect();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x11)]
        void ConsultationCall([In, MarshalAs(UnmanagedType.BStr)] string DialableAddress);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x12)]
        void SwapHold();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x13)]
        void Transfer(int CrefConsult);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x14)]
        void Conference(int CrefConsult);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x15)]
        void Deflect([In, MarshalAs(UnmanagedType.BStr)] string DialableAddress);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x16)]
        void Intrude();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x17)]
        void CallBack();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x18)]
        void Park();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x19)]
        void CancelConference();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x1a)]
        void CancelConsultation();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x1b)]
        void BlindTransfer([In, MarshalAs(UnmanagedType.BStr)] string DialableAddress);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x1c)]
        void GenerateDTMFDigits([In, MarshalAs(UnmanagedType.BStr)] string DTMFDigits);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(30)]
        void DialVM([In, MarshalAs(UnmanagedType.BStr)] string vm, [In, MarshalAs(UnmanagedType.BStr)] string Ext, [In, MarshalAs(UnmanagedType.BStr)] string pwd);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x20)]
        void RecordOnLine(int mode);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x21)]
        void DialDigits([In, MarshalAs(UnmanagedType.BStr)] string DialableDigits);
    }
}
