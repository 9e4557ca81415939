/*
 * Caches the display state of one supervised telephony device. Assigning Device subscribes to that
 * device's ChangeEvent. Both that assignment and every later device notification run updateData,
 * which maps the raw state and forward flags onto PhoneState, DestinationState, ForwardState, call
 * origin and direction, and the capability flags, then raises this object's ChangeEvent. Names are
 * read from and written to the attached device. Every other value is a plain cached field that
 * only updateData or outside callers change.
 */
namespace vellaTra
{
    using System;

    using ValtaZa.Supervision;
    using TorviRen;

    [System.Runtime.InteropServices.ComVisible(false)]
    public class UserData
    {
        private bool m_CallCapability;
        private UserControl.eCallDirection m_CallDirection;
        private int m_CallOrigin;
        /// <summary>
        /// Raised with empty EventArgs after each recomputation, both when a new device is assigned
        /// and when the attached device reports a change.
        /// </summary>
        public event ChangeEventHandler ChangeEvent;
        /// <summary>
        /// Device whose ChangeEvent this instance listens to; replaced only through the Device
        /// setter, so subscribe and unsubscribe stay paired.
        /// </summary>
        private ValtaZa.Supervision.Device m_Device;
        private int m_DestinationState;
        private bool m_PickupCapability;
        private int m_PhoneState;
        private bool m_SettingsCapability;
        private DeviceForwardStates m_ForwardState;
        private bool m_NomadicActivated;
        private bool m_DeflectCapability;
        private bool m_TransferVMBCapability;

        /// <summary>
        /// Leaves every field at its default: no device, zero states and all capabilities false.
        /// Name properties read as empty strings until Device is set.
        /// </summary>
        public UserData()
        {
        }

        /// <summary>
        /// Call capability.
        /// </summary>
        public bool CallCapability
        {
            get
            {
                return this.m_CallCapability;
            }
            set
            {
                this.m_CallCapability = value;
            }
        }

        /// <summary>
        /// Call direction.
        /// </summary>
        public UserControl.eCallDirection CallDirection
        {
            get
            {
                return this.m_CallDirection;
            }
            set
            {
                this.m_CallDirection = value;
            }
        }

        /// <summary>
        /// Call origin. 0 = extern, 1 = intern.
        /// </summary>
        public int CallOrigin
        {
            // Besides 0 and 1, SetOrigin and updateData store -1 when no origin bit applies or a
            // forward state is active.
            get
            {
                return this.m_CallOrigin;
            }
            set
            {
                this.m_CallOrigin = value;
            }
        }

