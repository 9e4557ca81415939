/*
 * Declares a COM-hidden event handler taking a sender and AssistantChangingEventArgs.
 */
namespace vellaTra
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void AssistantChangingEventHandler(object sender, AssistantChangingEventArgs e);
}
