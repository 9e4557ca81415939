/*
 * Implements headset commands for a virtual device by turning each call into a DevicePipeMessage
 * for the VirtualDevice stored at construction. Commands and settings build a SET_Value message
 * with a selector string and, for some, a value; they queue it through AddToSendQueue and report
 * at most whether queuing threw. Queries build a GET_Value message, take a string reply from
 * WriteToHIDInternalNoBlocking and parse it in a second step, mapping any transport or parse
 * failure to a fixed default such as NOT_SET, false, "0" or an empty string. Most other members
 * only write a debug log line and return a constant, so they never touch the pipe. No state is
 * kept besides the device reference, and this code requires no call order.
 */
using Norsafen.Device.Common;
using Norsafen.Device.Hydra;
using Norsafen.Utility;
using System;
using System.Diagnostics;
namespace Norsafen.Device.Virtual
{
    /// <summary>
    /// Declared abstract but has no abstract members, so derived classes inherit every command as
    /// written here. Each call builds a new message, and no reply is cached between calls.
    /// </summary>
    public abstract class BaseVirtualHostCommand
    {
        /// <summary>
        /// Typed as IDevice, yet every member that uses the pipe casts it to VirtualDevice. A
        /// device of another type raises InvalidCastException at the first such call. The query
        /// getters catch it and return their default, while queuing commands without a general
        /// catch let it reach the caller.
        /// </summary>
        private IDevice Device;
         
        /// <summary>
        /// Stores the device without checking it. A null device is accepted here and only fails
        /// later, when a member calls through the cast result.
        /// </summary>
        public BaseVirtualHostCommand(IDevice device)
        {
            Device = device;
        }

        /// <summary>
        /// Fire-and-forget. It queues SET_Value Ringing with the text On or Off and returns
        /// nothing, so the caller cannot tell whether queuing worked. Only the two pipe exceptions
        /// are swallowed; anything else thrown by the cast or by AddToSendQueue reaches the caller.
        /// </summary>
        public void Ring(bool enable)
        {           
            DevicePipeMessage message = new DevicePipeMessage();
            message.messageType = BasePipeMessage.PipeMessageType.SET_Value;
            message.selector = "Ringing";
            message.value = enable ? "On" : "Off"; 

            try
            {
                ((VirtualDevice)Device).AddToSendQueue(message);
            }
            catch (VirtualDevice.PipeNotConnectedException)
            {
                 
            }
            catch (VirtualDevice.PipeWriteFailedException)
            {
                 
            }
        }

        /// <summary>
        /// Reads and writes the Audio selector. The getter answers ON, OFF or NOT_SET, and the
        /// setter only acts on ON and OFF.
        /// </summary>
        public AudioType AudioState
        {
            get
            {                
                // The value field is left unset for a GET_Value request; the selector alone names
                // what is asked for.
                DevicePipeMessage message = new DevicePipeMessage();
                message.messageType = BasePipeMessage.PipeMessageType.GET_Value;
                message.selector = "Audio";

                // Every failed transport path returns from inside a catch, so reaching the parse
                // step below means WriteToHIDInternalNoBlocking returned normally. Its reply may
                // still be null or malformed.
                string reply = null;
                try
                {
                    // Transport and parsing sit in separate try blocks. Pipe failures and
                    // malformed replies both end in NOT_SET, but each is logged under its own
                    // catch.
                    reply =((VirtualDevice)Device).WriteToHIDInternalNoBlocking(message);
                }
                catch (VirtualDevice.PipeNotConnectedException)
                {
                     // A pipe that is not connected, or a write that failed, returns NOT_SET
                     // without any log line. A disconnected device is therefore silent, while
                     // other exceptions are logged.
                     return AudioType.NOT_SET;
                }
                catch (VirtualDevice.PipeWriteFailedException)
                {
                     return AudioType.NOT_SET;
                    
                }
                catch (ObjectDisposedException odEx)
                {
                    // ObjectDisposedException is logged as a warning rather than an error. It must
                    // stay above the general Exception catch, because C# rejects a specific catch
                    // placed after a general one.
                    LogWriter.Warn(odEx.Message);
                    return AudioType.NOT_SET;
                }
                catch (Exception ex)
                {
                    LogWriter.Error("AudioState get " + ex.Message);
                    return AudioType.NOT_SET;
                }
                try {
                    // bool.Parse accepts True or False in any letter case, with surrounding white
                    // space. A reply of " true " gives ON. A reply of On or Off, the words the
                    // setter sends, throws FormatException and gives NOT_SET. A null reply throws
                    // ArgumentNullException with the same result.
                    bool audio = bool.Parse(reply);
                    return audio ? AudioType.ON : AudioType.OFF;
                }
                catch (Exception ex)
                {
                    LogWriter.Error("AudioState get " + ex.Message);
                    return AudioType.NOT_SET;
                }
       }
            set
            {
                // Only ON and OFF produce a message, and the two branches differ only in the value
                // text sent.
                if (value == AudioType.ON)
                {                    
                    DevicePipeMessage message = new DevicePipeMessage();
                    message.messageType = BasePipeMessage.PipeMessageType.SET_Value;
                    message.selector = "Audio";
                    message.value = "On";

                    try
                    {
                        ((VirtualDevice)Device).AddToSendQueue(message);
                    }
                    catch (VirtualDevice.PipeNotConnectedException)
                    {
                         
                    }
                    catch (VirtualDevice.PipeWriteFailedException)
                    {
                         
                    }
                }

                else if (value == AudioType.OFF)
                {
                    DevicePipeMessage message = new DevicePipeMessage();
                    message.messageType = BasePipeMessage.PipeMessageType.SET_Value;
                    message.selector = "Audio";
                    message.value = "Off";
                    
                    try
                    {
                        ((VirtualDevice)Device).AddToSendQueue(message);
                    }
                    catch (VirtualDevice.PipeNotConnectedException)
                    {
                         
                    }
                    catch (VirtualDevice.PipeWriteFailedException)
                    {
                         
                    }
                }
                else
                {
                    // Any other AudioType, NOT_SET among them, sends nothing and is only logged at
                    // debug level, so assigning it never throws.
                    LogWriter.Debug("AudioType " + value.ToString() + " Not Supported for VirtualDevice");
                }
            }
        }