        /// <summary>
        /// Device reference.
        /// </summary>
        public ValtaZa.Supervision.Device Device
        {
            get
            {
                return this.m_Device;
            }
            // Only a different reference triggers work, so reassigning the same device neither
            // subscribes twice nor raises ChangeEvent.
            set
            {
                if (m_Device != value)
                {
                    var device = m_Device;
                    if (device != null)
                    {
                        // Detach from the old device first so its later changes stop updating this
                        // instance.
                        device.ChangeEvent -= this.Device_ChangeEvent;
                    }
                    this.m_Device = value;
                    ValtaZa.Supervision.Device device1 = this.m_Device;
                    // Assigning null only detaches: the cached states keep their last values and
                    // no ChangeEvent is raised.
                    if (device1 != null)
                    {
                        device1.ChangeEvent += this.Device_ChangeEvent;
                        // Seed the cached values from the device's current state right away, so
                        // they are valid before the first device notification arrives.
                        this.updateData(this.m_Device.State, this.m_Device.ForwardState);
                        if (this.ChangeEvent != null)
                        {
                            this.ChangeEvent(this, new EventArgs());
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Destination state. 0 = Idle, 1 = Onhook, 2 = Sonderrufe, 3 = Sperre, 4 = Nomadic, 5 = WahlUml, 6 = Team, 7 = WahlNeben
        ///                    8 = Internvermittlung, 9 = Rufumleitung vom Techniker, 10= Rufumleitung Ziel, 11 = InM,
        ///                    12 = UCD-Fktiveintrag, 13 = IDfremdsperreintrag.
        /// </summary>
        public int DestinationState
        {
            // updateData also writes 10 here for available devices, and some state combinations
            // leave the previous value untouched. For example, busy with only the Activated
            // forward bit writes no destination.
            get
            {
                return this.m_DestinationState;
            }
            set
            {
                this.m_DestinationState = value;
            }
        }

        /// <summary>
        /// Eigenrufnummer.
        /// </summary>
        public string Edn
        {
            get
            {
                // Each name getter reads from the attached device and yields an empty string when
                // none is set.
                ValtaZa.Supervision.Device device = this.m_Device;
                if (device != null)
                {
                    return device.Number;
                }
                return string.Empty;
            }
            set
            {
                // Writes straight to the attached device's Number, so Device must be set before
                // this is assigned.
                this.m_Device.Number = value;
            }
        }

        /// <summary>
        /// Sets the first name. 
        /// </summary>
        /// <value>The first name.</value>
        public string FirstName
        {
            get
            {
                ValtaZa.Supervision.Device device = this.m_Device;
                if (device != null)
                {
                    return device.Firstname;
                }
                return string.Empty;
            }
            set
            {
                // Assigning a name with no device attached is silently ignored.
                ValtaZa.Supervision.Device device = this.m_Device;
                if (device != null)
                {
                    device.Firstname = value;
                }
            }
        }

        /// <summary>
        /// Forward state.
        /// </summary>
        public DeviceForwardStates ForwardState
        {
            // Holds the raw forward flags, None, or the single flag that updateData picked as
            // ValidForwardState.
            get
            {
                return this.m_ForwardState;
            }
            set
            {
                this.m_ForwardState = value;
            }
        }

        /// <summary>
        /// Sets the last name. 
        /// </summary>
        /// <value>The last name.</value>
        public string LastName
        {
            get
            {
                ValtaZa.Supervision.Device device = this.m_Device;
                if (device != null)
                {
                    return device.Name;
                }
                return string.Empty;
            }
            set
            {
                ValtaZa.Supervision.Device device = this.m_Device;
                if (device != null)
                {
                    device.Name = value;
                }
            }
        }

        /// <summary>
        /// Cached nomadic flag. updateData copies it from the nomadic forward bit in most branches,
        /// forces it true in the nomadic-only branch and clears it for unknown devices.
        /// </summary>
        public bool NomadicActivated
        {
            get
            {
                return this.m_NomadicActivated;
            }
            set
            {
                this.m_NomadicActivated = value;
            }
        }

        /// <summary>
        /// Phone state. Based on OxAp.
        /// DISCONNECTED    0x00 / 0 / 0,     Available-->0
        /// HOLD            0x01 / 1 / 0      Busy------>1
        /// CONNECTED       0x02 / 2 / 2      Forward--->4
        /// BUSY            0x04 / 3 / 0      Caution--->3
        /// NOMADIC         0x08 / 0 / 4      NotAvailab>2
        /// CALLREQ         0x10 / 4 / 0
        /// ALTERNATING     0x20 / 5 / 5
        /// TEAM            0x40 / 6 / 6
        /// NEIGHBOUR       0x80 / 7 / 7
        /// MULTICALLSETUP 0x100 / 8 / 8
        /// </summary>
        public int PhoneState
        {
            // updateData first stores the raw numeric device state here, then replaces it with a
            // small code (0 to 8 or 10). Combinations no branch handles keep the raw value.
            get
            {
                return this.m_PhoneState;
            }
            set
            {
                this.m_PhoneState = value;
            }
        }

        /// <summary>
        /// Picup capability.
        /// </summary>
        public bool PickupCapability
        {
            get
            {
                return this.m_PickupCapability;
            }
            set
            {
                this.m_PickupCapability = value;
            }
        }

        /// <summary>
        /// Deflect capability.
        /// </summary>
        public bool DeflectCapability
        {
            get
            {
                return this.m_DeflectCapability;
            }
            set
            {
                this.m_DeflectCapability = value;
            }
        }

        /// <summary>
        /// Settings capability.
        /// </summary>
        public bool SettingsCapability
        {
            get
            {
                return this.m_SettingsCapability;
            }
            set
            {
                this.m_SettingsCapability = value;
            }
        }

        /// <summary>
        /// TransferVMB capability.
        /// </summary>
        public bool TransferVMBCapability
        {
            get
            {
                return this.m_TransferVMBCapability;
            }
            set
            {
                this.m_TransferVMBCapability = value;
            }
        }

        /// <summary>
        /// Sets the call direction.
        /// </summary>
        /// <param name="Direction">The direction.</param>
        private void SetDirection(ValtaZa.Supervision.DeviceStates Direction)
        {
            // Direction arrives already masked, so a value with both direction bits or neither
            // matches no case and falls through to None.
            ValtaZa.Supervision.DeviceStates States = Direction;
            switch (States)
            {
                case DeviceStates.Incoming: // 0x40
                    this.CallDirection = UserControl.eCallDirection.Incoming;
                    return;

                case DeviceStates.Outgoing: // 0x80
                    this.CallDirection = UserControl.eCallDirection.Outgoing;
                    return;
            }
            this.CallDirection = UserControl.eCallDirection.None;
        }

        /// <summary>
        /// Sets the call direction.
        /// </summary>
        /// <param name="Origin">The origin.</param>
        private void SetOrigin(ValtaZa.Supervision.DeviceStates Origin)
        {
            ValtaZa.Supervision.DeviceStates Status = Origin;
            // ExternPresent gives 0 and InternPresent gives 1. No origin bit, or both bits, gives
            // -1, the same "no origin" value updateData uses.
            if (Status != DeviceStates.ExternPresent)
            {  // 0x10
                if (Status == DeviceStates.InternPresent)
                { // 0x20
                    this.CallOrigin = 1;
                    return;
                }
            }
            else
            {
                this.CallOrigin = 0;
                return;
            }
            this.CallOrigin = -1;
        }

        /// <summary>
        /// Called when [device_ change event].
        /// </summary>
        /// <param name="sender">The sender.</param>
        /// <param name="e">The <see cref="ValtaZa.Supervision.ChangeEventArgs"/> instance containing the event data.</param>
        private void Device_ChangeEvent(object sender, ValtaZa.Supervision.ChangeEventArgs e)
        {
            // Logs every device notification at debug level through the form's shared static log,
            // including the number and both raw states.
            BlfForm.m_GLog.Add(Assembly.vellaTra, Severity.Debug, Category.Internal, "ChangeEvent on " + this.Edn + ", State: " + e.State.ToString() + ", ForwardState: " + e.ForwardState.ToString());
            // Uses the state carried in the event arguments rather than re-reading the device.
            this.updateData(e.State, e.ForwardState);
            if (this.ChangeEvent != null)
            {
                this.ChangeEvent(this, new EventArgs());
            }
        }

        /// <summary>
        /// Updates the data.
        /// </summary>
        /// <param name="_State">State.</param>
        /// <param name="_ForwardState">Forward state.</param>
        private void updateData(ValtaZa.Supervision.DeviceStates _State, ValtaZa.Supervision.DeviceForwardStates _ForwardState)
        {
            // Stays None when no forwarding-type bit is set, so branches that copy it end up
            // clearing ForwardState.
            ValtaZa.Supervision.DeviceForwardStates ValidForwardState = DeviceForwardStates.None;
            // Start from the raw values. The branches below replace them, and any combination no
            // branch matches keeps these.
            this.PhoneState = (int)_State;
            this.ForwardState = _ForwardState;
            // Split the state into availability category, origin and direction so each part can be
            // judged on its own.
            ValtaZa.Supervision.DeviceStates StateMask = _State & DeviceStates.AvailabilityCategoryMask; // 0x0F
            ValtaZa.Supervision.DeviceStates Origin = _State & DeviceStates.OriginMask; // 0x30
            ValtaZa.Supervision.DeviceStates Direction = _State & DeviceStates.DirectionMask; // 0xc0
            // Nomadic is read as a separate flag because several branches keep it alongside
            // another kind of forwarding.
            bool NomadicActivated = (_ForwardState & ValtaZa.Supervision.DeviceForwardStates.NomadicActivated) == ValtaZa.Supervision.DeviceForwardStates.NomadicActivated; //0x4
            //
            if (_ForwardState != DeviceForwardStates.None)
            {
                // Any forwarding clears origin and direction. The busy and alerting cases below
                // set them again from the state bits.
                this.CallOrigin = -1;
                this.CallDirection = UserControl.eCallDirection.None;
                // These five checks run in turn and the last match wins, so Activated outranks
                // Home, Fi, Oaa and Emergency. For example, flags holding both EmergencyActivated
                // and Activated yield Activated.
                if ((_ForwardState & ValtaZa.Supervision.DeviceForwardStates.EmergencyActivated) == ValtaZa.Supervision.DeviceForwardStates.EmergencyActivated) //0x100
                {
                    ValidForwardState = DeviceForwardStates.EmergencyActivated;
                }
                if ((_ForwardState & ValtaZa.Supervision.DeviceForwardStates.OaaActivated) == ValtaZa.Supervision.DeviceForwardStates.OaaActivated) //0x200
                {
                    ValidForwardState = DeviceForwardStates.OaaActivated;
                }
                if ((_ForwardState & ValtaZa.Supervision.DeviceForwardStates.FiActivated) == ValtaZa.Supervision.DeviceForwardStates.FiActivated) //0x80
                {
                    ValidForwardState = DeviceForwardStates.FiActivated;
                }
                if ((_ForwardState & ValtaZa.Supervision.DeviceForwardStates.HomeActivated) == ValtaZa.Supervision.DeviceForwardStates.HomeActivated) //0x400
                {
                    ValidForwardState = DeviceForwardStates.HomeActivated;
                }
                if ((_ForwardState & ValtaZa.Supervision.DeviceForwardStates.Activated) == ValtaZa.Supervision.DeviceForwardStates.Activated) //0x40
                {
                    ValidForwardState = DeviceForwardStates.Activated;
                }

                //Sonderruf RC_AVS_SPECIALCALL_INTERN = 32
                if ((_ForwardState & ValtaZa.Supervision.DeviceForwardStates.SpecialCallIntern) == ValtaZa.Supervision.DeviceForwardStates.SpecialCallIntern) //0x20
                {
                    // The else-if chain picks one forward kind by priority: special intern call,
                    // all calls, barring, number switch, lift, then nomadic. PhoneState and
                    // DestinationState get that branch's code.
                    this.PhoneState = 8;
                    this.ForwardState = DeviceForwardStates.None;
                    this.NomadicActivated = NomadicActivated;
                    this.DestinationState = 8;
                }
                //Alle Anrufe RC_AVS_INCOMINGCALLS = 2
                else if ((_ForwardState & ValtaZa.Supervision.DeviceForwardStates.AllCalls) == ValtaZa.Supervision.DeviceForwardStates.AllCalls) //0x2
                {
                    this.PhoneState = 2;
                    this.ForwardState = ValidForwardState;
                    this.NomadicActivated = NomadicActivated;
                    this.DestinationState = 2;
                }
                //Sperre RC_AVS_BARRING = 16
                else if ((_ForwardState & ValtaZa.Supervision.DeviceForwardStates.Barring) == ValtaZa.Supervision.DeviceForwardStates.Barring) //0x10
                {
                    this.PhoneState = 5;
                    this.ForwardState = DeviceForwardStates.None;
                    this.NomadicActivated = NomadicActivated;
                    this.DestinationState = 5;
                }
                //Rufnummerumschaltung RC_AVS_NUMBERSWITCH = 1
                else if ((_ForwardState & ValtaZa.Supervision.DeviceForwardStates.Switched) == ValtaZa.Supervision.DeviceForwardStates.Switched) //0x1
                {
                    this.PhoneState = 6;
                    this.ForwardState = ValidForwardState;
                    this.NomadicActivated = NomadicActivated;
                    // A switched number on a device that is not available shows destination 2. On
                    // an available one it shows 6, but the Available case below then overrides it
                    // with 10.
                    if (StateMask != DeviceStates.Available) {
                        this.DestinationState = 2;
                    }
                    else {
                        this.DestinationState = 6;
                    }
                }
                //Heranholen
                else if ((_ForwardState & ValtaZa.Supervision.DeviceForwardStates.Lifted) == ValtaZa.Supervision.DeviceForwardStates.Lifted) //0x8
                {
                    this.PhoneState = 7;
                    this.ForwardState = ValidForwardState;
                    this.NomadicActivated = NomadicActivated;
                    this.DestinationState = 7;
                }
                else if ((_ForwardState & ValtaZa.Supervision.DeviceForwardStates.NomadicActivated) == ValtaZa.Supervision.DeviceForwardStates.NomadicActivated) //0x4
                {
                    // Nomadic with no higher-priority forward bit forces the flag true and clears
                    // ForwardState.
                    this.PhoneState = 4;
                    this.ForwardState = DeviceForwardStates.None;
                    this.NomadicActivated = true;
                    this.DestinationState = 4;
                }
            }

            // Settings are allowed for every category except Unknown, which clears this flag
            // below.
            this.SettingsCapability = true;
            ValtaZa.Supervision.DeviceStates state = StateMask;
            // Category values outside these four cases keep whatever the forward block produced.
            switch (state)
            {
                case DeviceStates.Available: //1
                // Available
                    if (_ForwardState == DeviceForwardStates.None)
                    {
                        this.PhoneState = 10;
                        this.ForwardState = DeviceForwardStates.None;
                        this.NomadicActivated = NomadicActivated;
                        this.DestinationState = 10;
                    }
                    if ((_ForwardState & ValtaZa.Supervision.DeviceForwardStates.Switched) == ValtaZa.Supervision.DeviceForwardStates.Switched) //0x1
                    {
                        this.DestinationState = 10;
                    }
                    if ((_ForwardState & ValtaZa.Supervision.DeviceForwardStates.Lifted) == ValtaZa.Supervision.DeviceForwardStates.Lifted) //0x8
                    {
                        this.DestinationState = 10;
                    }
                    var forwardState = _ForwardState;
                    // Switched or lifted always turns the destination into 10 here. Nomadic does
                    // so only without all calls, special intern call or barring, so Nomadic plus
                    // Barring keeps destination 5.
                    if (NomadicActivated &&
                               (forwardState & ValtaZa.Supervision.DeviceForwardStates.AllCalls) != ValtaZa.Supervision.DeviceForwardStates.AllCalls &&
                               (forwardState & ValtaZa.Supervision.DeviceForwardStates.SpecialCallIntern) != ValtaZa.Supervision.DeviceForwardStates.SpecialCallIntern &&
                               (forwardState & ValtaZa.Supervision.DeviceForwardStates.Barring) != ValtaZa.Supervision.DeviceForwardStates.Barring)
                    {
                        this.DestinationState = 10;
                    }
                    // Available means no call in progress: no origin or direction, calling
                    // allowed, nothing to pick up.
                    this.CallOrigin = -1;
                    this.CallDirection = UserControl.eCallDirection.None;
                    this.CallCapability = true;
                    this.PickupCapability = false;
                    return;

                case DeviceStates.WorkInProgress: //2
                // Belegt
                    this.PhoneState = 1;
                    this.ForwardState = DeviceForwardStates.None;
                    this.NomadicActivated = NomadicActivated;
                    // Destination 1 is written only with no forwarding, or when the lift or
                    // nomadic bit is set. For example, all-calls forwarding alone keeps
                    // destination 2 from the chain.
                    if (_ForwardState == DeviceForwardStates.None
                               || (_ForwardState & ValtaZa.Supervision.DeviceForwardStates.Lifted) == ValtaZa.Supervision.DeviceForwardStates.Lifted
                               || (_ForwardState & ValtaZa.Supervision.DeviceForwardStates.NomadicActivated) == ValtaZa.Supervision.DeviceForwardStates.NomadicActivated)
                    {
                        this.DestinationState = 1;
                    }
                    // Runs after the forward block, so a busy device shows its real origin and
                    // direction even with forwarding active.
                    this.SetOrigin(Origin);
                    this.SetDirection(Direction);
                    // CallCapability is not touched in this case, so it keeps whatever the
                    // previous state set.
                    this.PickupCapability = false;
                    return;

                case DeviceStates.Alerting: //4
                    // Alerting maps to PhoneState 0 and follows the same destination rule as busy,
                    // with destination 0.
                    this.PhoneState = 0;
                    this.ForwardState = DeviceForwardStates.None;
                    this.NomadicActivated = NomadicActivated;
                    if (_ForwardState == DeviceForwardStates.None
                               || (_ForwardState & ValtaZa.Supervision.DeviceForwardStates.Lifted) == ValtaZa.Supervision.DeviceForwardStates.Lifted
                               || (_ForwardState & ValtaZa.Supervision.DeviceForwardStates.NomadicActivated) == ValtaZa.Supervision.DeviceForwardStates.NomadicActivated)
                    {
                        this.DestinationState = 0;
                    }
                    this.SetOrigin(Origin);
                    this.SetDirection(Direction);
                    this.CallCapability = true;
                    // Pickup is offered only for devices on the local site. This reads m_Device,
                    // so it needs a device attached.
                    if (this.m_Device.Site.Location == SiteLocation.Local)
                    {
                        this.PickupCapability = true;
                        return;
                    }
                    this.PickupCapability = false;
                    return;

                case DeviceStates.Unknown: //8
                // Not available
                    this.SettingsCapability = false;
                    // Everything is reset unless both Activated and AllCalls are set. With both,
                    // the chain's forwarding result survives: Activated plus AllCalls alone gives
                    // PhoneState 2, destination 2 and ForwardState Activated.
                    if ((_ForwardState & ValtaZa.Supervision.DeviceForwardStates.Activated) != ValtaZa.Supervision.DeviceForwardStates.Activated ||
                        (_ForwardState & ValtaZa.Supervision.DeviceForwardStates.AllCalls) != ValtaZa.Supervision.DeviceForwardStates.AllCalls)
                    {
                        this.PhoneState = 3;
                        this.ForwardState = DeviceForwardStates.None;
                        this.NomadicActivated = false;
                        this.DestinationState = 3;
                        this.CallOrigin = -1;
                        this.CallDirection = UserControl.eCallDirection.None;
                        this.CallCapability = false;
                        // updateData changes the deflect and TransferVMB capabilities only here,
                        // clearing them.
                        this.DeflectCapability = false;
                        this.PickupCapability = false;
                        this.TransferVMBCapability = false;
                    }
                    return;
            }
            return;
        }
    }
}
