namespace AlreVio {
    using System.Runtime.InteropServices;
    /// <summary>
    /// Coclass interface of IPLanClass: the type callers declare; New IPLan() creates an IPLanClass.
    /// </summary>
    [ComImport()]
    [Guid("3E67133D-CB61-11D4-9FCF-0008C75AE30E")]
    [CoClass(typeof(IPLanClass))]
    public interface IPLan : IIPLan, _IIPLanEvents_Event {
    }
    /// <summary>
    /// Source interface of the IP-LAN object. It declares no events, as its sink helper and event
    /// provider handle none.
    /// </summary>
    [ComImport()]
    [Guid("3E67133F-CB61-11D4-9FCF-0008C75AE30E")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _IIPLanEvents {
    }
    [ComEventInterface(typeof(_IIPLanEvents), typeof(_IIPLanEvents_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ComVisible(false)]
    public interface _IIPLanEvents_Event {
    }
}
