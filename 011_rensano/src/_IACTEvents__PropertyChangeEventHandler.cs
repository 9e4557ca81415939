/*
 * Handler matching _IACTEvents.PropertyChange: two ints, property and value; hidden from COM.
 */
namespace rensano
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void _IACTEvents_PropertyChangeEventHandler(int Property, int Value);
}