        /// <summary>
        /// Read-only view of the Mute selector; writes go through SetHeadsetMute, which uses the
        /// same selector with On or Off. Every failure reads as false, so a caller cannot tell an
        /// unmuted device from an unreachable one.
        /// </summary>
        public bool Mute
        {
            get
            {                
                DevicePipeMessage message = new DevicePipeMessage();
                message.messageType = BasePipeMessage.PipeMessageType.GET_Value;
                message.selector = "Mute";
                
                string reply = null;
                try
                {
                    reply = ((VirtualDevice)Device).WriteToHIDInternalNoBlocking(message);
                }
                catch (VirtualDevice.PipeNotConnectedException)
                {
                     // Transport failures return false silently, just as the AudioState getter
                     // returns NOT_SET.
                     return false;
                }
                catch (VirtualDevice.PipeWriteFailedException)
                {
                     return false;
                    
                }
                catch (ObjectDisposedException odEx)
                {
                    LogWriter.Warn(odEx.Message);
                    return false;
                }
                catch (Exception ex)
                {
                    LogWriter.Error("Mute get " + ex.Message);
                    return false;
                }

                try {
                    // Parsed as bool text like AudioState. A reply of "False" gives false, while
                    // "Off" throws FormatException and also ends as false.
                    return bool.Parse(reply);
                }
                catch (Exception ex)
                {
                    LogWriter.Error("Mute get " + ex.Message);
                    return false;
                }
            }
        }
         
        /// <summary>
        /// Sends the enum member name of sign as the value. True only means AddToSendQueue returned
        /// without one of the two pipe exceptions; it says nothing about how the device handled the
        /// request, and other exceptions propagate.
        /// </summary>
        public bool Register(RegistrationType sign)
        {
            DevicePipeMessage message = new DevicePipeMessage();
            message.messageType = BasePipeMessage.PipeMessageType.SET_Value;
            message.selector = "Register";
            message.value = sign.ToString(); 

            try
            {
                ((VirtualDevice)Device).AddToSendQueue(message);
            }
            catch (VirtualDevice.PipeNotConnectedException)
            {
                return false;
            }
            catch (VirtualDevice.PipeWriteFailedException)
            {
                return false;

            }
            return true;
        }

        /// <summary>
        /// Sends the enum member name of verType as the value. On success the reply is returned
        /// unchanged, so a null reply passes through as null. Every caught failure returns the text
        /// "0", which callers see in place of a version.
        /// </summary>
        public string GetVersion(VersionType verType)
        {            
            DevicePipeMessage message = new DevicePipeMessage();
            message.messageType = BasePipeMessage.PipeMessageType.GET_Value;
            message.selector = "Version";
            message.value = verType.ToString();
            
            string reply = null;
            try
            {
                reply = ((VirtualDevice)Device).WriteToHIDInternalNoBlocking(message);
            }
            catch (VirtualDevice.PipeNotConnectedException)
            {
                 return "0";
            }
            catch (VirtualDevice.PipeWriteFailedException)
            {
                 return "0";
                
            }
            catch (ObjectDisposedException odEx)
            {
                LogWriter.Warn(odEx.Message);
                return "0";
            }
            catch (Exception ex)
            {
                LogWriter.Error("GetVersion get " + ex.Message);
                return "0";
            }

            return reply;           
        }

