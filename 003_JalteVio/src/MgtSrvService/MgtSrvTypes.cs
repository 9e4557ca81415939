// The management proxy's data types that RallarexMgtSrvTypes.cs lacks, written from their callers
// (CaocCSMapper, CSNodeWorker, CSTypeMapping) and the operations that carry them; plus the
// generated EventArgs and delegates of the proxy's events.
namespace JalteVio.MgtSrvService {

    /// <summary>
    /// The answer of every operation: its Status (OK, EmptyResult, UnknowSessionOrSessionClosed, ...).
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class RallarexStatus {
        /// <summary>
        /// A public field, so XmlSerializer reads and writes it as an element named Status in the
        /// namespace given by the class attribute. Renaming the field changes that element name,
        /// and a reply would then leave it at its default value, because XmlSerializer skips
        /// elements it does not recognise.
        /// </summary>
        public Status Status;
    }

    /// <summary>
    /// XmlSerializer writes and reads enum members by their names, so these names are the wire
    /// values. Renaming a member breaks matching, while the numbers 0, 1 and 2 behind them never
    /// travel.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public enum LoginStatus {
        /// <summary>
        /// A reply whose login status text matches none of these three names cannot be
        /// deserialized; XmlSerializer throws instead of choosing a default.
        /// </summary>
        OK,
        BadPassword,
        ConfigurationLinkAlreadyUsed,
    }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class RallarexLoginStatus {
        /// <summary>
        /// The lower-case names status and sessionID are element names on the wire, and
        /// XmlSerializer matches them case-sensitively, so they must stay exactly as written.
        /// </summary>
        public LoginStatus status;
        public string sessionID;
    }

    /// <summary>
    /// Operator is the only member, so it is the only level this type can send, and a reply naming
    /// any other level fails deserialization.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public enum Level {
        Operator,
    }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class RallarexOpenSessionInfo {
        /// <summary>
        /// All four are public fields mapped to elements; XmlSerializer leaves a null string field
        /// out of the XML it writes rather than sending it empty.
        /// </summary>
        public string ApplicationName;
        public string UserInformation;
        public string SubscriberNumber;
        /// <summary>
        /// Operator is member 0, so a newly created RallarexOpenSessionInfo already has AppLevel
        /// set to Operator before anything is assigned.
        /// </summary>
        public Level AppLevel;
    }

    /// <summary>
    /// The subscriber mask of GetPhoneBook: the PBX's own phone book is every subscriber type
    /// (CSPhoneBookEntry.SUBSCRIBER_TYPE_ALL).
    /// </summary>
    public enum PhoneBookType {
        /// <summary>
        /// 0x0F is 15, binary 1111, which sets the four lowest mask bits. Unlike the types around
        /// it, this enum has no XmlType attribute.
        /// </summary>
        OxoPhoneBook = 0x0F,
    }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class RallarexPhoneBookDescription {
        /// <summary>
        /// Name and FirstName are separate strings, and when either is null XmlSerializer omits its
        /// element on writing.
        /// </summary>
        public string Name;
        public string FirstName;
        public string Number;
        /// <summary>
        /// Domain is a plain int, so a description read without a Domain element keeps the default
        /// 0.
        /// </summary>
        public int Domain;
    }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class RallarexCollectiveSpeedDialDescription {
        public string Name;
        public string FirstName;
        /// <summary>
        /// ShortNumber travels as an int, so it arrives as a number: 07 and 7 both deserialize to
        /// 7. InternalNumber and DestinationNumber stay strings with every character kept.
        /// </summary>
        public int ShortNumber;
        public string InternalNumber;
        public string DestinationNumber;
    }

    // Types of the operations that no caller uses; they carry nothing here.
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class RallarexGuestParameters { }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class RallarexDRState { }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class RallarexGlobalDRState { }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class RallarexForwardState { }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class RallarexSubscriberMetering { }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class RallarexSubscriberBarring { }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class RallarexSubscriberAppointment { }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class RallarexPersonnalAssistant { }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class RallarexUserLineDescription { }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class RallarexSystemInfoStruct { }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class RallarexNumberingPlanDesc { }

    // The serializer reflects every operation and refuses an enum without members.
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public enum OCAPIBarringCategory { Normal }

    /// <summary>
    /// Appointment is the single named value, member 0, and so the default of any field of this
    /// type.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public enum OCAPIAppointmentTimerType { Appointment }

    /// <summary>
    /// Active is 0 and OutOfService is 1 in memory, but only the names travel, so a reply carrying
    /// any other state text fails deserialization.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public enum RallarexIndividualRepertoryState { Active, OutOfService }

    public partial class CancelForwardCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        /// <summary>
        /// Holds the operation's results in reply order. In every class here index 0 holds the
        /// RallarexStatus and any further out values follow from index 1, so each getter's index
        /// must match the position of its value in the reply.
        /// </summary>
        private object[] results;
        /// <summary>
        /// Internal, so only code in this assembly creates one. The exception, cancelled and
        /// userState arguments go to AsyncCompletedEventArgs, which exposes them as Error,
        /// Cancelled and UserState for handlers to check before touching Result.
        /// </summary>
        internal CancelForwardCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            // Stores the array reference, not a copy, so every getter returns the very objects
            // placed in the array given to the constructor.
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                // Runs before results is touched. If Error is set it throws a
                // TargetInvocationException wrapping that error, and if Cancelled is true it
                // throws an InvalidOperationException. A failed or cancelled call therefore never
                // reaches the index on the next line, even when results is null.
                this.RaiseExceptionIfNecessary();
                // A direct cast rather than as: any other kind of object in slot 0 throws
                // InvalidCastException, while a null slot simply returns null.
                return ((RallarexStatus)(this.results[0]));
            }
        }
    }

    public partial class CancelPersonnalAssistantCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        /// <summary>
        /// Same one-slot layout as CancelForwardCompletedEventArgs: only the status comes back, and
        /// handlers judge success from Result.Status.
        /// </summary>
        private object[] results;
        internal CancelPersonnalAssistantCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
    }

    public partial class CancelSubscriberAppointmentCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        /// <summary>
        /// Only index 0 is read, so results needs at least one element; an empty array makes Result
        /// throw IndexOutOfRangeException once the guard passes.
        /// </summary>
        private object[] results;
        internal CancelSubscriberAppointmentCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
    }

    public partial class DeleteSDKCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        /// <summary>
        /// Status-only again, with no getter beyond Result.
        /// </summary>
        private object[] results;
        internal DeleteSDKCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
    }

    public partial class GetCollectiveSpeedDialCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetCollectiveSpeedDialCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
        /// <summary>
        /// Slot 1 holds the speed-dial entries. The getter returns the same array reference on
        /// every read, so changes one handler makes to its elements are visible to anyone who reads
        /// the property afterwards.
        /// </summary>
        public RallarexCollectiveSpeedDialDescription[] CollectiveSpeedDialDescription {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexCollectiveSpeedDialDescription[])(this.results[1]));
            }
        }
    }

    public partial class GetCurrentGuestDDICompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        /// <summary>
        /// GetCurrentGuestDDI and GetNewGuestDDI share this two-slot layout: status at 0 and the
        /// DDI string at 1.
        /// </summary>
        private object[] results;
        internal GetCurrentGuestDDICompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
        /// <summary>
        /// DDI sits in slot 1 and goes through the same guard as Result, so on a cancelled call it
        /// throws InvalidOperationException rather than returning null.
        /// </summary>
        public string DDI {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[1]));
            }
        }
    }

    public partial class GetGuestParametersCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        /// <summary>
        /// Only Result is exposed here; no getter reads beyond slot 0.
        /// </summary>
        private object[] results;
        internal GetGuestParametersCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
    }

    public partial class GetLineCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetLineCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
        /// <summary>
        /// This name starts lower-case, unlike the other getters, and handlers must refer to it by
        /// exactly this name.
        /// </summary>
        public RallarexUserLineDescription userLineDescription {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexUserLineDescription)(this.results[1]));
            }
        }
    }

    public partial class GetLinesCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetLinesCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
        /// <summary>
        /// Slot 1 holds an array of line descriptions, and a null slot passes through the cast as
        /// null.
        /// </summary>
        public RallarexUserLineDescription[] UserDescription {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexUserLineDescription[])(this.results[1]));
            }
        }
    }

    public partial class GetMailBoxCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        /// <summary>
        /// Four slots, read by position: [0] status, [1] MailBoxNumber, [2] MailBoxMode, [3]
        /// RecordOnlineAllowed. The array given to the constructor needs at least four elements, or
        /// reading RecordOnlineAllowed throws IndexOutOfRangeException even though Result works.
        /// </summary>
        private object[] results;
        internal GetMailBoxCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
        public string MailBoxNumber {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[1]));
            }
        }
        public MailBoxType MailBoxMode {
            get {
                this.RaiseExceptionIfNecessary();
                return ((MailBoxType)(this.results[2]));
            }
        }
        /// <summary>
        /// Unboxes slot 3, so a null there throws NullReferenceException instead of giving false,
        /// and anything other than a boxed bool throws InvalidCastException.
        /// </summary>
        public bool RecordOnlineAllowed {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[3]));
            }
        }
    }

    public partial class GetNewGuestDDICompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        /// <summary>
        /// Status first, then the newly obtained DDI string, in the same positions as the
        /// current-DDI class above.
        /// </summary>
        private object[] results;
        internal GetNewGuestDDICompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
        public string DDI {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[1]));
            }
        }
    }

    public partial class GetPbxParametersCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        /// <summary>
        /// Two slots: the status, then a RallarexSystemInfoStruct exposed as SystemInfo.
        /// </summary>
        private object[] results;
        internal GetPbxParametersCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
        public RallarexSystemInfoStruct SystemInfo {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexSystemInfoStruct)(this.results[1]));
            }
        }
    }

    public partial class GetPersonnalAssistantCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        /// <summary>
        /// Two slots: the status, then the personal-assistant object read from slot 1.
        /// </summary>
        private object[] results;
        internal GetPersonnalAssistantCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
        public RallarexPersonnalAssistant PersonnalAssistant {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexPersonnalAssistant)(this.results[1]));
            }
        }
    }

    public partial class GetPhoneBookCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetPhoneBookCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
        /// <summary>
        /// Each element carries Name, FirstName, Number and Domain. The cast passes a null slot
        /// through as null, so a handler should check before iterating.
        /// </summary>
        public RallarexPhoneBookDescription[] PhoneBookDescription {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexPhoneBookDescription[])(this.results[1]));
            }
        }
    }

    public partial class GetPrefixCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetPrefixCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
        /// <summary>
        /// The numbering-plan descriptions sit in slot 1 and are exposed under the name
        /// EODPrefixResult.
        /// </summary>
        public RallarexNumberingPlanDesc[] EODPrefixResult {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexNumberingPlanDesc[])(this.results[1]));
            }
        }
    }

    public partial class GetSDKCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetSDKCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
        /// <summary>
        /// Slot 1 holds the repertory entries as an array of RallarexIndividualRepertoryElement.
        /// </summary>
        public RallarexIndividualRepertoryElement[] SDK {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexIndividualRepertoryElement[])(this.results[1]));
            }
        }
    }

    public partial class GetStaticStateCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        /// <summary>
        /// The widest layout here, with five slots: [0] status, [1] FwdState, [2] DRState, [3]
        /// DNDState, [4] Timer1. Each getter reads only its own index, so a short array fails only
        /// in the getters whose index lies beyond its end.
        /// </summary>
        private object[] results;
        internal GetStaticStateCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
        public RallarexForwardState FwdState {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexForwardState)(this.results[1]));
            }
        }
        public RallarexGlobalDRState DRState {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexGlobalDRState)(this.results[2]));
            }
        }
        /// <summary>
        /// Like RecordOnlineAllowed above, this unboxes, so slot 3 must hold a boxed bool and not
        /// null.
        /// </summary>
        public bool DNDState {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[3]));
            }
        }
        /// <summary>
        /// Unboxing needs a boxed int exactly: a boxed long or short in slot 4 throws
        /// InvalidCastException even when its value would fit.
        /// </summary>
        public int Timer1 {
            get {
                this.RaiseExceptionIfNecessary();
                return ((int)(this.results[4]));
            }
        }
    }

    public partial class GetSubscriberAppointmentCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        /// <summary>
        /// Two slots: status at 0 and the appointment object at 1, the same shape as the barring
        /// and metering classes that follow.
        /// </summary>
        private object[] results;
        internal GetSubscriberAppointmentCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
        public RallarexSubscriberAppointment Appointment {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexSubscriberAppointment)(this.results[1]));
            }
        }
    }

    public partial class GetSubscriberBarringCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetSubscriberBarringCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
        public RallarexSubscriberBarring SubscriberBarring {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexSubscriberBarring)(this.results[1]));
            }
        }
    }

    public partial class GetSubscriberMeteringCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetSubscriberMeteringCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
        public RallarexSubscriberMetering Metering {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexSubscriberMetering)(this.results[1]));
            }
        }
    }

    public partial class GetSubscriberSetPasswordCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetSubscriberSetPasswordCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
        /// <summary>
        /// The password string comes from slot 1 and is returned as received, with no processing in
        /// this class.
        /// </summary>
        public string Password {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[1]));
            }
        }
    }

    public partial class GetVersionCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetVersionCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
        /// <summary>
        /// The version is returned from slot 1 as a string, uninterpreted.
        /// </summary>
        public string Version {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[1]));
            }
        }
    }

    public partial class ResetDRCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        /// <summary>
        /// From here through SetSubscriberSetPasswordCompletedEventArgs, each class exposes only
        /// Result, so these completions carry nothing beyond the status.
        /// </summary>
        private object[] results;
        internal ResetDRCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
    }

    public partial class ResetGuestDDICompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        /// <summary>
        /// ResetGuestDDI, unlike GetNewGuestDDI, gives back no DDI string; Result is its only
        /// value.
        /// </summary>
        private object[] results;
        internal ResetGuestDDICompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
    }

    public partial class ResetMailBoxCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        /// <summary>
        /// Resetting the mail box returns only the status, while GetMailBoxCompletedEventArgs fills
        /// four slots.
        /// </summary>
        private object[] results;
        internal ResetMailBoxCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
    }

    public partial class SetCollectiveSpeedDialCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        /// <summary>
        /// Setting the collective speed dial reports back only its status, unlike
        /// GetCollectiveSpeedDialCompletedEventArgs, which also carries the entries.
        /// </summary>
        private object[] results;
        internal SetCollectiveSpeedDialCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
    }

    public partial class SetDRCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal SetDRCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
    }

    public partial class SetGuestDDICompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal SetGuestDDICompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
    }

    public partial class SetGuestParametersCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal SetGuestParametersCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
    }

    public partial class SetLineCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        /// <summary>
        /// SetLine returns only the status, whereas GetLineCompletedEventArgs also carries a line
        /// description in slot 1.
        /// </summary>
        private object[] results;
        internal SetLineCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
    }

    public partial class SetMailBoxCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal SetMailBoxCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
    }

    public partial class SetPersonnalAssistantCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal SetPersonnalAssistantCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
    }

    public partial class SetPhoneBookCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        /// <summary>
        /// SetPhoneBook likewise returns only the status, while GetPhoneBookCompletedEventArgs
        /// carries the entries in slot 1.
        /// </summary>
        private object[] results;
        internal SetPhoneBookCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
    }

    public partial class SetSDKCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal SetSDKCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
    }

    public partial class SetSubscriberAppointmentCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        /// <summary>
        /// The appointment, barring and metering setters each return only the status, while their
        /// getter counterparts carry an object in slot 1.
        /// </summary>
        private object[] results;
        internal SetSubscriberAppointmentCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
    }

    public partial class SetSubscriberBarringCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal SetSubscriberBarringCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
    }

    public partial class SetSubscriberMeteringCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal SetSubscriberMeteringCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
    }

    public partial class SetSubscriberSetPasswordCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        /// <summary>
        /// The password that was set is not echoed back; the results hold only the status.
        /// </summary>
        private object[] results;
        internal SetSubscriberSetPasswordCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
    }

    /// <summary>
    /// Handlers typed with the base AsyncCompletedEventArgs get only Error, Cancelled and
    /// UserState, with no Result to read; handlers typed with a class above also get the status and
    /// out values.
    /// </summary>
    public delegate void ActivateDoNotDisturbCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void ActivateForwardCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void ActivatePersonnalAssistantCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void CancelDoNotDisturbCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void CancelForwardCompletedEventHandler(object sender, CancelForwardCompletedEventArgs e);
    public delegate void CancelPersonnalAssistantCompletedEventHandler(object sender, CancelPersonnalAssistantCompletedEventArgs e);
    public delegate void CancelSubscriberAppointmentCompletedEventHandler(object sender, CancelSubscriberAppointmentCompletedEventArgs e);
    public delegate void DeleteSDKCompletedEventHandler(object sender, DeleteSDKCompletedEventArgs e);
    public delegate void GetCollectiveSpeedDialCompletedEventHandler(object sender, GetCollectiveSpeedDialCompletedEventArgs e);
    /// <summary>
    /// GetFile and PutFile completions are of the base kind and carry no status object.
    /// </summary>
    public delegate void GetFileCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetGuestParametersCompletedEventHandler(object sender, GetGuestParametersCompletedEventArgs e);
    public delegate void GetLineCompletedEventHandler(object sender, GetLineCompletedEventArgs e);
    public delegate void GetLinesCompletedEventHandler(object sender, GetLinesCompletedEventArgs e);
    public delegate void GetMailBoxCompletedEventHandler(object sender, GetMailBoxCompletedEventArgs e);
    public delegate void GetNewGuestDDICompletedEventHandler(object sender, GetNewGuestDDICompletedEventArgs e);
    public delegate void GetPbxParametersCompletedEventHandler(object sender, GetPbxParametersCompletedEventArgs e);
    public delegate void GetPersonnalAssistantCompletedEventHandler(object sender, GetPersonnalAssistantCompletedEventArgs e);
    public delegate void GetPhoneBookCompletedEventHandler(object sender, GetPhoneBookCompletedEventArgs e);
    public delegate void GetPrefixCompletedEventHandler(object sender, GetPrefixCompletedEventArgs e);
    public delegate void GetSDKCompletedEventHandler(object sender, GetSDKCompletedEventArgs e);
    public delegate void GetStaticStateCompletedEventHandler(object sender, GetStaticStateCompletedEventArgs e);
    public delegate void GetSubscriberAppointmentCompletedEventHandler(object sender, GetSubscriberAppointmentCompletedEventArgs e);
    public delegate void GetSubscriberBarringCompletedEventHandler(object sender, GetSubscriberBarringCompletedEventArgs e);
    public delegate void GetSubscriberMeteringCompletedEventHandler(object sender, GetSubscriberMeteringCompletedEventArgs e);
    public delegate void GetSubscriberSetPasswordCompletedEventHandler(object sender, GetSubscriberSetPasswordCompletedEventArgs e);
    /// <summary>
    /// Login, Logout, Notify and ProcessDataId completions carry no status object either, so a
    /// handler learns only of errors and cancellation.
    /// </summary>
    public delegate void LoginCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void LogoutCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void NotifyCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void ProcessDataIdCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void PutFileCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    /// <summary>
    /// The reset and set handlers take the status-only classes declared above.
    /// </summary>
    public delegate void ResetDRCompletedEventHandler(object sender, ResetDRCompletedEventArgs e);
    public delegate void ResetGuestDDICompletedEventHandler(object sender, ResetGuestDDICompletedEventArgs e);
    public delegate void SetCollectiveSpeedDialCompletedEventHandler(object sender, SetCollectiveSpeedDialCompletedEventArgs e);
    public delegate void SetDRCompletedEventHandler(object sender, SetDRCompletedEventArgs e);
    public delegate void SetGuestDDICompletedEventHandler(object sender, SetGuestDDICompletedEventArgs e);
    public delegate void SetGuestParametersCompletedEventHandler(object sender, SetGuestParametersCompletedEventArgs e);
    public delegate void SetLineCompletedEventHandler(object sender, SetLineCompletedEventArgs e);
    public delegate void SetMailBoxCompletedEventHandler(object sender, SetMailBoxCompletedEventArgs e);
    public delegate void SetPersonnalAssistantCompletedEventHandler(object sender, SetPersonnalAssistantCompletedEventArgs e);
    public delegate void SetPhoneBookCompletedEventHandler(object sender, SetPhoneBookCompletedEventArgs e);
    public delegate void SetSDKCompletedEventHandler(object sender, SetSDKCompletedEventArgs e);
    public delegate void SetSubscriberAppointmentCompletedEventHandler(object sender, SetSubscriberAppointmentCompletedEventArgs e);
    public delegate void SetSubscriberBarringCompletedEventHandler(object sender, SetSubscriberBarringCompletedEventArgs e);
    public delegate void SetSubscriberMeteringCompletedEventHandler(object sender, SetSubscriberMeteringCompletedEventArgs e);
    public delegate void SetSubscriberSetPasswordCompletedEventHandler(object sender, SetSubscriberSetPasswordCompletedEventArgs e);
    public delegate void dummyCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    /// <summary>
    /// These three take the derived classes above, so their handlers can read the status and, for
    /// the first two, a string value.
    /// </summary>
    public delegate void GetCurrentGuestDDICompletedEventHandler(object sender, GetCurrentGuestDDICompletedEventArgs e);
    public delegate void GetVersionCompletedEventHandler(object sender, GetVersionCompletedEventArgs e);
    public delegate void ResetMailBoxCompletedEventHandler(object sender, ResetMailBoxCompletedEventArgs e);
}
