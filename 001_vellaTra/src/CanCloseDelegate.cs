/*
 * Declares a COM-hidden callback whose ref bool lets handlers change bCloseAllowed.
 */
namespace vellaTra
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void CanCloseDelegate(ref bool bCloseAllowed);
}
