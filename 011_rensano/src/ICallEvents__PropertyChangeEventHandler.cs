/*
 * Handler matching _ICallEvents.PropertyChange: two ints, property and value; hidden from COM.
 */
namespace rensano
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void _ICallEvents_PropertyChangeEventHandler(int Property, int Value);
}
