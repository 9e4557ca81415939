/*
 * Wraps service data objects of another type, held only as object, behind typed properties and
 * methods, so callers can read and write their fields without a compile-time reference to the
 * concrete type. Each wrapper keeps the wrapped instance in m_inner and reaches every field by
 * reflection: it looks up a public property by a string name on m_inner's runtime type and calls
 * GetValue or SetValue. A wrapper is either created empty through PhoneServiceFactory, which
 * passes the short name of the matching PhoneService type to CreateInstance, or built around an
 * object read from another wrapper or a service reply. Nested values such as status, selector,
 * calltype and numbers pass between wrappers as their m_inner objects, so a getter returns a new
 * wrapper over the shared inner object and a setter stores the argument's inner object.
 */
using System;
using System.Reflection;
using GallaRen;

namespace JalteVio.PhoneServiceWrapper {
    /// <summary>
    /// Wraps a service status object; the m_inner field it fills is declared in
    /// GallaRen.Service.Status, not here.
    /// </summary>
    public class RallarexStatus : GallaRen.Service.Status {
        /// <summary>
        /// Only the short Name of PhoneService.RallarexStatus reaches the factory, so the lookup
        /// string is "RallarexStatus" with no namespace; resolving it is left to CreateInstance.
        /// </summary>
        public RallarexStatus(PhoneServiceFactory factory) {
            string typeName = typeof(PhoneService.RallarexStatus).Name;
            m_inner = factory.CreateInstance(typeName);
        }

        /// <summary>
        /// Wraps an existing status object, such as one read from a result's status property; the
        /// reference is stored as given, null included.
        /// </summary>
        public RallarexStatus(object rallarexStatus) {
            m_inner = rallarexStatus;
        }
    }

    /// <summary>
    /// Write-only request wrapper: all three properties have only setters, so values set here
    /// cannot be read back through this class.
    /// </summary>
    public class ChangePassword {
        public object m_inner;

        /// <summary>
        /// Private so a ChangePassword cannot be built without the factory constructor that fills
        /// m_inner.
        /// </summary>
        private ChangePassword() { }

        public ChangePassword(PhoneServiceFactory factory) {
            string typeName = typeof(PhoneService.ChangePassword).Name;
            m_inner = factory.CreateInstance(typeName);
        }

        public string oldPassword {
            set {
                // The property name comes from the accessor's own method name: in this setter it
                // is "set_oldPassword", and Substring(4) drops the four-character "set_" prefix to
                // give "oldPassword". Renaming the C# property therefore renames the looked-up
                // service property too; if they stop matching, GetProperty returns null and the
                // next call throws NullReferenceException.
                string propertyName = MethodBase.GetCurrentMethod().Name.Substring(4);
                m_inner.GetType().GetProperty(propertyName).SetValue(m_inner, value, null);
            }
        }

        public string newPassword {
            set {
                // Same name-from-accessor scheme: "set_newPassword" becomes "newPassword".
                string propertyName = MethodBase.GetCurrentMethod().Name.Substring(4);
                m_inner.GetType().GetProperty(propertyName).SetValue(m_inner, value, null);
            }
        }

        public string sessionId {
            set {
                // "set_sessionId" becomes "sessionId", the same name the other request wrappers
                // look up for the session.
                string propertyName = MethodBase.GetCurrentMethod().Name.Substring(4);
                m_inner.GetType().GetProperty(propertyName).SetValue(m_inner, value, null);
            }
        }
    }

    /// <summary>
    /// Unlike ChangePassword, the service property names are fixed constants, so renaming the C#
    /// properties here does not change what is looked up.
    /// </summary>
    public class UserLogin {
        private const string LOGIN_NAME = "loginName";
        private const string PASSWORD = "password";

        public object m_inner;

        private UserLogin() { }

        public UserLogin(PhoneServiceFactory factory) {
            string typeName = typeof(PhoneService.UserLogin).Name;
            m_inner = factory.CreateInstance(typeName); ;
        }

        public string loginName {
            get {
                // The (string) cast is a reference cast, so a null service value comes back as
                // null, while a non-string value throws InvalidCastException.
                return (string)m_inner.GetType().GetProperty(LOGIN_NAME).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(LOGIN_NAME).SetValue(m_inner, value, null);
            }
        }

        public string password {
            get {
                return (string)m_inner.GetType().GetProperty(PASSWORD).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(PASSWORD).SetValue(m_inner, value, null);
            }
        }
    }

