/*
 * Declares COM-hidden ListItemChangedEventHandler, taking a sender and ListItemChangedEventArgs.
 */
namespace vellaTra
{
    using System.Runtime.InteropServices;
    using System.Windows.Forms;

    [ComVisible(false)]
    public delegate void ListItemChangedEventHandler(object sender, ListItemChangedEventArgs e);
}
