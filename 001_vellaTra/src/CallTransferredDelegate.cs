/*
 * Declares a COM-hidden callback with caller and called numbers, matching
 * IBlfEvents.CallTransferred.
 */
namespace vellaTra
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void CallTransferredDelegate(string CallerNum, string CalledNum);
}