    /// <summary>
    /// Logon reply wrapper with readable and writable fields; m_inner is private here, so its inner
    /// object cannot be handed to another wrapper's setter.
    /// </summary>
    public class RallarexLogonResult {
        private object m_inner;
        const string USER_NAME = "userName";
        const string NAME = "name";
        const string FIRST_NAME = "firstName";
        const string LINE_NUMBER = "lineNumber";
        const string SESSION_ID = "sessionId";
        const string STATUS = "status";
        /// <summary>
        /// NEW_ADDRESS and NEW_PORT are instance fields rather than const, but nothing in the class
        /// assigns them again, so they act as fixed names like the constants above.
        /// </summary>
        string NEW_ADDRESS = "newAddress";
        string NEW_PORT = "newPort";
        private RallarexLogonResult() { }

        public RallarexLogonResult(PhoneServiceFactory factory) {
            string typeName = typeof(PhoneService.RallarexLogonResult).Name;
            m_inner = factory.CreateInstance(typeName);
        }

        /// <summary>
        /// Wraps a logon reply object that already exists; the object is used as is, with no new
        /// instance created.
        /// </summary>
        public RallarexLogonResult(object inner) {
            m_inner = inner;
        }

        public string userName {
            get {
                return (string)m_inner.GetType().GetProperty(USER_NAME).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(USER_NAME).SetValue(m_inner, value, null);
            }
        }

        public string name {
            get {
                return (string)m_inner.GetType().GetProperty(NAME).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(NAME).SetValue(m_inner, value, null);
            }

        }

        public string firstName {
            get {
                return (string)m_inner.GetType().GetProperty(FIRST_NAME).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(FIRST_NAME).SetValue(m_inner, value, null);
            }

        }

        public string lineNumber {
            get {
                return (string)m_inner.GetType().GetProperty(LINE_NUMBER).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(LINE_NUMBER).SetValue(m_inner, value, null);
            }
        }

        public string sessionId {
            get {
                return (string)m_inner.GetType().GetProperty(SESSION_ID).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(SESSION_ID).SetValue(m_inner, value, null);
            }
        }

        public string newAddress {
            get {
                return (string)m_inner.GetType().GetProperty(NEW_ADDRESS).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(NEW_ADDRESS).SetValue(m_inner, value, null);
            }
        }
        public long newPort {
            get {
                // Unboxing to long needs the service property to hold exactly a long: a boxed int
                // throws InvalidCastException and a null value throws NullReferenceException.
                return (long)m_inner.GetType().GetProperty(NEW_PORT).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(NEW_PORT).SetValue(m_inner, value, null);
            }
        }

        /// <summary>
        /// Each read builds a new RallarexStatus around the current service value. The setter stores
        /// value.m_inner, so value must not be null.
        /// </summary>
        public RallarexStatus status {
            get {
                return new RallarexStatus(m_inner.GetType().GetProperty(STATUS).GetValue(m_inner, null));
            }
            set {
                m_inner.GetType().GetProperty(STATUS).SetValue(m_inner, value.m_inner, null);
            }
        }
    }

    /// <summary>
    /// Paging and filter settings for a call-log request; GetCallLogInvoke.selector stores its
    /// m_inner rather than the wrapper.
    /// </summary>
    public class CallLogSelector {
        private const string FILTER_ACTIVATED = "filterActivated";
        private const string INDEX = "index";
        private const string NB_ITEMS = "nbItems";

        public object m_inner;

        private CallLogSelector() { }

        public CallLogSelector(PhoneServiceFactory factory) {
            string typeName = typeof(PhoneService.CallLogSelector).Name;
            m_inner = factory.CreateInstance(typeName); ;
        }

        public CallLogSelector(object inner) {
            m_inner = inner;
        }

        /// <summary>
        /// Write-only: with no getter, the filter flag cannot be read back through this wrapper.
        /// </summary>
        public int filterActivated {
            set {
                m_inner.GetType().GetProperty(FILTER_ACTIVATED).SetValue(m_inner, value, null);
            }
        }

        public int index {
            get {
                // Unboxing with (int) requires the service property to be an int; a boxed short or
                // long throws instead of converting.
                return (int)m_inner.GetType().GetProperty(INDEX).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(INDEX).SetValue(m_inner, value, null);
            }
        }

        public int nbItems {
            get {
                return (int)m_inner.GetType().GetProperty(NB_ITEMS).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(NB_ITEMS).SetValue(m_inner, value, null);
            }
        }

    }

