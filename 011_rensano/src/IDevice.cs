/*
 * Exposes a COM device interface whose property accessors all take the device id dID as their
 * index, so one object serves several devices and each read or write names its target. The getter
 * and setter of a property share a DispId, as a dispatch get/put pair does, while ForwardMode and
 * ForwardAddress have getters only. Monitor and MonitorStop take the id as a plain DeviceID
 * argument instead of as a property index.
 */
namespace rensano
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("701C8C61-4FC9-11D3-BA67-0008C7EAB200")]
    public interface IDevice
    {
        /// <summary>
        /// get_Name and set_Name both carry DispId 2: dispatch callers tell them apart by get or
        /// put, while the vtable gives each its own slot in declared order, getter first.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2), SpecialName]
        string get_Name(int dID);
        [DispId(2), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void set_Name(int dID, [In, MarshalAs(UnmanagedType.BStr)] string pVal);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(3)]
        int get_Key(int dID);
        [DispId(3), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void set_Key(int dID, [In] int pVal);
        [DispId(4), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int get_ForwardMode(int dID);
        /// <summary>
        /// get_ForwardAddress takes two indexes, the device id and a field selector, both handed
        /// straight to the component.
        /// </summary>
        [DispId(5), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        string get_ForwardAddress(int dID, int Field);
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(6)]
        string get_UserInfos(int dID, int Field);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(6), SpecialName]
        void set_UserInfos(int dID, int Field, [MarshalAs(UnmanagedType.BStr), In] string pVal);
        [DispId(7), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int get_DeviceType(int dID);
        [DispId(7), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void set_DeviceType(int dID, [In] int pVal);
        [DispId(8), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Monitor(int DeviceID);
        [DispId(9), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void MonitorStop(int DeviceID);
        [DispId(10), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int get_State(int dID);
        [DispId(10), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void set_State(int dID, [In] int pVal);
    }
}
