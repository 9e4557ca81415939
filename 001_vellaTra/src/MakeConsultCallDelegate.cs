/*
 * Declares a COM-hidden callback with destination and names, matching IBlfEvents.MakeConsultCall.
 */
namespace vellaTra
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void MakeConsultCallDelegate(string DestNo, string firstname, string lastname);
}