    /// <summary>
    /// Call-log request wrapper: sessionId can only be written, while selector can also be read
    /// back as a fresh wrapper.
    /// </summary>
    public class GetCallLogInvoke {
        private const string SESSION_ID = "sessionId";
        private const string SELECTOR = "selector";

        public object m_inner;

        private GetCallLogInvoke() { }

        public GetCallLogInvoke(PhoneServiceFactory factory) {
            string typeName = typeof(PhoneService.GetCallLogInvoke).Name;
            m_inner = factory.CreateInstance(typeName); ;
        }

        public string sessionId {
            set {
                m_inner.GetType().GetProperty(SESSION_ID).SetValue(m_inner, value, null);
            }
        }

        /// <summary>
        /// Each read wraps whatever selector object the request currently holds, so changes made
        /// through the returned wrapper reach the request; if none was set, the wrapper holds null
        /// and its accessors throw.
        /// </summary>
        public CallLogSelector selector {
            get {
                return new CallLogSelector(m_inner.GetType().GetProperty(SELECTOR).GetValue(m_inner, null));
            }
            set {
                // Stores the selector's inner object, not the wrapper; a null value throws
                // NullReferenceException before anything is written.
                m_inner.GetType().GetProperty(SELECTOR).SetValue(m_inner, value.m_inner, null);
            }
        }

    }

    /// <summary>
    /// Four independent flags for a call log entry, reached through CallLogElt.calltype; each
    /// getter unboxes to bool, so a null service value throws.
    /// </summary>
    public class CallType {
        private const string ANSWERED = "answered";
        private const string EXTERNAL = "external";
        private const string INCOMING = "incoming";
        private const string REDIRECTED = "redirected";

        public object m_inner;

        private CallType() { }

        public CallType(PhoneServiceFactory factory) {
            string typeName = typeof(PhoneService.CallType).Name;
            m_inner = factory.CreateInstance(typeName); ;
        }

        public CallType(object inner) {
            m_inner = inner;
        }

        public bool answered {
            get {
                return (bool)m_inner.GetType().GetProperty(ANSWERED).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(ANSWERED).SetValue(m_inner, value, null);
            }
        }

        public bool external {
            get {
                return (bool)m_inner.GetType().GetProperty(EXTERNAL).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(EXTERNAL).SetValue(m_inner, value, null);
            }
        }

        public bool incoming {
            get {
                return (bool)m_inner.GetType().GetProperty(INCOMING).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(INCOMING).SetValue(m_inner, value, null);
            }
        }

        public bool redirected {
            get {
                return (bool)m_inner.GetType().GetProperty(REDIRECTED).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(REDIRECTED).SetValue(m_inner, value, null);
            }
        }
    }

    /// <summary>
    /// One call log entry: text and flag fields map one to one, cause converts between enum types
    /// by name, and calltype, corrNumber, initialNumber and itemId are nested objects passed in and
    /// out as wrappers over the inner object.
    /// </summary>
    public class CallLogElt {
        private const string ACKNOWLEDGED = "acknowledged";
        private const string CAUSE = "cause";
        private const string CALLTYPE = "calltype";
        private const string CORR_FIRST_NAME = "corrFirstName";
        private const string CORR_NAME = "corrName";
        private const string CORR_NUMBER = "corrNumber";
        private const string DATE_OF_BEGIN = "dateOfBegin";
        private const string DATE_OF_CONVERS = "dateOfConvers";
        private const string DATE_OF_END = "dateOfEnd";
        private const string DIR_NUMBER = "dirNumber";
        private const string INITIAL_NUMBER = "initialNumber";
        private const string ITEM_ID = "itemId";
        private const string NEW_DEST_NUMBER = "newDestNumber";

        public object m_inner;

        private CallLogElt() { }

        public CallLogElt(PhoneServiceFactory factory) {
            string typeName = typeof(PhoneService.CallLogElt).Name;
            m_inner = factory.CreateInstance(typeName);
        }

        public CallLogElt(object inner) {
            m_inner = inner;
        }

        public bool acknowledged {
            get {
                return (bool)m_inner.GetType().GetProperty(ACKNOWLEDGED).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(ACKNOWLEDGED).SetValue(m_inner, value, null);
            }
        }

