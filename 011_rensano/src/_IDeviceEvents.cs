/*
 * Dispatch-only interface with one StateChange(dID, State) member at DispId 1, matching
 * _IDeviceEvents_StateChangeEventHandler; both values pass as plain ints.
 */
namespace rensano
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [Guid("701C8C63-4FC9-11D3-BA67-0008C7EAB200"), TypeLibType((short) 0x1000), ComImport, InterfaceType((short) 2)]
    public interface _IDeviceEvents
    {
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void StateChange(int dID, int State);
    }
}
