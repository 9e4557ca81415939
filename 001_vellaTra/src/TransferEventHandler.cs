/*
 * Declares a COM-hidden handler with sender, alerting number and destination number strings.
 */
namespace vellaTra
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void TransferEventHandler(object sender, string strAlertingNumber, string strDestNumber);
}
