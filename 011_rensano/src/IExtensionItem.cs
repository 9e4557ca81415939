/*
 * Exposes a COM extension interface for monitoring extensions by string, picking up or unparking
 * by dialable address, setting forwarding and translating numbers. Several methods return data
 * through ref parameters instead of a return value: the two Translate methods fill DialableNumber
 * and CanonicalNumber, and GetLastConnectionError fills a type, a code and a report. The read-only
 * properties at the end come after all methods in vtable order.
 */
namespace rensano
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("37629131-5F51-11D2-ABC1-00600872ED86")]
    public interface IExtensionItem
    {
        /// <summary>
        /// This Monitor is keyed by an extension string plus login and password strings, unlike
        /// IDevice.Monitor, which takes an int id.
        /// </summary>
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Monitor([In, MarshalAs(UnmanagedType.BStr)] string Ext, [In, MarshalAs(UnmanagedType.BStr)] string login, [In, MarshalAs(UnmanagedType.BStr)] string pwd);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)]
        void MonitorStop([In, MarshalAs(UnmanagedType.BStr)] string Ext);
        [DispId(4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Pickup([In, MarshalAs(UnmanagedType.BStr)] string DialableAddress);
        [DispId(5), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void UnPark([In, MarshalAs(UnmanagedType.BStr)] string DialableAddress);
        [DispId(6), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Forward(int ForwardMode, [MarshalAs(UnmanagedType.BStr), In] string ForwardAddress, int Delay);
        /// <summary>
        /// strToDial goes in by value; DialableNumber and CanonicalNumber are ref BSTRs, so C#
        /// requires the caller to assign them first, and the translated values are read from the
        /// same variables after the call.
        /// </summary>
        [DispId(13), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void TranslateNumber([In, MarshalAs(UnmanagedType.BStr)] string strToDial, [MarshalAs(UnmanagedType.BStr)] ref string DialableNumber, [MarshalAs(UnmanagedType.BStr)] ref string CanonicalNumber, int iTranslateOption);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(14)]
        string get_LineName(int iLine);
        /// <summary>
        /// All three arguments are ref, so the component can overwrite the caller's variables; read
        /// the error type, code and report after the call returns.
        /// </summary>
        [DispId(0x17), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetLastConnectionError(ref int Type, ref int Code, [MarshalAs(UnmanagedType.BStr)] ref string Report);
        [DispId(0x1a), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void CstaAddressRecord([In, MarshalAs(UnmanagedType.BStr)] ref string pVal, [In] ref int pVal2);
        [DispId(0x1b), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void VoIpAddressRecord([In, MarshalAs(UnmanagedType.BStr)] ref string pVal, [In] ref int pVal2);
        [DispId(0x1c), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void TranslateCanonicalNumber([In, MarshalAs(UnmanagedType.BStr)] string strToDial, [MarshalAs(UnmanagedType.BStr)] ref string DialableNumber, [MarshalAs(UnmanagedType.BStr)] ref string CanonicalNumber, int iTranslateOption);
        [DispId(0x1f), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetCountryCode(int newVal);
        /// <summary>
        /// Dialing-location settings, the result of the last translation and whether the code given
        /// to SetCountryCode is a country code. The component's DispIds for these are not known
        /// from the callers; they take free ids.
        /// </summary>
        [DispId(7)]
        string TelephonyOutsideAccess { [return: MarshalAs(UnmanagedType.BStr)] get; }
        [DispId(8)]
        string TelephonyCountryCode { [return: MarshalAs(UnmanagedType.BStr)] get; }
        [DispId(9)]
        string TelephonylongDistanceAccess { [return: MarshalAs(UnmanagedType.BStr)] get; }
        [DispId(10)]
        string TelephonyAreaCode { [return: MarshalAs(UnmanagedType.BStr)] get; }
        [DispId(11)]
        string DialableString { [return: MarshalAs(UnmanagedType.BStr)] get; }
        /// <summary>
        /// With no MarshalAs, this bool uses the COM interop default, VARIANT_BOOL, not a four-byte
        /// Win32 BOOL.
        /// </summary>
        [DispId(32)]
        bool IsCountryCode { get; }
    }
}
