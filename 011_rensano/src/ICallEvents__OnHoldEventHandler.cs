/*
 * Handler matching _ICallEvents.OnHold, which takes no arguments; hidden from COM.
 */
namespace rensano
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void _ICallEvents_OnHoldEventHandler();
}
