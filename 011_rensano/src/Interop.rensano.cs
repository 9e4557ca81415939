/*
 * Declares managed bindings for a COM telephony component: three creatable classes for calls,
 * devices and extension items, and a dual interface for line and provider settings. Each method is
 * an extern with InternalCall, so it has no managed body and the runtime forwards the call to the
 * underlying COM object. Strings are converted to and from BSTR on the way. Objects are created
 * with an ordinary new through each class GUID. Events reach managed handlers through the object's
 * connection points for the source interface named on each class. Nothing checks member shapes,
 * DispIds or marshaling attributes at compile time, so they must keep matching the component's
 * type library.
 */
namespace rensano
{
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ComImport with this Guid makes new CallClass() ask COM for the object registered under that
    /// CLSID, and construction throws a COMException if no such class is registered.
    /// ClassInterfaceType.None exposes no class interface, so callers reach the members through the
    /// interfaces listed after the colon. The source interface is named by its full type name in a
    /// string, so renaming or moving _ICallEvents means editing this text as well.
    /// </summary>
    [ComImportAttribute()]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FCanCreate)]
    [ComSourceInterfacesAttribute("rensano._ICallEvents")]
    [GuidAttribute("9C9E8884-675C-11D2-ABCA-00600872ED86")]
    public class CallClass : ICall, Call, _ICallEvents_Event
    {
        
        /// <summary>
        /// None of these methods sets PreserveSig. A failing HRESULT from the COM object is thrown
        /// as an exception instead of being returned, which is why these methods can return void.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(4)]
        public virtual extern void Clear();
        
        /// <summary>
        /// The managed string is copied into a new BSTR for the duration of the call, so the
        /// component gets a copy rather than the managed string itself.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(5)]
        public virtual extern void Dial([MarshalAs(UnmanagedType.BStr)] string DialableAddress);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(6)]
        public virtual extern void Answer();
        
        /// <summary>
        /// A property with a parameter takes this get_ form in C#. Field chooses which part of the
        /// address is read, and the BSTR returned by the component is turned into a managed string
        /// and freed by the marshaler.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(7)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_OriginalCalledAddress(int Field);
        
        /// <summary>
        /// Same shape as get_OriginalCalledAddress. DispId 8 is what late-bound IDispatch callers
        /// use to reach it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(8)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_CurrentAddress(int Field);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(9)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_AlertingAddress(int Field);
        
        /// <summary>
        /// The DispIds of these address getters jump from 9 to 13. Keep each number as it stands,
        /// because late-bound callers look members up by these values.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(13)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_ConsultationAddress(int Field);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(14)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_RedirectedAddress(int Field);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(15)]
        public virtual extern void Hold();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(16)]
        public virtual extern void Reconnect();
        
        /// <summary>
        /// Takes the same BSTR address argument as Dial, but goes to DispId 17 instead of 5.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(17)]
        public virtual extern void ConsultationCall([MarshalAs(UnmanagedType.BStr)] string DialableAddress);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(18)]
        public virtual extern void SwapHold();
        
        /// <summary>
        /// CrefConsult passes through as a plain 32-bit integer with no conversion or range check
        /// on the managed side.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(19)]
        public virtual extern void Transfer(int CrefConsult);
        
        /// <summary>
        /// Same int argument shape as Transfer. Only the DispId and the COM method behind it
        /// differ.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(20)]
        public virtual extern void Conference(int CrefConsult);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(21)]
        public virtual extern void Deflect([MarshalAs(UnmanagedType.BStr)] string DialableAddress);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(22)]
        public virtual extern void Intrude();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(23)]
        public virtual extern void CallBack();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(24)]
        public virtual extern void Park();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(25)]
        public virtual extern void CancelConference();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(26)]
        public virtual extern void CancelConsultation();
        
        /// <summary>
        /// Like Dial, a single BSTR argument with no result.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(27)]
        public virtual extern void BlindTransfer([MarshalAs(UnmanagedType.BStr)] string DialableAddress);
        
        /// <summary>
        /// DTMFDigits crosses as one BSTR. Any splitting into separate digits happens inside the
        /// component, not here.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(28)]
        public virtual extern void GenerateDTMFDigits([MarshalAs(UnmanagedType.BStr)] string DTMFDigits);
        
        /// <summary>
        /// Each of the three strings becomes its own BSTR, matched by position. Swapping vm, Ext
        /// and pwd still compiles but sends the wrong values.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(30)]
        public virtual extern void DialVM([MarshalAs(UnmanagedType.BStr)] string vm, [MarshalAs(UnmanagedType.BStr)] string Ext, [MarshalAs(UnmanagedType.BStr)] string pwd);
        
        /// <summary>
        /// mode crosses as a 32-bit integer. Its allowed values are defined by the component, not
        /// checked here.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(32)]
        public virtual extern void RecordOnLine(int mode);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(33)]
        public virtual extern void DialDigits([MarshalAs(UnmanagedType.BStr)] string DialableDigits);

        /// <summary>
        /// Adding a handler to one of these events connects a sink to the COM object's connection
        /// point for _ICallEvents. The handler then runs when the component raises the matching
        /// event.
        /// </summary>
        public virtual extern event _ICallEvents_AlertingEventHandler Alerting;
        public virtual extern event _ICallEvents_ClearedEventHandler Cleared;
        public virtual extern event _ICallEvents_ConferencedEventHandler Conferenced;
        public virtual extern event _ICallEvents_ConnectedEventHandler Connected;
        public virtual extern event _ICallEvents_ConsultationAlertingEventHandler ConsultationAlerting;
        public virtual extern event _ICallEvents_ConsultationClearedEventHandler ConsultationCleared;
        public virtual extern event _ICallEvents_ConsultationConnectedEventHandler ConsultationConnected;
        public virtual extern event _ICallEvents_ConsultationOnHoldEventHandler ConsultationOnHold;
        public virtual extern event _ICallEvents_NewConnectedEventHandler NewConnected;
        public virtual extern event _ICallEvents_OfferingEventHandler Offering;
        public virtual extern event _ICallEvents_OnHoldEventHandler OnHold;
        public virtual extern event _ICallEvents_OnHoldForConsultationEventHandler OnHoldForConsultation;
        /// <summary>
        /// PropertyChange and Reply also exist on ExtensionItemClass. These declarations use the
        /// _ICallEvents delegate types, so handlers are not interchangeable between the two
        /// classes.
        /// </summary>
        public virtual extern event _ICallEvents_PropertyChangeEventHandler PropertyChange;
        public virtual extern event _ICallEvents_ReCallingEventHandler ReCalling;
        public virtual extern event _ICallEvents_ReOfferingEventHandler ReOffering;
        public virtual extern event _ICallEvents_ReconnectedEventHandler Reconnected;
        public virtual extern event _ICallEvents_ReplyEventHandler Reply;
    }
    
    /// <summary>
    /// Creatable through its own CLSID, like CallClass, with StateChange from _IDeviceEvents as its
    /// only event. Every member takes a device ID as its first argument, so the target device is
    /// chosen on each call.
    /// </summary>
    [ComImportAttribute()]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FCanCreate)]
    [ComSourceInterfacesAttribute("rensano._IDeviceEvents")]
    [GuidAttribute("701C8C62-4FC9-11D3-BA67-0008C7EAB200")]
    public class DeviceClass : IDevice, Device, _IDeviceEvents_Event
    {
        
        /// <summary>
        /// get_Name and set_Name share DispId 2 because they are the read and write accessors of
        /// one property indexed by dID.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(2)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_Name(int dID);
        
        /// <summary>
        /// The new value comes last as pVal, after the index, which is the order COM uses for an
        /// indexed property put.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(2)]
        public virtual extern void set_Name(int dID, [In()] [MarshalAs(UnmanagedType.BStr)] string pVal);
        
        /// <summary>
        /// Key is a read/write integer property indexed by dID, again split into two methods that
        /// share one DispId.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(3)]
        public virtual extern int get_Key(int dID);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(3)]
        public virtual extern void set_Key(int dID, [In()] int pVal);
        
        /// <summary>
        /// Only a getter is declared for ForwardMode, so from here it can be read but not set.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(4)]
        public virtual extern int get_ForwardMode(int dID);
        
        /// <summary>
        /// Indexed by two integers, the device ID and then Field. Passing them in the wrong order
        /// still compiles.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(5)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_ForwardAddress(int dID, int Field);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(6)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_UserInfos(int dID, int Field);
        
        /// <summary>
        /// Writes one field of the user information. dID and Field select the slot, and pVal is the
        /// BSTR stored there.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(6)]
        public virtual extern void set_UserInfos(int dID, int Field, [In()] [MarshalAs(UnmanagedType.BStr)] string pVal);
        
        /// <summary>
        /// DeviceType is returned as a raw integer. No managed enum maps its values.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(7)]
        public virtual extern int get_DeviceType(int dID);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(7)]
        public virtual extern void set_DeviceType(int dID, [In()] int pVal);
        
        /// <summary>
        /// Monitor and MonitorStop are ordinary methods with DispIds 8 and 9, not property
        /// accessors, and both take the device ID as their only argument.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(8)]
        public virtual extern void Monitor(int DeviceID);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(9)]
        public virtual extern void MonitorStop(int DeviceID);
        
        /// <summary>
        /// State uses the same get/set pair on DispId 10. Reading it and handling StateChange are
        /// separate routes to a device's state.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(10)]
        public virtual extern int get_State(int dID);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(10)]
        public virtual extern void set_State(int dID, [In()] int pVal);

        public virtual extern event _IDeviceEvents_StateChangeEventHandler StateChange;
    }
    
    /// <summary>
    /// Creatable through its own CLSID. Its six events arrive through _IExtensionItemEvents. Unlike
    /// DeviceClass, extensions are addressed by string.
    /// </summary>
    [ComImportAttribute()]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FCanCreate)]
    [ComSourceInterfacesAttribute("rensano._IExtensionItemEvents")]
    [GuidAttribute("37629137-5F51-11D2-ABC1-00600872ED86")]
    public class ExtensionItemClass : IExtensionItem, ExtensionItem, _IExtensionItemEvents_Event
    {
        
        /// <summary>
        /// All three arguments are BSTRs matched by position. MonitorStop takes only the extension
        /// string.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(1)]
        public virtual extern void Monitor([MarshalAs(UnmanagedType.BStr)] string Ext, [MarshalAs(UnmanagedType.BStr)] string login, [MarshalAs(UnmanagedType.BStr)] string pwd);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(2)]
        public virtual extern void MonitorStop([MarshalAs(UnmanagedType.BStr)] string Ext);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(4)]
        public virtual extern void Pickup([MarshalAs(UnmanagedType.BStr)] string DialableAddress);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(5)]
        public virtual extern void UnPark([MarshalAs(UnmanagedType.BStr)] string DialableAddress);
        
        /// <summary>
        /// Arguments go in the order mode, address, delay. ForwardMode and Delay are both plain
        /// ints, so swapping them compiles without a warning.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(6)]
        public virtual extern void Forward(int ForwardMode, [MarshalAs(UnmanagedType.BStr)] string ForwardAddress, int Delay);
        
        /// <summary>
        /// strToDial goes in by value. DialableNumber and CanonicalNumber are ref BSTRs, so strings
        /// the component writes into them appear in the caller's variables after the call. C#
        /// requires both to be assigned before the call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(13)]
        public virtual extern void TranslateNumber([MarshalAs(UnmanagedType.BStr)] string strToDial, [MarshalAs(UnmanagedType.BStr)] ref string DialableNumber, [MarshalAs(UnmanagedType.BStr)] ref string CanonicalNumber, int iTranslateOption);
        
        /// <summary>
        /// Returns the name for line index iLine as a managed string built from the component's
        /// BSTR.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(14)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_LineName(int iLine);
        
        /// <summary>
        /// Nothing is returned directly. Type, Code and Report all come back through the ref
        /// arguments, so the caller assigns them first and reads them after the call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(23)]
        public virtual extern void GetLastConnectionError(ref int Type, ref int Code, [MarshalAs(UnmanagedType.BStr)] ref string Report);
        
        /// <summary>
        /// pVal crosses as a reference to a BSTR and pVal2 as a reference to a 32-bit integer,
        /// matching the pointer parameters of the COM method.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(26)]
        public virtual extern void CstaAddressRecord([In()] [MarshalAs(UnmanagedType.BStr)] ref string pVal, [In()] ref int pVal2);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(27)]
        public virtual extern void VoIpAddressRecord([In()] [MarshalAs(UnmanagedType.BStr)] ref string pVal, [In()] ref int pVal2);
        
        /// <summary>
        /// Same parameter shape and ref behaviour as TranslateNumber, but it goes to DispId 28.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(28)]
        public virtual extern void TranslateCanonicalNumber([MarshalAs(UnmanagedType.BStr)] string strToDial, [MarshalAs(UnmanagedType.BStr)] ref string DialableNumber, [MarshalAs(UnmanagedType.BStr)] ref string CanonicalNumber, int iTranslateOption);
        
        /// <summary>
        /// The country code is written here as an integer but read back as a string through
        /// TelephonyCountryCode. The two use different DispIds and are not a get/set pair.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(31)]
        public virtual extern void SetCountryCode(int newVal);

        /// <summary>
        /// These read-only properties put InternalCall and the BSTR return marshaling on the get
        /// accessor, because that accessor is the method the runtime forwards. No setters are
        /// declared, so assigning them does not compile.
        /// </summary>
        [DispId(7)]
        public virtual extern string TelephonyOutsideAccess { [return: MarshalAs(UnmanagedType.BStr)] [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }
        [DispId(8)]
        public virtual extern string TelephonyCountryCode { [return: MarshalAs(UnmanagedType.BStr)] [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }
        [DispId(9)]
        public virtual extern string TelephonylongDistanceAccess { [return: MarshalAs(UnmanagedType.BStr)] [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }
        [DispId(10)]
        public virtual extern string TelephonyAreaCode { [return: MarshalAs(UnmanagedType.BStr)] [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }
        [DispId(11)]
        public virtual extern string DialableString { [return: MarshalAs(UnmanagedType.BStr)] [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// In COM interop a bool is marshaled as VARIANT_BOOL by default, so 0 from the component
        /// becomes false and any nonzero value becomes true.
        /// </summary>
        [DispId(32)]
        public virtual extern bool IsCountryCode { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }

        /// <summary>
        /// Subscribing to any of these connects a sink to the connection point for
        /// _IExtensionItemEvents, in the same way as the events on CallClass.
        /// </summary>
        public virtual extern event _IExtensionItemEvents_ConnectionErrorEventHandler ConnectionError;
        public virtual extern event _IExtensionItemEvents_MonitoringEventHandler Monitoring;
        public virtual extern event _IExtensionItemEvents_MonitoringStopEventHandler MonitoringStop;
        public virtual extern event _IExtensionItemEvents_NewCallEventHandler NewCall;
        public virtual extern event _IExtensionItemEvents_PropertyChangeEventHandler PropertyChange;
        public virtual extern event _IExtensionItemEvents_ReplyEventHandler Reply;
    }
    
    /// <summary>
    /// No InterfaceType attribute is given, so the runtime treats this interface as dual, matching
    /// FDual. Early-bound calls go through the vtable, whose slots follow the declaration order
    /// after the IDispatch members. Reordering, inserting or removing a method shifts every later
    /// slot and calls the wrong COM method. DispIds only steer late-bound calls.
    /// </summary>
    [ComImportAttribute()]
    [GuidAttribute("7358FE81-45C3-11D3-BA51-0008C7EAB200")]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IACT
    {
        
        /// <summary>
        /// Reached through the first slot after IDispatch because it is declared first. As in the
        /// classes, a failing HRESULT is thrown as an exception.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(1)]
        void Initialize();
        
        /// <summary>
        /// Line-indexed getters such as this one take the line number as their only argument and
        /// return the component's value unchanged: an int here, a BSTR-converted string for
        /// get_LineAddress.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(4)]
        int get_LineType(int iLine);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(5)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_LineAddress(int iLine);
        
        /// <summary>
        /// Indexed by iPhone rather than a line number.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(10)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_PhoneName(int iPhone);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(12)]
        void Terminate();

        /// <summary>
        /// LineConfig and LineRulesConfig take the same int line index and return nothing. Any
        /// result of their work is not visible through these signatures.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(13)]
        void LineConfig(int iLine);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(14)]
        void LineRulesConfig(int iLine);
        
        /// <summary>
        /// The capabilities come back as a single int. Any bit meanings are defined by the
        /// component, not decoded here.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(15)]
        int get_LineCaps(int iLine);
        
        /// <summary>
        /// Indexed by iProvider, while ProviderConfig takes a ProviderID and get_ProviderSwitchInfo
        /// takes a line index.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(17)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_ProviderName(int iProvider);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(19)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_ProviderSwitchInfo(int iLine);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(22)]
        void ProviderConfig(int ProviderID);
        
        /// <summary>
        /// Takes a line index and returns nothing.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(23)]
        void AddALine(int iLine);
        
        /// <summary>
        /// Returns one string directly and two more through out parameters. Unlike the ref strings
        /// on ExtensionItemClass, these need no assigned variables beforehand. The marshaler turns
        /// each BSTR the component writes into a managed string.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(24)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_ProviderSwitchInfoExt(int iLine, [MarshalAs(UnmanagedType.BStr)] out string pVal2, [MarshalAs(UnmanagedType.BStr)] out string pVal3);
    }
}