        /// <summary>
        /// Asks whether feature, sent by its enum member name, is supported. A failed query, an
        /// unparsable reply and an explicit False reply all read as false.
        /// </summary>
        public bool IsSupported(FeatureType feature)
        {            
            DevicePipeMessage message = new DevicePipeMessage();
            message.messageType = BasePipeMessage.PipeMessageType.GET_Value;
            message.selector = "IsSupported";
            message.value = feature.ToString();
            
            string reply = null;
            try
            {
                // Same transport step and catch order as the other queries; only the log prefix
                // and the default differ.
                reply = ((VirtualDevice)Device).WriteToHIDInternalNoBlocking(message);
            }
            catch (VirtualDevice.PipeNotConnectedException)
            {
                 return false;
            }
            catch (VirtualDevice.PipeWriteFailedException)
            {
                 return false;
                
            }
            catch (ObjectDisposedException odEx)
            {
                LogWriter.Warn(odEx.Message);
                return false;
            }
            catch (Exception ex)
            {
                LogWriter.Error("IsSupported " + ex.Message);
                return false;
            }
            try {
                return bool.Parse(reply);
            }
            catch (Exception ex)
            {
                LogWriter.Error("IsSupported " + ex.Message);
                return false;
            }

        }

        /// <summary>
        /// Writes the Mute selector that the Mute getter reads. It returns nothing, and only the
        /// two pipe exceptions are swallowed.
        /// </summary>
        public void SetHeadsetMute(bool bMute)
        {            
            DevicePipeMessage message = new DevicePipeMessage();
            message.messageType = BasePipeMessage.PipeMessageType.SET_Value;
            message.selector = "Mute";
            message.value = bMute ? "On" : "Off"; 

            try
            {
                ((VirtualDevice)Device).AddToSendQueue(message);
            }
            catch (VirtualDevice.PipeNotConnectedException)
            {
                 
            }
            catch (VirtualDevice.PipeWriteFailedException)
            {
                 

            }
        }

        /// <summary>
        /// Despite the name, this queues a SET_Value message and sends no value. It returns only
        /// whether queuing threw; no serial number comes back from this overload.
        /// </summary>
        public bool GetSerialNumber(DeviceType devType)
        {            
            DevicePipeMessage message = new DevicePipeMessage();
            message.messageType = BasePipeMessage.PipeMessageType.SET_Value;
            // The device type goes into the selector itself, not the value field. A member named X
            // gives the selector GetSerialNumberX.
            message.selector = "GetSerialNumber" + devType.ToString(); 

            try
            {
                ((VirtualDevice)Device).AddToSendQueue(message);
            }
            catch (VirtualDevice.PipeNotConnectedException)
            {
                return false;
            }
            catch (VirtualDevice.PipeWriteFailedException)
            {
                return false;

            }
            return true;
        }

        /// <summary>
        /// Unlike the other members, this overload calls VirtualDevice.GetSerialNumber directly,
        /// with no pipe message and no exception handling. Its result and any exception, including
        /// a failed cast, come from that call unchanged.
        /// </summary>
        public bool GetSerialNumber(DeviceType devType, Byte[] serialNumber)
        {
            return ((VirtualDevice)Device).GetSerialNumber(devType, serialNumber);
        }

        /// <summary>
        /// Queues a GetProximity request as a SET_Value message and reports only whether queuing
        /// threw; no proximity reading is returned here.
        /// </summary>
        public bool GetProximity()
        {            
            DevicePipeMessage message = new DevicePipeMessage();
            message.messageType = BasePipeMessage.PipeMessageType.SET_Value;
            message.selector = "GetProximity"; 

            try
            {
                ((VirtualDevice)Device).AddToSendQueue(message);
            }
            catch (VirtualDevice.PipeNotConnectedException)
            {
                 return false;
            }
            catch (VirtualDevice.PipeWriteFailedException)
            {
                 return false;
                
            }
            return true;
        }

