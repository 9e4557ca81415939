using System.Runtime.InteropServices;

namespace brimefen
{
    /// <summary>
    /// Coclass interface of the handset object: what callers declare and create (New HandSet makes a
    /// HandSetClass). It adds Installed, which IHandSet does not carry.
    /// </summary>
    [ComImport()]
    [Guid("6457F9F1-C75C-11D3-BA8B-0008C7EAB200")]
    [CoClass(typeof(HandSetClass))]
    public interface HandSet : IHandSet, _IHandSetEvents_Event
    {
        /// <summary>
        /// Nonzero when a handset is present on the port (-1: any port). The component's DispId for
        /// it is not known from its callers; 3 is the first free one.
        /// </summary>
        [DispId(3)]
        int Installed(int port);
    }

    /// <summary>
    /// Event side of the handset: the hook events as callers handle them.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ComVisible(false)]
    public interface _IHandSetEvents_Event
    {
        event _IHandSetEvents_HookOnEventHandler HookOnEvent;
        event _IHandSetEvents_HookOffEventHandler HookOffEvent;
    }
}
