/*
 * Declares COM interop types for a component exposing the IIPLan interface, whose methods each
 * return an int. IPLanClass is the creatable COM class; every method is extern and reached through
 * COM. The event provider wraps a connection point container. Its Init looks up one connection
 * point by interface ID and starts an empty list of sink helpers.
 */
namespace AlreVio {
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    using System;
    /// <summary>
    /// Hidden from type library browsers; with ClassInterfaceType.None, COM sees only the
    /// interfaces it implements.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _IIPLanEvents_SinkHelper : _IIPLanEvents {
        /// <summary>
        /// Starts at zero in the constructor; nothing shown here changes it.
        /// </summary>
        public int m_dwCookie;
        internal _IIPLanEvents_SinkHelper() {
            this.m_dwCookie = 0;
        }
    }
    internal sealed partial class _IIPLanEvents_EventProvider : _IIPLanEvents_Event, IDisposable {
        /// <summary>
        /// Set by the constructor; Init depends on it, so construction must come first.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        private System.Collections.ArrayList m_aEventSinkHelpers;
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        /// <summary>
        /// Finds the connection point for the sixteen-byte interface ID and resets the sink helper
        /// list. Any previously added helpers are dropped.
        /// </summary>
        private  void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pConnectionPoint = null;
            System.Guid iid;
            byte[] iidBytes = new byte[] {
                63,
                19,
                103,
                62,
                97,
                203,
                212,
                17,
                159,
                207,
                0,
                8,
                199,
                90,
                227,
                14};
            iid = new System.Guid(iidBytes);
            this.m_ConnectionPointContainer.FindConnectionPoint(ref iid, out pConnectionPoint);
            this.m_ConnectionPoint = ((System.Runtime.InteropServices.ComTypes.IConnectionPoint)(pConnectionPoint));
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        /// <summary>
        /// The cast throws InvalidCastException if the object does not implement
        /// IConnectionPointContainer.
        /// </summary>
        public _IIPLanEvents_EventProvider(System.Object container) {
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container));
        }
        public  void Dispose() {
            // Uses reflection to call a non-public instance method named Finalize.
            // SuppressFinalize then keeps the garbage collector from finalizing this object again.
            this.GetType().GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            System.GC.SuppressFinalize(this);
        }
    }
    /// <summary>
    /// Dual interface, so callers can bind early through the vtable or late through the DispIds.
    /// </summary>
    [ComImport()]
    [Guid("3E67133D-CB61-11D4-9FCF-0008C75AE30E")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IIPLan {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        int DiscoverIPAddress();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2)]
        int Initialize();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        int GetFirstEDNFound();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        int GetEDN();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(10)]
        int GetEDNS();
    }
    /// <summary>
    /// The GUID serves as the class ID used to create the COM object.
    /// </summary>
    [ComImport()]
    [Guid("3E67133E-CB61-11D4-9FCF-0008C75AE30E")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("AlreVio._IIPLanEvents\0\0")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class IPLanClass : IIPLan, IPLan, _IIPLanEvents_Event {
        [DispId(1)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int DiscoverIPAddress();
        [DispId(2)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int Initialize();
        [DispId(3)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int GetFirstEDNFound();
        [DispId(6)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int GetEDN();
        [DispId(10)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int GetEDNS();
    }
}
