/*
 * Declares a COM-hidden callback receiving a supervision Device and a site GUID string.
 */
namespace vellaTra
{
    using ValtaZa.Supervision;
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DelegateAddUserControlThreaded(Device CurrentDevice, string SiteGuid);

}
