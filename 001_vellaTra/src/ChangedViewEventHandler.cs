/*
 * Declares a COM-hidden event handler taking a sender and ChangedViewEventArgs.
 */
namespace vellaTra
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void ChangedViewEventHandler(object sender, ChangedViewEventArgs ve);
}
