/*
 * Declares a COM-hidden handler with sender, destination number, first and last name.
 */
namespace vellaTra
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void ConsultationCallEventHandler(object sender, string DestNo, string firstname, string lastname);
}
