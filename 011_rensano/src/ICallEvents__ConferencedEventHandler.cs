/*
 * Handler matching _ICallEvents.Conferenced, which takes no arguments; hidden from COM.
 */
namespace rensano
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void _ICallEvents_ConferencedEventHandler();
}
