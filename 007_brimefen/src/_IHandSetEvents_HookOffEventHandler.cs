using System.Runtime.InteropServices;

namespace brimefen
{
    /// <summary>
    /// Handler for the HookOff event.
    /// </summary>
    [ComVisible(false)]
    public delegate void _IHandSetEvents_HookOffEventHandler();
}
