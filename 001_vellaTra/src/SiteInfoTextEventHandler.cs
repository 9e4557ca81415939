/*
 * Declares a COM-hidden event handler taking a sender and SiteInfoTextEventArgs.
 */
namespace vellaTra
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void SiteInfoTextEventHandler(object sender, SiteInfoTextEventArgs e);
}
