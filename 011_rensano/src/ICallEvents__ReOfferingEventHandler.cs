/*
 * Handler matching _ICallEvents.ReOffering, which takes no arguments; hidden from COM.
 */
namespace rensano
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void _ICallEvents_ReOfferingEventHandler();
}
