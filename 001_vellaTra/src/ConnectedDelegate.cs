/*
 * Declares a COM-hidden callback carrying a success flag, matching IBlfEvents.Connected.
 */
namespace vellaTra
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void ConnectedDelegate(bool bSuccess);
}
