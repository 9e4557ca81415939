/*
 * Declares a COM-hidden handler with plain EventArgs; UserData raises ChangeEvent through it.
 */
namespace vellaTra
{
    using System;
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void ChangeEventHandler(object sender, EventArgs e);
}