        public CallCause cause {
            get {
                // The service enum and the local CallCause are different types, so the value
                // crosses by name: the service value's ToString() gives its member name, which
                // Enum.Parse looks up in CallCause. A service member with no same-named CallCause
                // member throws ArgumentException.
                return (CallCause)Enum.Parse(typeof(CallCause), m_inner.GetType().GetProperty(CAUSE).GetValue(m_inner, null).ToString());
            }
            set {
                // The target enum type is taken from the service property itself, so the local
                // member name from value.ToString() is parsed into that type before SetValue;
                // names must match in both enums.
                Type propType = m_inner.GetType().GetProperty(CAUSE).PropertyType;
                m_inner.GetType().GetProperty(CAUSE).SetValue(m_inner, Enum.Parse(propType, value.ToString()), null);
            }
        }

        public CallType calltype {
            get {
                return new CallType(m_inner.GetType().GetProperty(CALLTYPE).GetValue(m_inner, null));
            }
            set {
                m_inner.GetType().GetProperty(CALLTYPE).SetValue(m_inner, value.m_inner, null);
            }
        }

        public string corrFirstName {
            get {
                return (string)m_inner.GetType().GetProperty(CORR_FIRST_NAME).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(CORR_FIRST_NAME).SetValue(m_inner, value, null);
            }
        }

        public string corrName {
            get {
                return (string)m_inner.GetType().GetProperty(CORR_NAME).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(CORR_NAME).SetValue(m_inner, value, null);
            }
        }

        /// <summary>
        /// corrNumber and initialNumber both wrap service number objects in TypedNumber, and the
        /// returned wrapper shares its inner object with this entry.
        /// </summary>
        public TypedNumber corrNumber {
            get {
                return new TypedNumber(m_inner.GetType().GetProperty(CORR_NUMBER).GetValue(m_inner, null));
            }
            set {
                m_inner.GetType().GetProperty(CORR_NUMBER).SetValue(m_inner, value.m_inner, null);
            }
        }

        public string dateOfBegin {
            get {
                return (string)m_inner.GetType().GetProperty(DATE_OF_BEGIN).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(DATE_OF_BEGIN).SetValue(m_inner, value, null);
            }
        }

        public string dateOfConvers {
            get {
                return (string)m_inner.GetType().GetProperty(DATE_OF_CONVERS).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(DATE_OF_CONVERS).SetValue(m_inner, value, null);
            }
        }

        public string dateOfEnd {
            get {
                return (string)m_inner.GetType().GetProperty(DATE_OF_END).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(DATE_OF_END).SetValue(m_inner, value, null);
            }
        }

        public string dirNumber {
            get {
                return (string)m_inner.GetType().GetProperty(DIR_NUMBER).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(DIR_NUMBER).SetValue(m_inner, value, null);
            }
        }

        public TypedNumber initialNumber {
            get {
                return new TypedNumber(m_inner.GetType().GetProperty(INITIAL_NUMBER).GetValue(m_inner, null));
            }
            set {
                m_inner.GetType().GetProperty(INITIAL_NUMBER).SetValue(m_inner, value.m_inner, null);
            }
        }

        /// <summary>
        /// The ItemId wrapper exposes two long parts, timeId and diffId, of the entry's identifier
        /// object.
        /// </summary>
        public ItemId itemId {
            get {
                return new ItemId(m_inner.GetType().GetProperty(ITEM_ID).GetValue(m_inner, null));
            }
            set {
                m_inner.GetType().GetProperty(ITEM_ID).SetValue(m_inner, value.m_inner, null);
            }
        }

        public string newDestNumber {
            get {
                return (string)m_inner.GetType().GetProperty(NEW_DEST_NUMBER).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(NEW_DEST_NUMBER).SetValue(m_inner, value, null);
            }
        }
    }

    /// <summary>
    /// Call log reply: content holds the entries, status the reply status, and total an int read
    /// directly from the service object.
    /// </summary>
    public class CallLogResult {
        private const string CALL_LOG_ELT_CONTENT = "content";
        private const string STATUS = "status";
        private const string TOTAL = "total";

        private object m_inner;

        public CallLogResult(PhoneServiceFactory factory) {
            string typeName = typeof(PhoneService.CallLogResult).Name;
            m_inner = factory.CreateInstance(typeName); ;
        }

        public CallLogResult(object inner) {
            m_inner = inner;
        }

