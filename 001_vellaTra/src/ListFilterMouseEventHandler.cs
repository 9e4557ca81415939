/*
 * Declares a COM-hidden handler for WinForms mouse events: a sender plus MouseEventArgs.
 */
namespace vellaTra
{
    using System.Runtime.InteropServices;
    using System.Windows.Forms;

    [ComVisible(false)]
    public delegate void ListFilterMouseEventHandler(object sender, MouseEventArgs e);
}
