/*
 * Declares a COM-hidden callback with an int state, matching IUserControlEvents.StateChangedEvent.
 */
namespace vellaTra
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void StateChangedEventHandler(int State);
}
