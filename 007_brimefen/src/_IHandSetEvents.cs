/*
 * Declares the dispinterface for hook callbacks, matched by IDispatch on DispId 1 for HookOn and 2
 * for HookOff.
 */
using System;
using System.Runtime.InteropServices;

namespace brimefen
{
    [Guid("6457F9F3-C75C-11D3-BA8B-0008C7EAB200")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _IHandSetEvents
    {
        [DispId(1)]
        void HookOn();
        [DispId(2)]
        void HookOff();
    }
}