        /// <summary>
        /// Copies the service array into new CallLogElt wrappers, one per element, in the same
        /// order. A null service array gives an empty array, never null, so callers can loop
        /// without a null check.
        /// </summary>
        public CallLogElt[] getContent() {
            // The (object[]) cast works on the service's typed element array through array
            // covariance for reference-type elements.
            object[] args = (object[])m_inner.GetType().GetProperty(CALL_LOG_ELT_CONTENT).GetValue(m_inner, null);
            int length = 0;
            if (args != null) {
                length = args.Length;
            }
            CallLogElt[] content = new CallLogElt[length];

            for (int i = 0; i < length; i++) {
                object o = args[i];
                content[i] = new CallLogElt(o);
            }
            return content;
        }

        /// <summary>
        /// Builds an array whose element type is the runtime type of the first entry's inner
        /// object, copies each entry's inner object into it in order, and stores it on the service
        /// object. A null argument leaves the service content unchanged.
        /// </summary>
        public void setContent(CallLogElt[] content) {
            int length = 0;
            if (content != null) {
                length = content.Length;
                // Array.CreateInstance makes an array typed with the service element type rather
                // than object[], so SetValue can assign it to the typed content property; the
                // object[] cast again relies on array covariance.
                object[] destArray = (object[])Array.CreateInstance(content[0].m_inner.GetType(), length);
                for (int i = 0; i < length; i++) {
                    destArray[i] = content[i].m_inner;
                }
                m_inner.GetType().GetProperty(CALL_LOG_ELT_CONTENT).SetValue(m_inner, destArray, null);
            }
        }

        public RallarexStatus status {
            get {
                return new RallarexStatus(m_inner.GetType().GetProperty(STATUS).GetValue(m_inner, null));
            }
            set {
                m_inner.GetType().GetProperty(STATUS).SetValue(m_inner, value.m_inner, null);
            }
        }

        public int total {
            get {
                return (int)m_inner.GetType().GetProperty(TOTAL).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(TOTAL).SetValue(m_inner, value, null);
            }
        }
    }

    /// <summary>
    /// A number string paired with a NumberType; type crosses between the two enum types by member
    /// name, the same way as CallLogElt.cause.
    /// </summary>
    public class TypedNumber {
        private const string NUMBER = "number";
        private const string TYPE = "type";

        public object m_inner;

        private TypedNumber() { }

        public TypedNumber(PhoneServiceFactory factory) {
            string typeName = typeof(PhoneService.TypedNumber).Name;
            m_inner = factory.CreateInstance(typeName);
        }

        public TypedNumber(object inner) {
            m_inner = inner;
        }

        public string number {
            get {
                return (string)m_inner.GetType().GetProperty(NUMBER).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(NUMBER).SetValue(m_inner, value, null);
            }
        }

        public NumberType type {
            get {
                return (NumberType)Enum.Parse(typeof(NumberType), m_inner.GetType().GetProperty(TYPE).GetValue(m_inner, null).ToString());
            }
            set {
                Type propType = m_inner.GetType().GetProperty(TYPE).PropertyType;
                m_inner.GetType().GetProperty(TYPE).SetValue(m_inner, Enum.Parse(propType, value.ToString()), null);
            }
        }
    }

    /// <summary>
    /// Two long parts read and written by unboxing, so both service properties must be long or the
    /// getters throw InvalidCastException.
    /// </summary>
    public class ItemId {
        private const string TIME_ID = "timeId";
        private const string DIFF_ID = "diffId";

        public object m_inner;

        private ItemId() { }

        public ItemId(PhoneServiceFactory factory) {
            string typeName = typeof(PhoneService.ItemId).Name;
            m_inner = factory.CreateInstance(typeName);
        }

        public ItemId(object inner) {
            m_inner = inner;
        }

        public long timeId {
            get {
                return (long)m_inner.GetType().GetProperty(TIME_ID).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(TIME_ID).SetValue(m_inner, value, null);
            }
        }

        public long diffId {
            get {
                return (long)m_inner.GetType().GetProperty(DIFF_ID).GetValue(m_inner, null);
            }
            set {
                m_inner.GetType().GetProperty(DIFF_ID).SetValue(m_inner, value, null);
            }
        }
    }

    /// <summary>
    /// Write-only phone book request; both setters take their service property name from the
    /// accessor name, as in ChangePassword.
    /// </summary>
    public class GetPhoneBookInvoke {
        public object m_inner;

        private GetPhoneBookInvoke() { }

        public GetPhoneBookInvoke(PhoneServiceFactory factory) {
            string typeName = typeof(PhoneService.GetPhoneBookInvoke).Name;
            m_inner = factory.CreateInstance(typeName);
        }

