using System.Runtime.InteropServices;

namespace brimefen
{
    /// <summary>
    /// Handler for the HookOn event.
    /// </summary>
    [ComVisible(false)]
    public delegate void _IHandSetEvents_HookOnEventHandler();
}
