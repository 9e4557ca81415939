/*
 * Dispatch-only interface with one PropertyChange(int, int) member at DispId 1, the same shape as
 * _IACTEvents_PropertyChangeEventHandler.
 */
namespace rensano
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [Guid("7358FE83-45C3-11D3-BA51-0008C7EAB200"), TypeLibType((short) 0x1000), ComImport, InterfaceType((short) 2)]
    public interface _IACTEvents
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)]
        void PropertyChange(int Property, int Value);
    }
}