        /// <summary>
        /// The only queuing command that also catches ObjectDisposedException and every other
        /// exception. It returns false rather than throwing for any failure, including a failed
        /// cast of Device.
        /// </summary>
        public bool EnableProximity(bool bEnable)
        {
            DevicePipeMessage message = new DevicePipeMessage();
            message.messageType = BasePipeMessage.PipeMessageType.SET_Value;
            message.selector = "EnableProximity";
            message.value = bEnable ? "On" : "Off"; 
            
            try
            {
                ((VirtualDevice)Device).AddToSendQueue(message);

            }
            catch (VirtualDevice.PipeNotConnectedException)
            {
                 return false;
            }
            catch (VirtualDevice.PipeWriteFailedException)
            {
                 return false;
                
            }
            catch (ObjectDisposedException odEx)
            {
                LogWriter.Warn(odEx.Message);
                return false;
            }
            catch (Exception ex)
            {
                LogWriter.Error("EnableProximity " + ex.Message);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Read-only query of the HeadsetType selector, with the same two-step transport and parse
        /// shape as AudioState.
        /// </summary>
        public HeadsetType HeadsetType
        {
            get
            {                
                DevicePipeMessage message = new DevicePipeMessage();
                message.messageType = BasePipeMessage.PipeMessageType.GET_Value;
                message.selector = "HeadsetType";

                string reply = null;
                try
                {
                    reply = ((VirtualDevice)Device).WriteToHIDInternalNoBlocking(message);
                }
                catch (VirtualDevice.PipeNotConnectedException)
                {
                     return HeadsetType.NOT_SET;
                }
                catch (VirtualDevice.PipeWriteFailedException)
                {
                     return HeadsetType.NOT_SET;
                    
                }
                catch (ObjectDisposedException odEx)
                {
                    LogWriter.Warn(odEx.Message);
                    return HeadsetType.NOT_SET;
                }
                catch (Exception ex)
                {
                    LogWriter.Error("HeadsetType get " + ex.Message);
                    return HeadsetType.NOT_SET;
                }

                try {
                    // Enum.Parse here is case-sensitive and also accepts numeric text. A reply of
                    // "3" yields the value 3 even when no member has it. An unknown name, an empty
                    // string or null throws and gives NOT_SET.
                    return (HeadsetType)Enum.Parse(typeof(HeadsetType), reply);
                }
                catch (Exception ex)
                {
                    LogWriter.Error("HeadsetType get " + ex.Message);
                    return HeadsetType.NOT_SET;
                }
            }
        }
         
        /// <summary>
        /// This and each member below whose only action is a debug log sends nothing over the pipe.
        /// It returns a fixed value whatever its arguments are; here that value is false.
        /// </summary>
        public bool SetActiveLink(LineType lineType, bool bActive)
        {
            LogWriter.Debug("SetActiveLink Not Implemented for VirtualDevice");
            return false;
        }

        public bool IsLineActive(LineType lineType)
        {
            LogWriter.Debug("IsLineActive Not Implemented for VirtualDevice");
            return false;
        }

        public bool Hold(LineType lineType, bool bHold)
        {
            LogWriter.Debug("Hold Not Implemented for VirtualDevice");
            return false;
        }

        public bool GetHoldState(LineType lineType)
        {
            LogWriter.Debug("GetHoldState Not Implemented for VirtualDevice");
            return false;
        }

        /// <summary>
        /// Reading DialedKey gives 0 and writes a debug line on every read, so polling it adds a
        /// log entry each time.
        /// </summary>
        public int DialedKey { get { LogWriter.Debug("DialedKey Not Implemented for VirtualDevice"); return 0; } }

        public AudioLinkState AudioLinkState { get { LogWriter.Debug("AudioLinkState Not Implemented for VirtualDevice"); return AudioLinkState.NOT_SET; } }
        
        public bool IsHeadsetDocked { get { LogWriter.Debug("IsHeadsetDocked Not Implemented for VirtualDevice"); return false; } }

        public string HeadsetProductName { get { LogWriter.Debug("HeadsetProductName Not Implemented for VirtualDevice"); return ""; } }

        public AudioLocation AudioLocation { get { LogWriter.Debug("AudioLocation Not Implemented for VirtualDevice"); return AudioLocation.UNKNOWN; } }

        /// <summary>
        /// Returns null, so a caller must check the result before reading any battery information
        /// from it.
        /// </summary>
        public IBTBatteryInfo BatteryInfo { get { LogWriter.Debug("BatteryInfo Not Implemented for VirtualDevice"); return null; } }

        public bool IsConstant(ushort usage)
        {
            LogWriter.Debug("IsConstant Not Implemented for VirtualDevice");
            return false;
        }

        /// <summary>
        /// Queried like HeadsetType, returning NOT_SET for transport failures and for replies that
        /// Enum.Parse rejects.
        /// </summary>
        public HeadsetState HeadsetState
        {
            get
            {                
                DevicePipeMessage message = new DevicePipeMessage();
                message.messageType = BasePipeMessage.PipeMessageType.GET_Value;
                message.selector = "HeadsetState";

                string reply = null;
                try
                {
                    reply = ((VirtualDevice)Device).WriteToHIDInternalNoBlocking(message);
                }
                catch (VirtualDevice.PipeNotConnectedException)
                {
                    return HeadsetState.NOT_SET;
                }
                catch (VirtualDevice.PipeWriteFailedException)
                {
                    return HeadsetState.NOT_SET;

                }
                catch (ObjectDisposedException odEx)
                {
                    LogWriter.Warn(odEx.Message);
                    return HeadsetState.NOT_SET;
                }
                catch (Exception ex)
                {
                    LogWriter.Error("HeadsetState get " + ex.Message);
                    return HeadsetState.NOT_SET;
                }

                try
                {
                    // A reply must match a HeadsetState member name exactly in case, or be numeric
                    // text. Any other reply falls into the catch below.
                    return (HeadsetState)Enum.Parse(typeof(HeadsetState), reply);
                }
                catch (Exception ex)
                {
                    LogWriter.Error("HeadsetState get " + ex.Message);
                    return HeadsetState.NOT_SET;
                }
            }
        }

        /// <summary>
        /// The mobile call commands from here to MuteMobileCall share one shape: a SET_Value
        /// message, a fixed selector and, for some, a value. True means only that queuing did not
        /// throw either of the two pipe exceptions.
        /// </summary>
        public bool AnswerMobileCall()
        {          
            DevicePipeMessage message = new DevicePipeMessage();
            message.messageType = BasePipeMessage.PipeMessageType.SET_Value;
            message.selector = "AnswerMobileCall"; 
            try
            {
                ((VirtualDevice)Device).AddToSendQueue(message);
            }
            catch (VirtualDevice.PipeNotConnectedException)
            {
                return false;
            }
            catch (VirtualDevice.PipeWriteFailedException)
            {
                return false;

            }
            return true;
        }

        public bool EndMobileCall()
        {             
            DevicePipeMessage message = new DevicePipeMessage();
            message.messageType = BasePipeMessage.PipeMessageType.SET_Value;
            message.selector = "EndMobileCall"; 
            try
            {
                ((VirtualDevice)Device).AddToSendQueue(message);
            }
            catch (VirtualDevice.PipeNotConnectedException)
            {
                return false;
            }
            catch (VirtualDevice.PipeWriteFailedException)
            {
                return false;

            }
            return true;
        }
        
        public bool Redial()
        {            
            DevicePipeMessage message = new DevicePipeMessage();
            message.messageType = BasePipeMessage.PipeMessageType.SET_Value;
            // The method is named Redial, but the selector sent is RedialMobileCall.
            message.selector = "RedialMobileCall"; 
            try
            {
                ((VirtualDevice)Device).AddToSendQueue(message);
            }
            catch (VirtualDevice.PipeNotConnectedException)
            {
                return false;
            }
            catch (VirtualDevice.PipeWriteFailedException)
            {
                return false;

            }
            return true;
        }

        public bool MakeMobileCall(string callerID)
        {            
            DevicePipeMessage message = new DevicePipeMessage();
            message.messageType = BasePipeMessage.PipeMessageType.SET_Value;
            message.selector = "MakeMobileCall";
            // callerID is passed through as the value without any check, so null or empty text is
            // queued as it is.
            message.value = callerID;
            try
            {
                ((VirtualDevice)Device).AddToSendQueue(message);
            }
            catch (VirtualDevice.PipeNotConnectedException)
            {
                return false;
            }
            catch (VirtualDevice.PipeWriteFailedException)
            {
                return false;

            }
            return true;
        }

        /// <summary>
        /// Returns bool, but no status is read. A SET_Value MobileCallStatus request is queued, and
        /// the result only reports whether queuing threw.
        /// </summary>
        public bool GetMobileCallStatus()
        {            
            DevicePipeMessage message = new DevicePipeMessage();
            message.messageType = BasePipeMessage.PipeMessageType.SET_Value;
            message.selector = "MobileCallStatus";
            try
            {
                ((VirtualDevice)Device).AddToSendQueue(message);
            }
            catch (VirtualDevice.PipeNotConnectedException)
            {
                return false;
            }
            catch (VirtualDevice.PipeWriteFailedException)
            {
                return false;

            }
            return true;
        }

        /// <summary>
        /// No parse step follows, so the reply text is returned as it is. A null reply passes
        /// through as null, while every caught failure yields an empty string.
        /// </summary>
        public string CallerID
        {
            get
            {                
                DevicePipeMessage message = new DevicePipeMessage();
                message.messageType = BasePipeMessage.PipeMessageType.GET_Value;
                message.selector = "MobileCallerID";

                string number = null;
                try
                {
                    number = ((VirtualDevice)Device).WriteToHIDInternalNoBlocking(message);
                }
                catch (VirtualDevice.PipeNotConnectedException)
                {
                     return "";
                }
                catch (VirtualDevice.PipeWriteFailedException)
                {
                     return "";
                    
                }
                catch (ObjectDisposedException odEx)
                {
                    LogWriter.Warn(odEx.Message);
                    return "";
                }
                catch (Exception ex)
                {
                    LogWriter.Error("CallerID get " + ex.Message);
                    return "";
                }
                return number;
            }
        }
         
        public bool MuteMobileCall(bool bMute)
        {
            
            DevicePipeMessage message = new DevicePipeMessage();
            message.messageType = BasePipeMessage.PipeMessageType.SET_Value;
            message.selector = "MuteMobileCall";
            // bool.ToString gives True or False, not the On or Off that SetHeadsetMute sends. The
            // two mute commands therefore send different value words.
            message.value = bMute.ToString();
            try
            {
                ((VirtualDevice)Device).AddToSendQueue(message);
            }
            catch (VirtualDevice.PipeNotConnectedException)
            {
                return false;
            }
            catch (VirtualDevice.PipeWriteFailedException)
            {
                return false;

            }
            return true;
        }

        /// <summary>
        /// ProductId and VersionNumber both read as 0 and log on every read.
        /// </summary>
        public int ProductId { get { LogWriter.Debug("ProductId Not Implemented for VirtualDevice"); return 0; } }

        public int VersionNumber { get { LogWriter.Debug("VersionNumber Not Implemented for VirtualDevice"); return 0; } }

        public bool SetHIDPipeMode(HIDPipeMode mode)
        {
            LogWriter.Debug("SetHIDPipeMode Not Implemented for VirtualDevice");
            return false;
        }

        /// <summary>
        /// Settings from here follow the stub pattern: the getter logs and returns a constant, and
        /// the setter logs and drops the assigned value. Reading back after a write never reflects
        /// the write.
        /// </summary>
        public bool EnableHIDPipeAck { get { LogWriter.Debug("EnableHIDPipeAck Not Implemented for VirtualDevice"); return false; } set { LogWriter.Debug("EnableHIDPipeAck Not Implemented for VirtualDevice"); } }

        public bool EnableDisplay { get { LogWriter.Debug("EnableDisplay Not Implemented for VirtualDevice"); return false; } set { LogWriter.Debug("EnableDisplay Not Implemented for VirtualDevice"); } }

        public RingTone VOIPRing { get { LogWriter.Debug("VOIPRing Not Implemented for VirtualDevice"); return RingTone.PHONE_TONE; } set { LogWriter.Debug("VOIPRing Not Implemented for VirtualDevice"); } }

        public RingTone PSTNRing { get { LogWriter.Debug("PSTNRing Not Implemented for VirtualDevice"); return RingTone.PHONE_TONE; } set { LogWriter.Debug("PSTNRing Not Implemented for VirtualDevice"); } }

        public AudioBandwidth VOIPBandwidth { get { LogWriter.Debug("VOIPBandwidth Not Implemented for VirtualDevice"); return AudioBandwidth.NOT_SET; } set { LogWriter.Debug("VOIPBandwidth Not Implemented for VirtualDevice"); } }

        public AudioBandwidth PSTNBandwidth { get { LogWriter.Debug("PSTNBandwidth Not Implemented for VirtualDevice"); return AudioBandwidth.NOT_SET; } set { LogWriter.Debug("PSTNBandwidth Not Implemented for VirtualDevice"); } }

        public VolumeLevel ToneVolume { get { LogWriter.Debug("ToneVolume Not Implemented for VirtualDevice"); return VolumeLevel.MEDIUM; } set { LogWriter.Debug("ToneVolume Not Implemented for VirtualDevice"); } }

        public VolumeLevel MuteToneVolume { get { LogWriter.Debug("MuteToneVolume Not Implemented for VirtualDevice"); return VolumeLevel.MEDIUM; } set { LogWriter.Debug("MuteToneVolume Not Implemented for VirtualDevice"); } }

        public VolumeLevel PSTNRingVolume { get { LogWriter.Debug("PSTNRingVolume Not Implemented for VirtualDevice"); return VolumeLevel.MEDIUM; } set { LogWriter.Debug("PSTNRingVolume Not Implemented for VirtualDevice"); } }

        public VolumeLevel VOIPRingVolume { get { LogWriter.Debug("VOIPRingVolume Not Implemented for VirtualDevice"); return VolumeLevel.MEDIUM; } set { LogWriter.Debug("VOIPRingVolume Not Implemented for VirtualDevice"); } }

        public ActiveCallRing ActiveCallRing { get { LogWriter.Debug("ActiveCallRing Not Implemented for VirtualDevice"); return ActiveCallRing.OFF; } set { LogWriter.Debug("ActiveCallRing Not Implemented for VirtualDevice"); } }

        public ToneLevel VOIPToneControl { get { LogWriter.Debug("VOIPToneControl Not Implemented for VirtualDevice"); return ToneLevel.NOT_SET; } set { LogWriter.Debug("VOIPToneControl Not Implemented for VirtualDevice"); } }
        
        public ToneLevel PSTNToneControl { get { LogWriter.Debug("PSTNToneControl Not Implemented for VirtualDevice"); return ToneLevel.NOT_SET; } set { LogWriter.Debug("PSTNToneControl Not Implemented for VirtualDevice"); } }

        public bool EnableAntiStartle { get { LogWriter.Debug("EnableAntiStartle Not Implemented for VirtualDevice"); return false; } set { LogWriter.Debug("EnableAntiStartle Not Implemented for VirtualDevice"); } }

        public AudioLimit AudioLimit { get { LogWriter.Debug("AudioLimit Not Implemented for VirtualDevice"); return AudioLimit.REACHED_IDLE; } set { LogWriter.Debug("AudioLimit Not Implemented for VirtualDevice"); } }

        public bool EnableG616 { get { LogWriter.Debug("EnableG616 Not Implemented for VirtualDevice"); return false; } set { LogWriter.Debug("EnableG616 Not Implemented for VirtualDevice"); } }

        public LineType PhoneLine { get { LogWriter.Debug("PhoneLine Not Implemented for VirtualDevice"); return LineType.VOIP; } set { LogWriter.Debug("PhoneLine Not Implemented for VirtualDevice"); } }

        public bool EnableOTA { get { LogWriter.Debug("EnableOTA Not Implemented for VirtualDevice"); return false; } set { LogWriter.Debug("EnableOTA Not Implemented for VirtualDevice"); } }

        public bool EnableIntellistand { get { LogWriter.Debug("EnableIntellistand Not Implemented for VirtualDevice"); return false; } set { LogWriter.Debug("EnableIntellistand Not Implemented for VirtualDevice"); } }

        /// <summary>
        /// In an expression, the simple name PowerLevel would bind to this class's PowerLevel
        /// property of type BTPowerLevel. The default is therefore written with the full namespace.
        /// </summary>
        public PowerLevel PowerMode { get { LogWriter.Debug("PowerMode Not Implemented for VirtualDevice"); return Norsafen.Device.Common.PowerLevel.SYSTEM_RECOMMENDED; } set { LogWriter.Debug("PowerMode Not Implemented for VirtualDevice"); } }

        public Hydra.AudioSource AudioSource
        { get { LogWriter.Debug("AudioSource Not Implemented for VirtualDevice"); return Norsafen.Device.Hydra.AudioSource.HANDSET; } set { LogWriter.Debug("AudioSource Not Implemented for VirtualDevice"); } }

        public BatteryLevel BatteryLevel { get { LogWriter.Debug("BatteryLevel Not Implemented for VirtualDevice"); return BatteryLevel.NONE; } }

        /// <summary>
        /// Unlike the neighbouring members, returns 0 without writing a log line.
        /// </summary>
        public int HeadsetsInConference { get { return 0; } }

        public bool GetMuteState(MuteState mute)
        {
            LogWriter.Debug("GetMuteState Not Implemented for VirtualDevice");
            return false;
        }

        public bool SetMuteState(MuteState mute, bool on)
        {
            LogWriter.Debug("SetMuteState Not Implemented for VirtualDevice");
            return false;
        }

        /// <summary>
        /// Always reads as MUTE_HD, and assignments are dropped after logging.
        /// </summary>
        public MuteState CallMuteState { get { LogWriter.Debug("CallMuteState Not Implemented for VirtualDevice"); return MuteState.MUTE_HD; } set { LogWriter.Debug("CallMuteState Not Implemented for VirtualDevice"); } }

        public bool GetData(CustomData dataType)
        {
            LogWriter.Debug("GetData Not Implemented for VirtualDevice");
            return false;
        }

        public bool SetData(CustomData dataType, byte[] buffer)
        {
            LogWriter.Debug("SetData Not Implemented for VirtualDevice");
            return false;
        }

        public void GetDeviceState()
        {
            LogWriter.Debug("GetDeviceState Not Implemented for VirtualDevice");
        }

        /// <summary>
        /// Returns null instead of an update object; type and fileName are ignored, so callers must
        /// handle a null result.
        /// </summary>
        public IFWUpdate GetDFU(DFUType type, string fileName)
        {
            LogWriter.Debug("GetDFU Not Implemented for VirtualDevice");
            return null;
        }

        public bool IsPasswordProtected { get { LogWriter.Debug("IsPasswordProtected Not Implemented for VirtualDevice"); return false; } }

        public bool VOIPLink(bool bflag)
        {
            LogWriter.Debug("VOIPLink Not Implemented for VirtualDevice");
            return false;
        }

        public bool DECTMode
        {
            get { LogWriter.Debug("DECTMode Not Implemented for VirtualDevice"); return false; }
        }

       
        
        /// <summary>
        /// This parameterless overload is separate from GetVersion(VersionType) above, which does
        /// query the device; this one only logs.
        /// </summary>
        public void GetVersion()
        {
            LogWriter.Debug("GetVersion Not Implemented for VirtualDevice");
        }

        public RingTone MobileRing { get { LogWriter.Debug("MobileRing Not Implemented for VirtualDevice"); return RingTone.PHONE_TONE; } set { LogWriter.Debug("MobileRing Not Implemented for VirtualDevice"); } }

        public VolumeLevel MobileRingVolume { get { LogWriter.Debug("MobileRingVolume Not Implemented for VirtualDevice"); return VolumeLevel.MEDIUM; } set { LogWriter.Debug("MobileRingVolume Not Implemented for VirtualDevice"); } }


        public AudioBandwidth MobileBandwidth { get { LogWriter.Debug("MobileBandwidth Not Implemented for VirtualDevice"); return AudioBandwidth.NOT_SET; } set { LogWriter.Debug("MobileBandwidth Not Implemented for VirtualDevice"); } }

        public RingTone MuteTone { get { LogWriter.Debug("MuteTone Not Implemented for VirtualDevice"); return RingTone.PHONE_TONE; } set { LogWriter.Debug("MuteTone Not Implemented for VirtualDevice"); } }


        public TWAPeriod TWAPeriod { get { LogWriter.Debug("TWAPeriod Not Implemented for VirtualDevice"); return TWAPeriod.TEN_MS; } set { LogWriter.Debug("TWAPeriod Not Implemented for VirtualDevice"); } }

        public bool EnableBTInterface { get { LogWriter.Debug("EnableBTInterface Not Implemented for VirtualDevice"); return false; } set { LogWriter.Debug("EnableBTInterface Not Implemented for VirtualDevice"); } }

        public bool EnableBTAutoConnect { get { LogWriter.Debug("EnableBTAutoConnect Not Implemented for VirtualDevice"); return false; } set { LogWriter.Debug("EnableBTAutoConnect Not Implemented for VirtualDevice"); } }

        public bool RestoreDefaultSettings()
        {
            LogWriter.Debug("RestoreDefaultSettings Not Implemented for VirtualDevice");
            return false;
        }

        public bool EnableACLPolling { get { LogWriter.Debug("EnableACLPolling Not Implemented for VirtualDevice"); return false; } set { LogWriter.Debug("EnableACLPolling Not Implemented for VirtualDevice"); } }
        public bool EnableBTVoiceCommand { get { LogWriter.Debug("EnableBTVoiceCommand Not Implemented for VirtualDevice"); return false; } set { LogWriter.Debug("EnableBTVoiceCommand Not Implemented for VirtualDevice"); } }

        public void Alert(bool bOn)
        {
            LogWriter.Debug("Alert Not Implemented for VirtualDevice");
        }

        public void HeadsetPairing(bool bOn)
        {
            LogWriter.Debug("HeadsetPairing Not Implemented for VirtualDevice");
        }

        public BTPowerLevel PowerLevel { get { LogWriter.Debug("PowerLevel Not Implemented for VirtualDevice"); return BTPowerLevel.NORMAL; } set { LogWriter.Debug("PowerLevel Not Implemented for VirtualDevice"); } }

        /// <summary>
        /// Returns NOT_SET without any query, unlike the HeadsetState property, which asks the
        /// device over the pipe.
        /// </summary>
        public HeadsetState GetHeadsetWearingState()
        {
            LogWriter.Debug("GetHeadsetWearingState Not Implemented for VirtualDevice");
            return HeadsetState.NOT_SET;
        }

        public void GetProducts()
        {
            LogWriter.Debug("GetProducts Not Implemented for VirtualDevice");
        }

        public void GetDeviceInterface()
        {
            LogWriter.Debug("GetDeviceInterface Not Implemented for VirtualDevice");
        }

        public int VolumeStepLevel { get { LogWriter.Debug("ATDVolumeLevel Not Implemented for VirtualDevice"); return 0; } set { LogWriter.Debug("ATDVolumeLevel Not Implemented for VirtualDevice"); } }

        /// <summary>
        /// Overload taking a raw int mode; like the HIDPipeMode version, it only logs and returns
        /// false.
        /// </summary>
        public bool SetHIDPipeMode(int mode)
        {
            LogWriter.Debug("SetHIDPipeMode Not Implemented for VirtualDevice");
            return false;
        }

        /// <summary>
        /// The data buffer is discarded after the debug log line.
        /// </summary>
        public void SetData(byte[] data)
        {
            LogWriter.Debug("SetHIDPipeMode Not Implemented for VirtualDevice");
        }

        public bool ATDMute { get { LogWriter.Debug("ATDMute Not Implemented for VirtualDevice"); return false; } set { LogWriter.Debug("ATDMute Not Implemented for VirtualDevice"); } }

        public bool HeadsetMute { get { LogWriter.Debug("HeadsetMute Not Implemented for VirtualDevice"); return false; } set { LogWriter.Debug("HeadsetMute Not Implemented for VirtualDevice"); } }

        public int ATDVolumeLevel { get { LogWriter.Debug("ATDVolumeLevel Not Implemented for VirtualDevice"); return 0; } set { LogWriter.Debug("ATDVolumeLevel Not Implemented for VirtualDevice"); } }

        public bool ATDRejectCall(bool bFlag)
        {
            LogWriter.Debug("ATDRejectCall Not Implemented for VirtualDevice");
            return false;
        }

        /// <summary>
        /// bOn and timeout are ignored, and the result is always false.
        /// </summary>
        public bool CallHandOff(bool bOn, int timeout)
        {
            LogWriter.Debug("CallHandOff Not Implemented for VirtualDevice");
            return false;
        }
        
    }
}