        public string sessionId {
            set {
                string propertyName = MethodBase.GetCurrentMethod().Name.Substring(4);
                m_inner.GetType().GetProperty(propertyName).SetValue(m_inner, value, null);
            }
        }

        public Selector selector {
            set {
                // For "set_selector" the looked-up name is "selector"; the Selector's inner object
                // is stored, so value must not be null.
                string propertyName = MethodBase.GetCurrentMethod().Name.Substring(4);
                m_inner.GetType().GetProperty(propertyName).SetValue(m_inner, value.m_inner, null);
            }
        }
    }

    /// <summary>
    /// Write-only paging and name filter for a phone book request; unlike CallLogSelector it cannot
    /// wrap an existing object.
    /// </summary>
    public class Selector {
        private const string INDEX = "index";
        private const string NAME = "name";
        private const string NB_ITEMS = "nbItems";

        public object m_inner;

        private Selector() { }

        public Selector(PhoneServiceFactory factory) {
            string typeName = typeof(PhoneService.Selector).Name;
            m_inner = factory.CreateInstance(typeName);
        }

        public int index {
            set {
                m_inner.GetType().GetProperty(INDEX).SetValue(m_inner, value, null);
            }
        }

        public string name {
            set {
                m_inner.GetType().GetProperty(NAME).SetValue(m_inner, value, null);
            }
        }

        public int nbItems {
            set {
                m_inner.GetType().GetProperty(NB_ITEMS).SetValue(m_inner, value, null);
            }
        }
    }

    /// <summary>
    /// Read-only phone book reply; it can only be built around an existing service object.
    /// </summary>
    public class PhoneBookResult {
        private const string TOTAL = "total";
        private const string PHONE_BOOK_ELT_CONTENT = "content";

        private object m_inner;

        private PhoneBookResult() { }

        public PhoneBookResult(object inner) {
            m_inner = inner;
        }

        /// <summary>
        /// Counted from the content array rather than read from a service property: for 3 entries
        /// it returns 3, and for a null array 0.
        /// </summary>
        public int total {
            get {
                object[] o = (object[])m_inner.GetType().GetProperty(PHONE_BOOK_ELT_CONTENT).GetValue(m_inner, null);
                if (o == null) return 0; else return o.Length;
            }
        }

        public RallarexStatus status {
            get {
                // In this getter the method name is "get_status", so the looked-up property is
                // "status".
                string propertyName = MethodBase.GetCurrentMethod().Name.Substring(4);
                return new RallarexStatus(m_inner.GetType().GetProperty(propertyName).GetValue(m_inner, null));
            }
        }

        /// <summary>
        /// Wraps each service entry in a PhoneBookElt, keeping the service order.
        /// </summary>
        public PhoneBookElt[] getContent() {
            object[] elt = (object[])m_inner.GetType().GetProperty(PHONE_BOOK_ELT_CONTENT).GetValue(m_inner, null);
            // Returns null, not an empty array, when the service array is null, unlike
            // CallLogResult.getContent, so callers must check for null.
            if (elt == null) return null;
            PhoneBookElt[] phoneBookElts = new PhoneBookElt[elt.Length];
            for (int i = 0; i < elt.Length; i++) {
                object o = elt[i];
                phoneBookElts[i] = new PhoneBookElt(o);
            }
            return phoneBookElts;
        }
    }

    /// <summary>
    /// Read-only entry; each getter derives its service property name from its accessor name, for
    /// example "get_lastName" gives "lastName".
    /// </summary>
    public class PhoneBookElt {
        private object m_inner;

        private PhoneBookElt() { }

        public PhoneBookElt(object inner) {
            m_inner = inner;
        }

        public string dirNumber {
            get {
                string propertyName = MethodBase.GetCurrentMethod().Name.Substring(4);
                return (string)m_inner.GetType().GetProperty(propertyName).GetValue(m_inner, null);
            }
        }

        public string firstName {
            get {
                string propertyName = MethodBase.GetCurrentMethod().Name.Substring(4);
                return (string)m_inner.GetType().GetProperty(propertyName).GetValue(m_inner, null);
            }
        }

        public string lastName {
            get {
                string propertyName = MethodBase.GetCurrentMethod().Name.Substring(4);
                return (string)m_inner.GetType().GetProperty(propertyName).GetValue(m_inner, null);
            }
        }
    }
}
