/*
 * Declares a COM-hidden event handler taking a sender and SitePropertiesChangedEventArgs.
 */
namespace vellaTra
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void SitePropertiesChangedEventHandler(object sender, SitePropertiesChangedEventArgs e);
}
