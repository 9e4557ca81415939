using System.Runtime.InteropServices;

namespace brimefen
{
    /// <summary>
    /// Hidden from the type library; handler for the HookOff event.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ComVisible(false)]
    public delegate void _IHandSetEvents_HookOffEventHandler();
}
