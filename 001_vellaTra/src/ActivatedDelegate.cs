/*
 * Declares a parameterless callback type, hidden from COM, returning nothing.
 */
namespace vellaTra
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void ActivatedDelegate();
}
