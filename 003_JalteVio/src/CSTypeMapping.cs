/*
 * Copies data in both directions between CS property-bag objects (user, user state, global,
 * network, short user) and the OXO service structures, which expose their fields by name through
 * FieldAccessor-style getters and setters. Small static helpers move one named value of a given
 * kind (string, int, bool, DateTime) between a CSData property and an OXO field. They trace and
 * skip a FieldNotPresentException, so an absent field leaves the target untouched. The public
 * Convert* methods chain these helpers field by field, and they also pack and unpack the
 * notification option bitmasks. The public conversions report 0 or an error code instead of
 * throwing, and ConvertStatus maps a service Status to an int. The class keeps no state between
 * calls, and the Dump* methods only trace values.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using GallaRen;
using GallaRen.OxoServiceWrapper;
using GallaRen.Service;
using JalteVio.MgtSrvService;
using Status = JalteVio.MgtSrvService.Status;
using RallarexForwardState = GallaRen.OxoServiceWrapper.RallarexForwardState;

namespace JalteVio
{
    /// <summary>
    /// Classe de conversion des structures entre aoc et oxoService
    /// </summary>
    [ClassInterface(ClassInterfaceType.AutoDual)]
    [GuidAttribute("02293C83-2594-3463-A7CC-781407A32934")] 
    public class CSTypeMapping
    {
        /// <summary>
        /// COM creation through the AutoDual class interface needs a public parameterless
        /// constructor. It sets nothing, because every conversion below is static.
        /// </summary>
        public CSTypeMapping()
        {
        }

        /// <summary>
        /// Placeholder that ConvertUserData_OxoProfile writes as the OXO "name" when the CS user
        /// name is empty under OxoServiceVersion.VERSION_1. ConvertOxoProfile_UserData turns it
        /// back into an empty string, so an empty name survives a round trip. As a side effect, a
        /// real name equal to this text also reads back as empty.
        /// </summary>
        public const string HIDDEN_DEFAULT_NAME = "****";

        #region "Private members"

        /// <summary>
        /// Convert a string (OXO) value to string ( @see CSData ) value.
        /// </summary>
        /// <param name="accessor">the data containing the property value</param>
        /// <param name="fieldName">the name of the property in this structure</param>
        /// <param name="csData">the structure</param>
        /// <param name="strPropertyName">the name of the field to be set in the csData</param>
        public static void convertValueStringFromOXO(FieldAccessor accessor, string fieldName, CSData csData, string strPropertyName)
        {
            // Only FieldNotPresentException is handled here. Any other exception from the getter
            // or the setter goes up to the calling Convert* method, whose catch turns it into an
            // error code.
            try
            {
                string strValue = accessor.getFieldValueString(fieldName);
                // The CS setters in this class are called with the same trailing true argument,
                // except for the two-argument NodeInfo call.
                csData.setStringPropertyByName(strPropertyName, strValue, true);
            }
            catch (FieldNotPresentException)
            {
                // When the OXO field is absent, the CS property keeps whatever value it already
                // had.
                RallarexTrace.Trace("Field not present: '" + fieldName + "', skipping.");
            }
        }

        /// <summary>
        /// Convert a (@see CSData) value to string into an OXO structure.
        /// If the value is null or empty, replace it by a empty string
        /// </summary>
        /// <param name="csData">the data containing the property value</param>
        /// <param name="strPropertyName">the name of the property in this structure</param>
        /// <param name="accessor">the structure</param>
        /// <param name="fieldName">the name of the field to be set in the accessor</param>
        public static void convertValueStringToOXO(CSData csData, string strPropertyName, FieldAccessor accessor, string fieldName)

        {
            Object obj;
            String str = String.Empty;
            int nType;
            CSProperty csTmp;            
            // The CSProperty is looked up only to read its Optional and changed state. If no
            // property of that name exists, csTmp stays null and both flags remain false.
            csData.getPropertyByName(strPropertyName, out csTmp);
            Boolean optional = false;
            Boolean changed = false;

            if(csTmp != null)
            {
                optional = csTmp.Optional;
                changed = csTmp.HasChanged();
            }
            // The returned status and the mode are not used, so the value comes straight from
            // whatever getStringPropertyByName writes into str.
            csData.getStringPropertyByName(strPropertyName, out str, out nType);
            obj = str;
            // Null, empty and whitespace-only strings are all written as "". TrimStart(null)
            // removes leading white-space characters, so for example "   " trims to length 0 and
            // becomes "", while " a" is kept as it is.
            if (obj == null || ((String)obj).Length == 0 || ((String)obj).TrimStart(null).Length == 0)
                obj = "";
            try
            {
                // The third argument is true only for a property that is optional and unchanged.
                // An optional property that was edited, a mandatory one, or an unknown name (csTmp
                // null) all pass false.
                accessor.setFieldValueString(fieldName, (String)obj, (optional && !changed));
            }
            catch (FieldNotPresentException)
            {
                // Unlike the other helpers, this trace omits ", skipping.". The effect is the
                // same: the OXO field is left as it was.
                RallarexTrace.Trace("Field not present: '" + fieldName + "'");
            }
        }

        /// <summary>
        /// Convert a (@see CSData) value to numeric (Int) value.
        /// </summary>
        /// <param name="csData">the data containing the property value</param>
        /// <param name="strPropertyName">the name of the property in this structure</param>
        public static long convertValueInt(CSData csData, string strPropertyName)
        {
            // Returns the CS integer property widened to long, for callers that write it with
            // setFieldValueLong. The mode output and the status of the read are ignored.
            Object obj;
            int nMode = 0;
            Int32 intNumber = 0;
            csData.getIntPropertyByName(strPropertyName, out intNumber, out nMode);
            // Convert.ToInt32 on an Int32 returns the same value. The boxing through obj followed
            // by the casts only widens the value, so for example 7 comes back as 7L.
            obj = Convert.ToInt32(intNumber);
            return (long)(Int32)obj;
        }

        /// <summary>
        /// Convert an int (OXO) value to int ( @see CSData ) value.
        /// </summary>
        /// <param name="accessor">the data containing the property value</param>
        /// <param name="fieldName">the name of the property in this structure</param>
        /// <param name="csData">the structure</param>
        /// <param name="strPropertyName">the name of the field to be set in the csData</param>
        public static void convertValueIntFromOXO(FieldAccessor accessor, string fieldName, CSData csData, string strPropertyName)
        {
            try
            {
                // The OXO value is read as a long and narrowed with Convert.ToInt32, which throws
                // OverflowException outside the Int32 range (for example 3000000000). That
                // exception is not caught here and goes up to the caller.
                int intValue = Convert.ToInt32(accessor.getFieldValueLong(fieldName));
                csData.setIntPropertyByName(strPropertyName, intValue, true);
            }
            catch (FieldNotPresentException)
            {
                RallarexTrace.Trace("Field not present: '" + fieldName + "', skipping.");
            }
        }

        /// <summary>
        /// Convert a string ( @see CSData ) value to int (OXO) value.
        /// </summary>
        /// <param name="csData">the data containing the property value</param>
        /// <param name="strPropertyName">the name of the property in this structure</param>
        /// <param name="accessor">the structure</param>
        /// <param name="fieldName">the name of the field to be set in the accessor</param>
        public static void convertValueIntToOXO(CSData csData, string strPropertyName, FieldAccessor accessor, string fieldName)
        {
            // Traces the OXO field name before reading, so a failure later in a caller can be
            // matched to the last field attempted.
            RallarexTrace.Trace("Converting value " + fieldName);
            Object obj;
            int nMode = 0;
            Int32 intNumber = 0;
            csData.getIntPropertyByName(strPropertyName, out intNumber, out nMode);
            obj = Convert.ToInt32(intNumber);
            try
            {
                // The Int32 read from CSData is widened to Int64 for the OXO long setter, so every
                // int value fits.
                accessor.setFieldValueLong(fieldName, (Int64)(Int32)obj);
            }
            catch (FieldNotPresentException)
            {
                RallarexTrace.Trace("Field not present: '" + fieldName + "', skipping.");
            }
        }
               
        /// <summary>
        /// Convert a string ( @see CSData ) value to Bool (OXO) value.
        /// </summary>
        /// <param name="csData">the data containing the property value</param>
        /// <param name="strPropertyName">the name of the property in this structure</param>
        /// <param name="accessor">the structure</param>
        /// <param name="fieldName">the name of the field to be set in the accessor</param>
        public static void convertValueBoolToOXO(CSData csData, string strPropertyName, FieldAccessor accessor, string fieldName)
        {
            RallarexTrace.Trace("Converting value " + fieldName);
            Object obj;
            int nMode = 0;
            Int32 intNumber = 0;
            // The CS side stores booleans as integers, so the value is read with
            // getIntPropertyByName.
            csData.getIntPropertyByName(strPropertyName, out intNumber, out nMode);
            // Convert.ToBoolean on an int gives false only for 0. Any other value, for example 2
            // or -1, becomes true.
            obj = Convert.ToBoolean(intNumber);
            try
            {
                accessor.setFieldValueBool(fieldName, (bool)obj);
            }
            catch (FieldNotPresentException)
            {
                RallarexTrace.Trace("Field not present: '" + fieldName + "', skipping.");
            }
        }


        /// <summary>
        /// Convert a DateTime ( @see CSData ) value to DateTime (OXO) value.
        /// </summary>
        /// <param name="csData">the data containing the property value</param>
        /// <param name="strPropertyName">the name of the property in this structure</param>
        public static DateTime convertValueDateTime(CSData csData, string strPropertyName)
        {
            // Returns the CS DateTime property as it is. The DateTime.MinValue initial value is
            // replaced by the out argument, and the mode is ignored.
            Object obj;
            DateTime Value = DateTime.MinValue;
            int nMode;
            csData.getDateTimePropertyByName(strPropertyName, out Value, out nMode);
            obj = Value;
            return (DateTime)obj;
        }

        /// <summary>
        /// Convert a DateTime (OXO) value to DateTime ( @see CSData ) value.
        /// </summary>
        /// <param name="accessor">the data containing the property value</param>
        /// <param name="fieldName">the name of the property in this structure</param>
        /// <param name="csData">the structure</param>
        /// <param name="strPropertyName">the name of the field to be set in the accessor</param>
        public static void convertValueDateTimeFromOXO(FieldAccessor accessor, string fieldName, CSData csData, string strPropertyName)
        {
            try
            {
                // If the OXO field is absent, the getter throws and the CS LastSyncDate-style
                // property keeps its previous value.
                DateTime convtmp = accessor.getFieldValueDateTime(fieldName); 
                csData.setDateTimePropertyByName(strPropertyName, convtmp, true);
            }
            catch (FieldNotPresentException)
            {
                RallarexTrace.Trace("Field not present: '" + fieldName + "', skipping.");
            }           
        }


        /// <summary>
        /// Convert a DateTime ( @see CSData ) value to DateTime (OXO) value.
        /// </summary>
        /// <param name="csData">the data containing the property value</param>
        /// <param name="strPropertyName">the name of the property in this structure</param>
        /// <param name="accessor">the structure</param>
        /// <param name="fieldName">the name of the field to be set in the accessor</param>
        public static void convertValueDateTimeToOXO(CSData csData, string strPropertyName, FieldAccessor accessor, string fieldName)
        {
            RallarexTrace.Trace("Converting value " + fieldName);
            Object obj;
            DateTime Value = DateTime.MinValue;
            int nMode = 0;
            // The status of the read is ignored, so the OXO field receives whatever DateTime the
            // CS getter writes out.
            csData.getDateTimePropertyByName(strPropertyName, out Value, out nMode);
            obj = Value;
            try
            {
                accessor.setFieldValueDateTime(fieldName, (DateTime)obj );
            }
            catch (FieldNotPresentException)
            {
                RallarexTrace.Trace("Field not present: '" + fieldName + "', skipping.");
            }
        }
        #endregion

        #region "Public methods"

        /// <summary>
        /// Writes every user property from cs_user into the existing oxo_profile, including the two
        /// packed notification masks, which become option objects built by factory. It returns 0 on
        /// success. A null cs_user or any exception gives RallarexError.REJ_CS_INTERNAL_ERROR, and
        /// fields written before a failure stay on the profile.
        /// </summary>
        public static int ConvertUserData_OxoProfile(CSUserData cs_user, ref OXOuserProfile oxo_profile, OxoServiceFactory factory)
        {
            int e = RallarexError.REJ_CS_INTERNAL_ERROR;
            RallarexTrace.Trace("ConvertUserData_OxoProfile ");
            try
            {
                if (cs_user != null)
                {
                    string Value = string.Empty;
                    int intMode = 0;
                    // The name is read directly rather than through convertValueStringToOXO, so
                    // that the placeholder can be substituted before it is written.
                    cs_user.getStringPropertyByName(CSUserData.USER_NAME, out Value, out intMode);
                    // Only an empty name on a VERSION_1 factory is replaced by
                    // HIDDEN_DEFAULT_NAME. With any other version the empty string is written
                    // unchanged.
                    if (Value.Length == 0 && factory.version == OxoServiceVersion.VERSION_1)
                    {
                        // adding this line is required because of dirty manipulation in
                        // UCSUserModification::ConnectAOCUser()
                        oxo_profile.setFieldValue("name", HIDDEN_DEFAULT_NAME);
                    }
                    else
                    {
                        // setFieldValue is called without the optional and unchanged flag that
                        // convertValueStringToOXO passes for the other strings.
                        oxo_profile.setFieldValue("name", Value);
                    }
                       

                    // These strings go through the helper: blank values are sent as "", and an OXO
                    // field that does not exist is traced and skipped without stopping the
                    // conversion.
                    convertValueStringToOXO(cs_user, CSUserData.USER_NAME2, oxo_profile, "name2");
                    convertValueStringToOXO(cs_user, CSUserData.USER_FIRST_NAME, oxo_profile, "firstName");
                    convertValueStringToOXO(cs_user, CSUserData.USER_FIRST_NAME2, oxo_profile, "firstName2");
                    convertValueStringToOXO(cs_user, CSUserData.USER_LOGIN_NAME, oxo_profile, "loginName");
                    convertValueStringToOXO(cs_user, CSUserData.USER_MAIN_NUMBER, oxo_profile, "mainNumber");
                    convertValueStringToOXO(cs_user, CSUserData.USER_SITE, oxo_profile, "site");
                    convertValueStringToOXO(cs_user, CSUserData.USER_TWIN_NUMBER, oxo_profile, "tandemNumber");
                    convertValueStringToOXO(cs_user, CSUserData.USER_VMAIL_NUMBER, oxo_profile, "vmailNumber");
                    convertValueStringToOXO(cs_user, CSUserData.USER_EMAIL_ADDRESS, oxo_profile, "emailAddress");
                    convertValueStringToOXO(cs_user, CSUserData.USER_EMAIL_NOTIF_ADDRESS, oxo_profile, "emailNotificationAddress");
                    convertValueStringToOXO(cs_user, CSUserData.PIMPHONY_INSTALLED_VERSION, oxo_profile, "pimphony_installedVersion");
                    convertValueStringToOXO(cs_user, CSUserData.PIMPHONY_CURRENT_VERSION, oxo_profile, "pimphony_currentVersion");
                    convertValueStringToOXO(cs_user, CSUserData.PIMPHONY_MAC_ADDRESS, oxo_profile, "pimphony_macAddress");
                    convertValueStringToOXO(cs_user, CSUserData.PIMPHONY_IP_ADDRESS, oxo_profile, "pimphony_ipAddress");
                    convertValueStringToOXO(cs_user, CSUserData.USER_SET_TYPE, oxo_profile, "setType");                    
                    convertValueStringToOXO(cs_user, CSUserData.USER_VMAIL_TYPE, oxo_profile, "vmailType");
                    convertValueStringToOXO(cs_user, CSUserData.USER_HOME_PHONE_NUMBER, oxo_profile, "homePhoneNumber");
                    convertValueStringToOXO(cs_user, CSUserData.USER_MOBILE_PHONE_NUMBER, oxo_profile, "mobilePhoneNumber");
                    convertValueStringToOXO(cs_user, CSUserData.USER_OTHER_PHONE_NUMBER, oxo_profile, "otherPhoneNumber");
                    convertValueStringToOXO(cs_user, CSUserData.EXTENSION1, oxo_profile, "extension1");
                    convertValueStringToOXO(cs_user, CSUserData.EXTENSION2, oxo_profile, "extension2");
                    convertValueStringToOXO(cs_user, CSUserData.EXTENSION3, oxo_profile, "extension3");

                    // pwdStatus and rights use the int helper, so a missing OXO field is skipped.
                    // The long fields below are set directly instead.
                    convertValueIntToOXO(cs_user, CSUserData.USER_PWD_STATUS, oxo_profile, "pwdStatus");
                    
                    // These direct setFieldValueLong calls are not wrapped. A
                    // FieldNotPresentException or any other error here reaches the outer catch, so
                    // the remaining fields and both notification masks are not written, and the
                    // error code is returned.
                    oxo_profile.setFieldValueLong("pimphony_type", convertValueInt(cs_user, CSUserData.PIMPHONY_TYPE));
                    oxo_profile.setFieldValueLong("pimphony_profil", convertValueInt(cs_user, CSUserData.PIMPHONY_PROFIL));
                    oxo_profile.setFieldValueLong("pimphony_topology", convertValueInt(cs_user, CSUserData.PIMPHONY_TOPOLOGY));
                    oxo_profile.setFieldValueLong("pimphony_state", convertValueInt(cs_user, CSUserData.PIMPHONY_STATE));
                    oxo_profile.setFieldValueLong("onlineUpdate_check", convertValueInt(cs_user, CSUserData.ONLINE_UPDATE_CHECK));
                    oxo_profile.setFieldValueLong("onlineUpdate_enabled", convertValueInt(cs_user, CSUserData.ONLINE_UPDATE_ENABLED));
                    oxo_profile.setFieldValueLong("onlineUpdate_byUser", convertValueInt(cs_user, CSUserData.ONLINE_UPDATE_BY_USER));
                    oxo_profile.setFieldValueLong("onlineUpdate_auto", convertValueInt(cs_user, CSUserData.ONLINE_UPDATE_AUTO));
                    oxo_profile.setFieldValueLong("onlineUpdate_toBeUpdated", convertValueInt(cs_user, CSUserData.ONLINE_UPDATE_TOBEUPDATED));
                    oxo_profile.setFieldValueLong("nomadic", convertValueInt(cs_user, CSUserData.USER_NOMADIC_RIGHT));
                    oxo_profile.setFieldValueLong("user_state", convertValueInt(cs_user, CSUserData.USER_STATE));
              
                    convertValueIntToOXO(cs_user, CSUserData.USER_RIGHTS, oxo_profile, "rights");
                    // 
                    // profilHI do not handle notifyCallLogOptions
                    // 

                    Int32 Autodelete = 0;
                    // Bit flags (0 or 1) reused by both mask decodings below. In the call mask,
                    // Autodelete holds the outgoing bit and Attached holds the incoming bit.
                    Int32 Notif = 0;
                    Int32 Unanswered = 0;
                    Int32 Attached = 0;
                    Int32 External = 0;
                    Int32 Internal = 0;
                    
                    Int32 tmp;
                    
                    // USER_VMAIL_NOTIF_OPT packs four options as bit 3 autodelete, bit 2
                    // attachment, bit 1 url and bit 0 notify. This is the same layout that
                    // ConvertOxoProfile_UserData builds.
                    cs_user.getIntPropertyByName(CSUserData.USER_VMAIL_NOTIF_OPT, out tmp, out intMode);

                    // Determine the state of every attribut

                    if (tmp >= (1 << 3))
                    {
                        // Bits are decoded by comparing against running thresholds instead of
                        // masking. Each test adds the weights of the higher bits already found to
                        // the weight of the bit being tested.
                        Autodelete = 1;
                    }
                    else
                    {
                        Autodelete = 0;
                    }

                    // Worked example for tmp = 13 (8+4+1): 13 >= 8 sets Autodelete, 13 >= 12 sets
                    // Attached, 13 >= 14 fails so Unanswered is 0, and 13 >= 13 sets Notif. For
                    // values 0 to 15 this gives the plain bits.
                    if (tmp >= ((1 << 3) * Autodelete + (1 << 2)))
                    {
                        Attached = 1;
                    }
                    else
                    {
                        Attached = 0;
                    }
                    
                    // The threshold only looks at the bits above, so any tmp of 16 or more passes
                    // every test and sets all four flags. A negative tmp sets none.
                    if (tmp >= ((1 << 3) * Autodelete + (1 << 2) * Attached + (1 << 1)))
                    {
                        Unanswered = 1;
                    }
                    else
                    {
                        Unanswered = 0;
                    }
                    
                    // Notif is set when what remains after the higher bits is at least 1.
                    if (tmp >= ((1 << 3) * Autodelete + (1 << 2) * Attached + (1 << 1) * Unanswered + (1 << 0)))
                    {
                        Notif = 1;
                    }
                    else
                    {
                        Notif = 0;
                    }
                                    

                    // Create the Valid structure
                    oxo_profile.vmailNotificationOptions = factory.CreateNotifyVoiceMailOptions();

                    // A fresh options object from factory replaces whatever the profile held, so
                    // every option is set from the mask. The bit 1 flag, held in Unanswered, goes
                    // into url.
                    oxo_profile.vmailNotificationOptions.autodelete = (Autodelete == 1);
                    oxo_profile.vmailNotificationOptions.attachment = (Attached == 1);
                    oxo_profile.vmailNotificationOptions.url = (Unanswered == 1);
                    oxo_profile.vmailNotificationOptions.notify = (Notif == 1);



                    // Get the mask
                    cs_user.getIntPropertyByName(CSUserData.USER_INCOMING_CALL_NOTIF_OPT, out tmp, out intMode);

                    // Determine the state of every attribut

                    if (tmp >= (1 << 5))
                    {
                        // USER_INCOMING_CALL_NOTIF_OPT packs six options as bit 5 external, bit 4
                        // internal, bit 3 outgoing, bit 2 incoming, bit 1 unanswered and bit 0
                        // notify. They are decoded with the same running thresholds.
                        External = 1;
                    }
                    else
                    {
                        External = 0;
                    }

                    // Worked example for tmp = 37 (32+4+1): 37 >= 32 sets External, 37 >= 48
                    // fails, 37 >= 40 fails, 37 >= 36 sets the incoming bit, 37 >= 38 fails, and
                    // 37 >= 37 sets Notif.
                    if (tmp >= ((1 << 5) * External + (1 << 4)))
                    {
                        Internal = 1;
                    }
                    else
                    {
                        Internal = 0;
                    }

                    // Autodelete is reused here to hold the bit 3 (outgoing) flag. It is the value
                    // from this step, not the voicemail one, that the outgoing option receives.
                    if (tmp >= ((1 << 5) * External + (1 << 4) * Internal + (1 << 3)))
                    {
                        Autodelete= 1;
                    }
                    else
                    {
                        Autodelete = 0;
                    }

                    // Attached is reused for bit 2, which is written to the incoming option.
                    if (tmp >= ((1 << 5) * External + (1 << 4) * Internal + (1 << 3) * Autodelete + (1 << 2)))
                    {
                        Attached = 1;
                    }
                    else
                    {
                        Attached = 0;
                    }

                    // Unanswered takes bit 1 once bits 5 to 2 found above are counted in the
                    // threshold.
                    if (tmp >= ((1 << 5) * External + (1 << 4) * Internal + (1 << 3) * Autodelete + (1 << 2) * Attached + (1 << 1)))
                    {
                        Unanswered = 1;
                    }
                    else
                    {
                        Unanswered = 0;
                    }

                    // A tmp of 64 or more passes every threshold in this chain and sets all six
                    // call options.
                    if (tmp >= ((1 << 5) * External + (1 << 4) * Internal + (1 << 3) * Autodelete + (1 << 2) * Attached + (1 << 1) * Unanswered + (1 << 0)))
                    {
                        Notif = 1;
                    }
                    else
                    {
                        Notif = 0;
                    }


                    // Create the Valid structure
                    oxo_profile.callNotificationOptions = factory.CreateNotifyCallLogOptions();

                    // Assigns the decoded bits to the new call options object. Outgoing comes from
                    // Autodelete and incoming from Attached, matching the bit order that
                    // ConvertOxoProfile_UserData packs.
                    oxo_profile.callNotificationOptions.external = (External == 1);
                    oxo_profile.callNotificationOptions.@internal = (Internal == 1);
                    oxo_profile.callNotificationOptions.outgoing = (Autodelete == 1);
                    oxo_profile.callNotificationOptions.incoming = (Attached == 1);
                    oxo_profile.callNotificationOptions.unanswered = (Unanswered == 1);
                    oxo_profile.callNotificationOptions.notify = (Notif == 1);
                    // Success is reported only after both option objects are in place.
                    e = 0;
                }
                else
                {
                    // A null cs_user leaves oxo_profile untouched and returns the error code set
                    // at the start of the method.
                    RallarexTrace.Trace(3, "The User Properties are not initialized");
                }
            }
            catch (Exception err)
            {
                // Any exception, including overflow or a missing field outside the helpers, is
                // logged in full. The profile keeps the fields already written.
                RallarexTrace.Trace(err.ToString());
                e = RallarexError.REJ_CS_INTERNAL_ERROR;
            }

            return e;
        }

        /// <summary>
        /// Builds a new CSUserData from oxo_profile. The reverse conversion packs the two option
        /// objects back into the integer masks. cs_user is created before the try, so the caller
        /// always gets an object. After a failure it holds only the properties set before the
        /// exception.
        /// </summary>
        public static int ConvertOxoProfile_UserData(OXOuserProfile oxo_profile, out CSUserData cs_user)
        {
            int e = RallarexError.REJ_CS_INTERNAL_ERROR;
            RallarexTrace.Trace("ConvertOxoProfile_UserData ");
            cs_user = new CSUserData();
            try
            {

                // Maps the HIDDEN_DEFAULT_NAME placeholder back to an empty user name, which
                // reverses the substitution made in ConvertUserData_OxoProfile.
                if (oxo_profile.getFieldValueString("name") == HIDDEN_DEFAULT_NAME)
                {
                    cs_user.setStringPropertyByName(CSUserData.USER_NAME, string.Empty, true);
                }
                else
                {
                    cs_user.setStringPropertyByName(CSUserData.USER_NAME, oxo_profile.getFieldValueString("name"), true);
                }                
                
                // Fields read through convertValueStringFromOXO may be absent. The others are read
                // directly, so a missing one throws and ends the conversion with the error code.
                convertValueStringFromOXO(oxo_profile, "name2", cs_user, CSUserData.USER_NAME2);
                cs_user.setStringPropertyByName(CSUserData.USER_LOGIN_NAME, oxo_profile.getFieldValueString("loginName"),true);
                cs_user.setStringPropertyByName(CSUserData.USER_FIRST_NAME, oxo_profile.getFieldValueString("firstName"),true);
                convertValueStringFromOXO(oxo_profile, "firstName2", cs_user, CSUserData.USER_FIRST_NAME2);
                cs_user.setStringPropertyByName(CSUserData.USER_MAIN_NUMBER, oxo_profile.getFieldValueString("mainNumber"),true);
                convertValueStringFromOXO(oxo_profile, "site", cs_user, CSUserData.USER_SITE);
                cs_user.setStringPropertyByName(CSUserData.USER_TWIN_NUMBER, oxo_profile.getFieldValueString("tandemNumber"),true);
                cs_user.setStringPropertyByName(CSUserData.USER_VMAIL_NUMBER, oxo_profile.getFieldValueString("vmailNumber"),true);
                cs_user.setStringPropertyByName(CSUserData.USER_EMAIL_ADDRESS, oxo_profile.getFieldValueString("emailAddress"),true);
                cs_user.setStringPropertyByName(CSUserData.USER_EMAIL_NOTIF_ADDRESS, oxo_profile.getFieldValueString("emailNotificationAddress"),true);                
                cs_user.setStringPropertyByName(CSUserData.USER_VMAIL_TYPE, oxo_profile.getFieldValueString("vmailType"),true);
                cs_user.setStringPropertyByName(CSUserData.PIMPHONY_INSTALLED_VERSION, oxo_profile.getFieldValueString("pimphony_installedVersion"),true);
                cs_user.setStringPropertyByName(CSUserData.PIMPHONY_CURRENT_VERSION, oxo_profile.getFieldValueString("pimphony_currentVersion"),true);
                cs_user.setStringPropertyByName(CSUserData.PIMPHONY_MAC_ADDRESS, oxo_profile.getFieldValueString("pimphony_macAddress"),true);
                convertValueStringFromOXO(oxo_profile,"pimphony_ipAddress", cs_user,CSUserData.PIMPHONY_IP_ADDRESS);
                cs_user.setStringPropertyByName(CSUserData.USER_SET_TYPE, oxo_profile.getFieldValueString("setType"),true);
                convertValueStringFromOXO(oxo_profile,  "homePhoneNumber", cs_user,CSUserData.USER_HOME_PHONE_NUMBER);
                convertValueStringFromOXO(oxo_profile,  "mobilePhoneNumber", cs_user,CSUserData.USER_MOBILE_PHONE_NUMBER);
                convertValueStringFromOXO(oxo_profile,  "otherPhoneNumber", cs_user,CSUserData.USER_OTHER_PHONE_NUMBER);
                cs_user.setStringPropertyByName(CSUserData.EXTENSION1, oxo_profile.getFieldValueString("extension1"),true);
                cs_user.setStringPropertyByName(CSUserData.EXTENSION2, oxo_profile.getFieldValueString("extension2"),true);
                cs_user.setStringPropertyByName(CSUserData.EXTENSION3, oxo_profile.getFieldValueString("extension3"),true);

                // pwdStatus goes through the helper and may be absent. The long fields that follow
                // are narrowed with Convert.ToInt32, which throws outside the Int32 range.
                convertValueIntFromOXO(oxo_profile,  "pwdStatus",cs_user,CSUserData.USER_PWD_STATUS);
                cs_user.setIntPropertyByName(CSUserData.PIMPHONY_TYPE, Convert.ToInt32(oxo_profile.getFieldValueLong("pimphony_type")),true);

                cs_user.setIntPropertyByName(CSUserData.PIMPHONY_PROFIL, Convert.ToInt32(oxo_profile.getFieldValueLong("pimphony_profil")),true);
                cs_user.setIntPropertyByName(CSUserData.PIMPHONY_TOPOLOGY, Convert.ToInt32(oxo_profile.getFieldValueLong("pimphony_topology")),true);
                cs_user.setIntPropertyByName(CSUserData.PIMPHONY_STATE, Convert.ToInt32(oxo_profile.getFieldValueLong("pimphony_state")),true);
                cs_user.setIntPropertyByName(CSUserData.ONLINE_UPDATE_CHECK, Convert.ToInt32(oxo_profile.getFieldValueLong("onlineUpdate_check")),true);
                cs_user.setIntPropertyByName(CSUserData.ONLINE_UPDATE_ENABLED, Convert.ToInt32(oxo_profile.getFieldValueLong("onlineUpdate_enabled")),true);
                cs_user.setIntPropertyByName(CSUserData.ONLINE_UPDATE_BY_USER, Convert.ToInt32(oxo_profile.getFieldValueLong("onlineUpdate_byUser")),true);
                cs_user.setIntPropertyByName(CSUserData.ONLINE_UPDATE_AUTO, Convert.ToInt32(oxo_profile.getFieldValueLong("onlineUpdate_auto")),true);
                cs_user.setIntPropertyByName(CSUserData.ONLINE_UPDATE_TOBEUPDATED, Convert.ToInt32(oxo_profile.getFieldValueLong("onlineUpdate_toBeUpdated")),true);
                cs_user.setIntPropertyByName(CSUserData.USER_NOMADIC_RIGHT, Convert.ToInt32(oxo_profile.getFieldValueLong("nomadic")),true);
                cs_user.setIntPropertyByName(CSUserData.USER_STATE, Convert.ToInt32(oxo_profile.getFieldValueLong("user_state")),true);
                // rights is read through the helper, so an absent field leaves USER_RIGHTS at its
                // default.
                convertValueIntFromOXO(oxo_profile,  "rights", cs_user,  CSUserData.USER_RIGHTS);

                // 
                // profilHI do not handle notifyCallLogOptions
                // 

                int flags = 0;
                // Packs the voicemail options into the mask that ConvertUserData_OxoProfile
                // decodes: notify adds 1, url adds 2, attachment adds 4 and autodelete adds 8. For
                // example, notify plus attachment gives 5.
                if (oxo_profile.vmailNotificationOptions.notify)
                {
                    ++flags;
                }
                if (oxo_profile.vmailNotificationOptions.url)
                {
                    flags += (1 << 1);
                }
                if (oxo_profile.vmailNotificationOptions.attachment)
                {
                    flags += (1 << 2);
                }
                if (oxo_profile.vmailNotificationOptions.autodelete)
                {
                    flags += (1 << 3);
                }

                // A null vmailNotificationOptions or callNotificationOptions would throw when
                // accessed and end the method with the error code, after the scalar fields are
                // already set.
                cs_user.setIntPropertyByName(CSUserData.USER_VMAIL_NOTIF_OPT, flags, true);
                // The counter is reset before building the call mask, so the voicemail bits do not
                // carry over.
                flags = 0;
                if (oxo_profile.callNotificationOptions.notify)
                {
                    // Call mask weights: notify 1, unanswered 2, incoming 4, outgoing 8, internal
                    // 16 and external 32. For example, external with unanswered gives 34, and all
                    // six give 63.
                    ++flags;
                }
                if (oxo_profile.callNotificationOptions.unanswered)
                {
                    flags += (1 << 1);
                }
                if (oxo_profile.callNotificationOptions.incoming)
                {
                    flags += (1 << 2);
                }
                if (oxo_profile.callNotificationOptions.outgoing)
                {
                    flags += (1 << 3);
                }
                if (oxo_profile.callNotificationOptions.@internal)
                {
                    flags += (1 << 4);
                }
                if (oxo_profile.callNotificationOptions.external)
                {
                    flags += (1 << 5);
                }

                // The mask is stored as a plain integer, which is the input that the threshold
                // decoding in ConvertUserData_OxoProfile expects.
                cs_user.setIntPropertyByName(CSUserData.USER_INCOMING_CALL_NOTIF_OPT, flags, true);
                e = 0;
            }
            catch (Exception err)
            {
                RallarexTrace.Trace(err.ToString());
                e = RallarexError.REJ_CS_INTERNAL_ERROR;
            }

            return e;
        }

        
        /// <summary>
        /// Convenience overload that reads the node members as well, the same as passing true.
        /// </summary>
        public static int ConvertOxoGlobal_GlobalData(OXOGlobalProperties oxo_global, CSGlobalData cs_global )
        {
            return ConvertOxoGlobal_GlobalData(oxo_global, cs_global, true);

        }

        /// <summary>
        /// Fills the existing cs_global from oxo_global. Guid is always read. The node members
        /// (name, address, ports, site type, sync data) are read only when readMembersOfOXONode is
        /// true. ConvertOxoGlobalData_NetworkNode passes false so that the node values already in
        /// cs_global are kept. The method returns 0 after also loading the available languages and
        /// the short users, or the error code on an exception.
        /// </summary>
        public static int ConvertOxoGlobal_GlobalData(OXOGlobalProperties oxo_global, CSGlobalData cs_global, bool readMembersOfOXONode)
        {
            int e = RallarexError.REJ_CS_INTERNAL_ERROR;
            RallarexTrace.Trace("ConvertOxoGlobal_GlobalData ");
            try
            {               
                // Guid is read first and unconditionally, because the short-user step below reads
                // it back from cs_global as the site of each short user.
                convertValueStringFromOXO(oxo_global,"guid", cs_global,"Guid");

                if (readMembersOfOXONode)
                {                                        
                    convertValueStringFromOXO(oxo_global, "name", cs_global, "Name");
                    convertValueStringFromOXO(oxo_global, "ipAddress", cs_global, "IPaddress");                             
                    convertValueStringFromOXO(oxo_global,  "syncInfo" , cs_global, "SyncInfo");
                    convertValueStringFromOXO(oxo_global,"modemNumber", cs_global,"ModemNumber");
                    convertValueIntFromOXO(oxo_global, "httpPort", cs_global,"HttpPort");
                    convertValueIntFromOXO(oxo_global,"httpsPort", cs_global,"HttpsPort");
                    convertValueIntFromOXO(oxo_global,"siteType",cs_global,"SiteType");
                    convertValueIntFromOXO(oxo_global,"localPbkState", cs_global,"LocalPbkState");
                    convertValueIntFromOXO(oxo_global,"v24port", cs_global,"V24port");
                    convertValueDateTimeFromOXO(oxo_global,  "lastSyncDate",cs_global, "LastSyncDate");
                }

                // api_version may be absent. The strings after it are read directly, so one
                // missing field throws and skips everything after it, including the lists.
                convertValueStringFromOXO(oxo_global,"api_version", cs_global,"API_version");                
                cs_global.setStringPropertyByName("OnlineUpdate_path", oxo_global.getFieldValueString("onlineUpdate_path"),true);
                cs_global.setStringPropertyByName("OnlineUpdate_url", oxo_global.getFieldValueString("onlineUpdate_url"),true);
                cs_global.setStringPropertyByName("OXO_cpuid", oxo_global.getFieldValueString("oxo_cpuid"),true);
                cs_global.setStringPropertyByName("OXO_customerIDAddress", oxo_global.getFieldValueString("oxo_customerIDAddress"),true);
                // Here the CS and OXO key names differ ("OXO_customerIDFax" and "oxo_customerFax",
                // and below "OXO_customerIDTelephone" and "oxo_customerPhone").
                // ConvertGlobalData_OxoGlobal uses the same pairs in reverse.
                cs_global.setStringPropertyByName("OXO_customerIDFax",  oxo_global.getFieldValueString("oxo_customerFax"),true);
                cs_global.setStringPropertyByName("OXO_customerIDName", oxo_global.getFieldValueString("oxo_customerIDName"),true);
                cs_global.setStringPropertyByName("OXO_customerIDPerson", oxo_global.getFieldValueString("oxo_customerIDPerson"),true);
                cs_global.setStringPropertyByName("OXO_customerIDTelephone", oxo_global.getFieldValueString("oxo_customerPhone"),true); 
                cs_global.setStringPropertyByName("OXO_release", oxo_global.getFieldValueString("oxo_release"),true);
                cs_global.setStringPropertyByName("PIMphony_lastVersion", oxo_global.getFieldValueString("pimphony_lastVersion"),true);
                cs_global.setStringPropertyByName("EmailNotification_server", oxo_global.getFieldValueString("vmailNotification_server"),true);
                cs_global.setStringPropertyByName("Extension1", oxo_global.getFieldValueString("extension1"),true);
                cs_global.setStringPropertyByName("Extension2", oxo_global.getFieldValueString("extension2"),true);
                cs_global.setStringPropertyByName("Extension3", oxo_global.getFieldValueString("extension3"),true);                
                cs_global.setStringPropertyByName("VoIPBoardAddress",oxo_global.getFieldValueString("voIpBoardAddress"),true);

                // Int
                cs_global.setIntPropertyByName("EmailNotification_InService", Convert.ToInt32(oxo_global.getFieldValueLong("vmailNotification_inService")),true);
                // The OXO "default..." fields are stored under CS names without that prefix. Each
                // value is narrowed with Convert.ToInt32, which throws OverflowException outside
                // the Int32 range.
                cs_global.setIntPropertyByName("OnlineUpdate_auto", Convert.ToInt32(oxo_global.getFieldValueLong("defaultOnlineUpdate_auto")),true);
                cs_global.setIntPropertyByName("OnlineUpdate_byUser", Convert.ToInt32(oxo_global.getFieldValueLong("defaultOnlineUpdate_byUser")),true);
                cs_global.setIntPropertyByName("OnlineUpdate_check", Convert.ToInt32(oxo_global.getFieldValueLong("defaultOnlineUpdate_check")),true);
                cs_global.setIntPropertyByName("OnlineUpdate_enabled", Convert.ToInt32(oxo_global.getFieldValueLong("defaultOnlineUpdate_enabled")), true);
                cs_global.setIntPropertyByName("OnlineUpdate_lan", Convert.ToInt32(oxo_global.getFieldValueLong("onlineUpdate_lan")),true);
                cs_global.setIntPropertyByName("PIMphony_profil", Convert.ToInt32(oxo_global.getFieldValueLong("defaultPimphony_profil")),true);
                cs_global.setIntPropertyByName("PIMphony_topology", Convert.ToInt32(oxo_global.getFieldValueLong("defaultPimphony_topology")),true);
                cs_global.setIntPropertyByName("Default_vmailNotificationOptions", Convert.ToInt32(oxo_global.getFieldValueLong("defaultVmailNotificationOptions")),true);
                cs_global.setIntPropertyByName("DefaultCallNotificationOptions", Convert.ToInt32(oxo_global.getFieldValueLong("defaultCallNotificationOptions")),true);

                string[] langues;
                // Available languages
                try
                {
                    RallarexTrace.Trace("Adding available languages");
                    cs_global.clearShortUsers();
                    // A null array adds no language. A missing field is caught by the inner
                    // handler, so the short users and NodeInfo are still processed.
                    langues = oxo_global.getAvailableLanguages();
                    if (langues != null)
                    {
                        foreach (String lang in oxo_global.getAvailableLanguages())
                        {
                            cs_global.addToAvailableLanguages(lang);
                        }
                    }
                }
                catch (FieldNotPresentException)
                {
                    RallarexTrace.Trace("No field availableLangauges");
                }

                // Shorts users
                try
                {
                    RallarexTrace.Trace("Adding short users");
                    cs_global.clearShortUsers();

                    // Get the Site from cs_global
                    string Site;
                    int Mode;
                    // e is reused to hold this read status. Only a successful read of the Guid
                    // converts the short users, and e is overwritten to 0 at the end in any case.
                    e = cs_global.getStringPropertyByName("Guid", out Site, out Mode);
                    if (e == 0)
                    {
                        foreach (ShortOXOUser s in oxo_global.getShortOXOUsers())
                        {
                            CSShortUserData csShortUserData = new CSShortUserData();
                            // Each short user's "site" field is overwritten with the node Guid
                            // before conversion, so the User_site of every short user equals the
                            // node's Guid.
                            s.setFieldValueString("site",Site,false);
                            // The result is not checked before adding, so a short user whose
                            // conversion stopped partway is still added with the properties it
                            // already has.
                            e = ConvertShortOXOUser_ShortUser(s, csShortUserData);
                            cs_global.addShortUser(csShortUserData);

                        }
                    }
                }
                catch (FieldNotPresentException)
                {
                    RallarexTrace.Trace("No field shortUsers");
                }
                // NodeInfo is set to 1 for data built here, while ConvertOxoNode_GlobalData sets 0
                // for entries converted from an OXONode. This call uses the two-argument setter.
                cs_global.setIntPropertyByName("NodeInfo", 1);
                // Success is reported once the main fields are read, whatever the Guid or
                // short-user steps returned.
                e = 0;
            }
            catch (Exception err)
            {
                RallarexTrace.Trace(err.ToString());
                e = RallarexError.REJ_CS_INTERNAL_ERROR;
            }

            return e;
        }
        /// <summary>
        /// Writes the scalar global properties from cs_global into the existing oxo_global. Strings
        /// and node ints go through the helpers and skip absent fields. The long defaults are set
        /// directly, so a missing one throws and ends with the error code. Languages and short
        /// users are not written back. A null cs_global returns the error code and changes nothing.
        /// </summary>
        public static int ConvertGlobalData_OxoGlobal(CSGlobalData cs_global, ref OXOGlobalProperties oxo_global)
        {
            int e = RallarexError.REJ_CS_INTERNAL_ERROR;
            RallarexTrace.Trace("ConvertGlobalData_OxoGlobal ");
            try
            {
                if (cs_global != null)
                {
                    // Blank CS strings are written as "". The helper sends the
                    // optional-and-unchanged flag for each one.
                    convertValueStringToOXO(cs_global, "Guid", oxo_global, "guid");
                    convertValueStringToOXO(cs_global, "Name", oxo_global, "name");
                    convertValueStringToOXO(cs_global, "IPaddress", oxo_global, "ipAddress");
                    convertValueStringToOXO(cs_global, "SyncInfo", oxo_global, "syncInfo");
                    convertValueStringToOXO(cs_global, "ModemNumber", oxo_global, "modemNumber");
                    convertValueStringToOXO(cs_global, "API_version", oxo_global, "api_version");
                    convertValueStringToOXO(cs_global, "OnlineUpdate_path", oxo_global, "onlineUpdate_path");
                    convertValueStringToOXO(cs_global, "OnlineUpdate_url", oxo_global, "onlineUpdate_url");
                    convertValueStringToOXO(cs_global, "OXO_cpuid", oxo_global, "oxo_cpuid");
                    convertValueStringToOXO(cs_global, "OXO_customerIDAddress", oxo_global, "oxo_customerIDAddress");
                    convertValueStringToOXO(cs_global, "OXO_customerIDFax", oxo_global, "oxo_customerFax");
                    convertValueStringToOXO(cs_global, "OXO_customerIDName", oxo_global, "oxo_customerIDName");
                    convertValueStringToOXO(cs_global, "OXO_customerIDPerson", oxo_global, "oxo_customerIDPerson");
                    convertValueStringToOXO(cs_global, "OXO_customerIDTelephone", oxo_global, "oxo_customerPhone");
                    convertValueStringToOXO(cs_global, "OXO_release", oxo_global, "oxo_release");
                    convertValueStringToOXO(cs_global, "PIMphony_lastVersion", oxo_global, "pimphony_lastVersion");
                    convertValueStringToOXO(cs_global, "EmailNotification_server", oxo_global, "vmailNotification_server");
                    convertValueStringToOXO(cs_global, "Extension1", oxo_global, "extension1");
                    convertValueStringToOXO(cs_global, "Extension2", oxo_global, "extension2");
                    convertValueStringToOXO(cs_global, "Extension3", oxo_global, "extension3");
                    convertValueStringToOXO(cs_global, "VoIPBoardAddress", oxo_global, "voIpBoardAddress");


                    // The node ints go through the helper, so a missing OXO field such as v24port
                    // is skipped instead of ending the conversion.
                    convertValueIntToOXO(cs_global, "HttpPort", oxo_global, "httpPort");
                    convertValueIntToOXO(cs_global, "HttpsPort", oxo_global, "httpsPort");
                    convertValueIntToOXO(cs_global, "SiteType", oxo_global, "siteType");
                    convertValueIntToOXO(cs_global, "LocalPbkState", oxo_global, "localPbkState");
                    convertValueIntToOXO(cs_global, "V24port", oxo_global, "v24port");

                    // The value is widened from Int32 to long by convertValueInt. These setters
                    // are not wrapped, so an exception here skips the rest, including
                    // lastSyncDate.
                    oxo_global.setFieldValueLong("vmailNotification_inService", convertValueInt(cs_global, "EmailNotification_InService"));
                    oxo_global.setFieldValueLong("defaultOnlineUpdate_auto", convertValueInt(cs_global, "OnlineUpdate_auto"));
                    oxo_global.setFieldValueLong("defaultOnlineUpdate_byUser", convertValueInt(cs_global, "OnlineUpdate_byUser"));
                    oxo_global.setFieldValueLong("defaultOnlineUpdate_check", convertValueInt(cs_global, "OnlineUpdate_check"));
                    oxo_global.setFieldValueLong("defaultOnlineUpdate_enabled", convertValueInt(cs_global, "OnlineUpdate_enabled"));
                    oxo_global.setFieldValueLong("onlineUpdate_lan", convertValueInt(cs_global, "OnlineUpdate_lan"));
                    oxo_global.setFieldValueLong("defaultPimphony_profil", convertValueInt(cs_global, "PIMphony_profil"));
                    oxo_global.setFieldValueLong("defaultPimphony_topology", convertValueInt(cs_global, "PIMphony_topology"));
                    oxo_global.setFieldValueLong("defaultVmailNotificationOptions", convertValueInt(cs_global, "Default_vmailNotificationOptions"));
                    oxo_global.setFieldValueLong("defaultCallNotificationOptions", convertValueInt(cs_global, "DefaultCallNotificationOptions"));
                    // lastSyncDate is written last, through the DateTime helper, so it is reached
                    // only if every direct setter above succeeded.
                    convertValueDateTimeToOXO(cs_global, "LastSyncDate", oxo_global, "lastSyncDate");
                    e = 0;
                }
                else
                {
                    RallarexTrace.Trace(3, "The Global Properties are not initialized");
                }
            }
            catch (Exception err)
            {
                RallarexTrace.Trace(err.ToString());
                e = RallarexError.REJ_CS_INTERNAL_ERROR;
            }

            return e;
        }

        /// <summary>
        /// Converts cs_global into oxo_global with ConvertGlobalData_OxoGlobal and then marks the
        /// result as a network site. oxoGlobal is passed by ref only to satisfy that signature. The
        /// same object the caller supplied is updated in place.
        /// </summary>
        public static int ConvertNetworkNode_OxoGlobal(CSGlobalData csGlobal, OXOGlobalProperties oxoGlobal)
        {
            int iError = RallarexError.REJ_CS_INTERNAL_ERROR;
            RallarexTrace.Trace("ConvertNetworkNode_OxoGlobalData");
            try
            {

                // convert CSGlobalData => OXOGlobalProperties
                iError = ConvertGlobalData_OxoGlobal(csGlobal, ref oxoGlobal);

                // siteType is changed only after a successful base conversion. On failure, that
                // method's error code is returned as it is.
                if(iError == 0 )
	            {
                    Int64 nSiteType = 0;
                    nSiteType = oxoGlobal.getFieldValueLong("siteType");
                    // add SUPPORT_NETWORK_SITE
                    nSiteType = nSiteType | (Int64)SIMS4ConstantsSiteType.SUPPORT_NETWORK_SITE;
                    oxoGlobal.setFieldValueLong("siteType", nSiteType);
	            }
            }
            catch (Exception Err)
            {
                RallarexTrace.Trace(Err.ToString());
                iError = RallarexError.REJ_CS_INTERNAL_ERROR;
            }

            return iError;
        }

        /// <summary>
        /// Merges oxo_global into cs_global for a network node. It checks first that cs_global
        /// holds readable network data. It fills an empty OXO Guid from cs_global, then copies the
        /// non-node global fields while keeping the node's own members and SiteType. On an
        /// exception it returns the error code.
        /// </summary>
        public static int ConvertOxoGlobalData_NetworkNode(OXOGlobalProperties oxo_global, CSGlobalData cs_global)
        {
            int e = RallarexError.REJ_CS_INTERNAL_ERROR;
            RallarexTrace.Trace("ConvertNetworkNodeProfile_FromOxoService ");
            try
            {
                String strGuid;
                String strIp;
                int nMode;
                //Check Guid is available in CSGlobalData
                e = cs_global.getStringPropertyByName("Guid", out strGuid, out nMode);
                e = cs_global.getStringPropertyByName("IPaddress", out strIp, out nMode);
                RallarexTrace.Trace(" \n guid = " + strGuid + "\n");
                RallarexTrace.Trace(" \n ipadd = " + strIp + "\n");
                // When the read fails, its nonzero code is returned. When it succeeds but the mode
                // is not readable at network privilege, e is still 0, so the method returns
                // success without converting anything.
                if (e != 0 || !CSProperty.IsReadable(nMode, CSProperty.PRIVILAGE_NETWORK))
                {
                    RallarexTrace.Trace("Guid not available in CSGlobalData");
                }
                else
                {
                    // Reset to 0 on the readable branch, so the SiteType block below is always
                    // entered.
                    e = 0;
                    String TmpstrGuid = oxo_global.getFieldValueString("guid");
                    String TmpstrIp = oxo_global.getFieldValueString("ipAddress");
                    RallarexTrace.Trace(" \n Tmpguid = " + TmpstrGuid + "\n");
                    RallarexTrace.Trace(" \n Tmpipadd = " + TmpstrIp+ "\n");

                    // An empty or null OXO Guid is filled from cs_global, which changes the
                    // caller's oxo_global. The existing Guid is kept otherwise.
                    if (TmpstrGuid == null || TmpstrGuid.Length == 0)
                    {//Since no value received from Helpline for guid.therefore it needs to be populated in order to be sent back to Helpline User Plane
                        oxo_global.setFieldValueString("guid", strGuid, false);
                        RallarexTrace.Trace(" \n Tmpguid is null \n");
                        RallarexTrace.Trace(" \n guid = " + strGuid + "\n");
                        RallarexTrace.Trace(" \n Tmpguid = " + TmpstrGuid + "\n");
                    }

                    if (e == 0)
                    {
                        int nSitetype;
                        // The current SiteType is saved so it can be written back after the merge.
                        // The merge only runs if that property is also readable at network
                        // privilege.
                        e = cs_global.getIntPropertyByName("SiteType", out nSitetype, out nMode);
                        if (e == 0 && CSProperty.IsReadable(nMode, CSProperty.PRIVILAGE_NETWORK))
                        {
                            // convert OXOGlobalProperties => CSGlobalData
                            e = ConvertOxoGlobal_GlobalData(oxo_global, cs_global, false);

                            // Writes the saved SiteType back through the setter with the true
                            // flag, so SiteType ends with the value it had before the merge.
                            cs_global.setIntPropertyByName("SiteType", Convert.ToInt32(nSitetype), true);
                        }
                    }
                }
            }
            catch (Exception err)
            {
                RallarexTrace.Trace(err.ToString());
                e = RallarexError.REJ_CS_INTERNAL_ERROR;
            }

            return e;
        }

        /// <summary>
        /// Creates a CSGlobalData holding only the node members of one OXONode. Every field goes
        /// through the helpers, so absent fields are skipped. Any other exception returns the error
        /// code, with csGlobalData left partly filled.
        /// </summary>
        public static int ConvertOxoNode_GlobalData(OXONode oxoNode, out CSGlobalData csGlobalData)
        {
            int e = RallarexError.REJ_CS_INTERNAL_ERROR;
            csGlobalData = new CSGlobalData();
            try
            {            
                convertValueStringFromOXO(oxoNode, "guid", csGlobalData, "Guid");
                convertValueStringFromOXO(oxoNode, "name", csGlobalData, "Name");
                convertValueStringFromOXO(oxoNode, "ipAddress", csGlobalData, "IPaddress");
                convertValueStringFromOXO(oxoNode, "syncInfo", csGlobalData, "SyncInfo");
                convertValueStringFromOXO(oxoNode, "modemNumber", csGlobalData, "ModemNumber");                
                convertValueStringFromOXO(oxoNode, "api_version", csGlobalData, "API_version");                
                convertValueIntFromOXO(oxoNode, "httpPort", csGlobalData, "HttpPort");
                convertValueIntFromOXO(oxoNode, "httpsPort", csGlobalData, "HttpsPort");
                convertValueIntFromOXO(oxoNode, "siteType", csGlobalData, "SiteType");
                convertValueIntFromOXO(oxoNode, "localPbkState", csGlobalData, "LocalPbkState");
                convertValueIntFromOXO(oxoNode, "v24port", csGlobalData, "V24port");
                convertValueDateTimeFromOXO(oxoNode, "lastSyncDate", csGlobalData, "LastSyncDate");

                // initialize an OXO_node to be sent to the HelpLine user server........
                csGlobalData.setIntPropertyByName("NodeInfo", 0);
                e = 0;
            }
            catch (Exception err)
            {
                RallarexTrace.Trace(err.ToString());
                e = RallarexError.REJ_CS_INTERNAL_ERROR;
            }

            return e;
        }

        /// <summary>
        /// Builds a CSNetworkGlobalData from oxoNetwork: topology and api_version, then one
        /// CSGlobalData per node from ConvertOxoNode_GlobalData. Both scalar fields are read
        /// directly, so a missing one throws and returns the error code with the partly built
        /// object still assigned.
        /// </summary>
        public static int ConvertNetworkGlobalData_FromOxoService(NetworkGlobalProperties oxoNetwork, out CSNetworkGlobalData csNetwork)
        {
            int e = RallarexError.REJ_CS_INTERNAL_ERROR;
            RallarexTrace.Trace("ConvertGlobalData_FromOxoService ");
            csNetwork = new CSNetworkGlobalData();
            try
            {
                csNetwork.setIntPropertyByName("topology", Convert.ToInt32(oxoNetwork.getFieldValueLong("topology")),true);
                csNetwork.setStringPropertyByName("apiVersion", oxoNetwork.getFieldValueString("api_version"),true);
                // e is set to 0 before the loop, so a network with no nodes is reported as a
                // success.
                e = 0;

                foreach (OXONode oxoNode in oxoNetwork.getOxoNodes())
                {
                    CSGlobalData csGlobalData;
                    e = ConvertOxoNode_GlobalData(oxoNode, out csGlobalData);
                    if (e != 0)
                    {
                        // Stops at the first node that fails. The nodes already added remain until
                        // csNetwork is dropped below.
                        break;
                    }
                    csNetwork.addNode(csGlobalData);
                }

                if (e != 0)
                {
                    // After a node failure the caller receives null and the node's error code.
                    // This differs from the exception path, which keeps the object.
                    csNetwork = null;
                }
            }
            catch (Exception err)
            {
                RallarexTrace.Trace(err.ToString());
                e = RallarexError.REJ_CS_INTERNAL_ERROR;
            }
            return e;
        }
                
        /// <summary>
        /// Writes one CSGlobalData into the existing oxoNode through the helpers. Absent OXO fields
        /// are skipped. e starts at 0 here, so only an exception changes the result to the error
        /// code.
        /// </summary>
        public static int ConvertGlobalData_OxoNode(CSGlobalData csGlobalData,ref OXONode oxoNode)
        {
            int e = 0;
            try
            {
                convertValueStringToOXO(csGlobalData, "Guid", oxoNode, "guid");
                convertValueStringToOXO(csGlobalData, "Name", oxoNode, "name");
                convertValueStringToOXO(csGlobalData, "IPaddress", oxoNode, "ipAddress");
                convertValueStringToOXO(csGlobalData, "SyncInfo", oxoNode, "syncInfo");
                convertValueStringToOXO(csGlobalData, "ModemNumber", oxoNode, "modemNumber");
                convertValueStringToOXO(csGlobalData, "API_version", oxoNode, "api_version");
                convertValueIntToOXO(csGlobalData, "HttpPort", oxoNode, "httpPort");
                convertValueIntToOXO(csGlobalData, "HttpsPort", oxoNode, "httpsPort");
                convertValueIntToOXO(csGlobalData, "SiteType", oxoNode, "siteType");
                convertValueIntToOXO(csGlobalData, "LocalPbkState", oxoNode, "localPbkState");
                convertValueIntToOXO(csGlobalData, "V24port", oxoNode, "v24port");
                convertValueDateTimeToOXO(csGlobalData, "LastSyncDate", oxoNode, "lastSyncDate");
            }
            catch (Exception err)
            {
                RallarexTrace.Trace(err.ToString());
                e = RallarexError.REJ_CS_INTERNAL_ERROR;
            }
            return e;
        }

        /// <summary>
        /// Creates a new NetworkGlobalProperties through the factory before the try, so oxoNetwork
        /// is always assigned. It then fills in topology, api_version and one OXONode for each CS
        /// node. Nodes that fail conversion are left out of the array.
        /// </summary>
        public static int ConvertNetworkGlobalData_ToOxoService(CSNetworkGlobalData csNetwork, out NetworkGlobalProperties oxoNetwork, OxoServiceFactory oxoServiceFactory)
        {
            int e = RallarexError.REJ_CS_INTERNAL_ERROR;
       
            oxoNetwork = oxoServiceFactory.CreateNetworkGlobalProperties();
            try
            {
                convertValueIntToOXO(csNetwork, "topology", oxoNetwork, "topology");
                convertValueStringToOXO(csNetwork, "apiVersion", oxoNetwork, "api_version");

                ArrayList nodes = new ArrayList();

                CSGlobalData[] csGlobalDatas;
                // If getNodes fails, setOxoNodes is never called and its nonzero status is
                // returned.
                e = csNetwork.getNodes(out csGlobalDatas);
                if (e == 0)
                {
                    foreach (CSGlobalData csGlobalData in csGlobalDatas)
                    {
                        OXONode oxoNode = oxoServiceFactory.CreateOXONode();
                        // e ends up as the result of the last node only. For example, with three
                        // nodes where the second fails, two nodes are stored and e is 0 from the
                        // third.
                        e = ConvertGlobalData_OxoNode(csGlobalData, ref oxoNode);
                        if (e == 0)
                        {
                            nodes.Add(oxoNode);
                        }                       
                    }
                    // ArrayList.ToArray(typeof(OXONode)) builds a typed array, so the cast to
                    // OXONode[] succeeds. An empty list gives an empty array rather than null.
                    oxoNetwork.setOxoNodes((OXONode[])nodes.ToArray(typeof(OXONode)));
                }

            }
            catch (Exception err)
            {
                RallarexTrace.Trace(err.ToString());
                e = RallarexError.REJ_CS_INTERNAL_ERROR;
            }

            return e;
        }

        /// <summary>
        /// Converts the OXO short user structure into CS object
        /// </summary>
        /// <param name="shortOXOUser">the OXO object</param>
        /// <param name="csShortUser">the cs object</param>
        private static int ConvertShortOXOUser_ShortUser(ShortOXOUser shortOXOUser, CSShortUserData csShortUser)
        {
            // Copies one short user into csShortUser by direct reads. The first absent field or
            // overflowing value stops the copy and returns the error code, and the properties
            // already set stay on csShortUser.
            int e = 0;

            try
            {

                csShortUser.setStringPropertyByName("User_name", shortOXOUser.getFieldValueString("name"),true);
                csShortUser.setStringPropertyByName("User_name2", shortOXOUser.getFieldValueString("name2"),true);
                csShortUser.setStringPropertyByName("User_firstName", shortOXOUser.getFieldValueString("firstName"),true);
                csShortUser.setStringPropertyByName("User_firstName2", shortOXOUser.getFieldValueString("firstName2"),true);
                csShortUser.setStringPropertyByName("User_loginName", shortOXOUser.getFieldValueString("loginName"),true);
                csShortUser.setStringPropertyByName("User_mainNumber", shortOXOUser.getFieldValueString("mainNumber"),true);
                // By the time this runs, the caller has replaced "site" with the node Guid, so
                // User_site carries that Guid.
                csShortUser.setStringPropertyByName("User_site", shortOXOUser.getFieldValueString("site"),true);
                csShortUser.setStringPropertyByName("Extension1", shortOXOUser.getFieldValueString("extension1"),true);
                csShortUser.setStringPropertyByName("Extension2", shortOXOUser.getFieldValueString("extension2"),true);
                csShortUser.setStringPropertyByName("Extension3", shortOXOUser.getFieldValueString("extension3"),true);
                // pwdStatus is read as a long and narrowed with Convert.ToInt32, which throws
                // outside the Int32 range.
                csShortUser.setIntPropertyByName("User_pwdStatus", Convert.ToInt32(shortOXOUser.getFieldValueLong("pwdStatus")),true);
            }
            catch (Exception err)
            {
                RallarexTrace.Trace(err.ToString());
                e = RallarexError.REJ_CS_INTERNAL_ERROR;
            }

            return e;
        }

        /// <summary>
        /// Builds a new CSUserStateData from oxoUserState. Scalar fields go through the helpers,
        /// and the static and nomadic sub-states each sit in their own try, so an absent sub-state
        /// is skipped without losing the rest. Other exceptions return the error code, with
        /// csUserState already created and partly filled.
        /// </summary>
        public static int ConvertOxoUserState_UserStateData(OXOUserState oxoUserState, out CSUserStateData csUserState)
        {
            int e = RallarexError.REJ_CS_INTERNAL_ERROR;
            csUserState = new CSUserStateData();
            try
            {
                convertValueStringFromOXO(oxoUserState, "name", csUserState, "User_name");
                // name2 is written to its own User_name2 property, so the name read on the line
                // above is kept.
                convertValueStringFromOXO(oxoUserState, "name2", csUserState, "User_name2");
                convertValueStringFromOXO(oxoUserState, "firstName", csUserState, "User_firstName");
                convertValueStringFromOXO(oxoUserState, "firstName2", csUserState, "User_firstName2");
                convertValueStringFromOXO(oxoUserState, "loginName", csUserState, "User_loginName");
                convertValueStringFromOXO(oxoUserState, "mainNumber", csUserState, "User_mainNumber");
                convertValueStringFromOXO(oxoUserState, "pimphony_installedVersion", csUserState, "PIMphony_installedVersion");
                convertValueStringFromOXO(oxoUserState, "pimphony_currentVersion", csUserState, "PIMphony_currentVersion");
                convertValueStringFromOXO(oxoUserState, "setLanguage", csUserState, "SetLanguage");
                convertValueStringFromOXO(oxoUserState, "extension1", csUserState, "Extension1");
                convertValueStringFromOXO(oxoUserState, "extension2", csUserState, "Extension2");
                convertValueStringFromOXO(oxoUserState, "extension3", csUserState, "Extension3");
                convertValueIntFromOXO(oxoUserState, "pwdStatus", csUserState, "User_pwdStatus");
                convertValueIntFromOXO(oxoUserState, "pimphony_state", csUserState, "PMIphony_state");
                convertValueIntFromOXO(oxoUserState, "pimphony_runningProfil", csUserState, "PIMphony_runningProfil");
                convertValueIntFromOXO(oxoUserState, "onlineUpdate_toBeUpdated", csUserState, "OnlineUpdate_toBeUpdated");
                convertValueIntFromOXO(oxoUserState, "barring", csUserState, "Barring");
                try
                {
                    // Reading staticState may throw FieldNotPresentException, which only skips the
                    // static block. The boolean flags are stored as 1 or 0 because Convert.ToInt32
                    // on a bool gives those values.
                    RallarexStaticState staticState = oxoUserState.staticState;
                    convertValueStringFromOXO(staticState, "associate", csUserState, "associate");
                    // For example, campOnActivated true is stored as 1 and false as 0.
                    // ConvertUserStateData_OxoUserState turns it back with Convert.ToBoolean.
                    csUserState.setIntPropertyByName("campOnActivated", Convert.ToInt32(staticState.campOnActivated),true);
                    csUserState.setIntPropertyByName("doNotDisturbActivated", Convert.ToInt32(staticState.doNotDisturbActivated),true);
                    RallarexForwardState forwardState = staticState.forwardState;
                    // No forward state (forwarding off) keeps the forward properties' defaults.
                    if (forwardState != null)
                    {
                        // duration and the enum values targetType and type are stored as their
                        // integer values. ConvertUserStateData_OxoUserState casts them back to the
                        // enum types.
                        csUserState.setIntPropertyByName("forwardDuration", Convert.ToInt32(forwardState.duration),true);
                        csUserState.setStringPropertyByName("forwardFirstName", forwardState.firstName,true);
                        csUserState.setStringPropertyByName("forwardName", forwardState.name,true);
                        csUserState.setStringPropertyByName("forwardTargetNumber", forwardState.targetNumber,true);
                        csUserState.setIntPropertyByName("forwardTargetType", Convert.ToInt32(forwardState.targetType),true);
                        csUserState.setIntPropertyByName("forwardType", Convert.ToInt32(forwardState.type),true);
                    }
                    // locked is read after the forward block, so it is set whether or not a
                    // forward state exists.
                    csUserState.setIntPropertyByName("locked", Convert.ToInt32(staticState.locked),true);
                }
                catch (FieldNotPresentException)
                {
                    RallarexTrace.Trace("Field not present: 'staticState', skipping.");
                }
                try
                {
                    // nomadicMode is an enum stored as its integer value. A missing nomadicState
                    // only skips these two properties.
                    NomadicState nomadicState = oxoUserState.nomadicState;
                    csUserState.setStringPropertyByName("NomadicHomeNumber", nomadicState.homeNumber,true);
                    csUserState.setIntPropertyByName("NomadicMode", Convert.ToInt32(nomadicState.nomadicMode),true);
                }
                catch (FieldNotPresentException)
                {
                    RallarexTrace.Trace("Field not present: 'nomadicState', skipping.");
                }
                // Reached only if nothing outside the two inner FieldNotPresentException handlers
                // threw.
                e = 0;
            }
            catch (Exception err)
            {
                RallarexTrace.Trace(err.ToString());
                e = RallarexError.REJ_CS_INTERNAL_ERROR;
            }

            return e;
        }

        /// <summary>
        /// Writes csUserState into the existing oxoUserState. New static, forward and nomadic state
        /// objects come from factory and replace the existing ones. The forward state is therefore
        /// always present on the OXO side, even when the CS side holds only its default values. On
        /// an exception it returns the error code, keeping the fields already written.
        /// </summary>
        public static int ConvertUserStateData_OxoUserState(CSUserStateData csUserState, ref OXOUserState oxoUserState, OxoServiceFactory factory)
        {
            int e = RallarexError.REJ_CS_INTERNAL_ERROR;
            try
            {
                convertValueStringToOXO(csUserState, "User_name", oxoUserState, "name");
                convertValueStringToOXO(csUserState, "User_name2", oxoUserState, "name2");
                convertValueStringToOXO(csUserState, "User_firstName", oxoUserState, "firstName");
                convertValueStringToOXO(csUserState, "User_firstName2", oxoUserState, "firstName2");
                convertValueStringToOXO(csUserState, "User_loginName", oxoUserState, "loginName");
                convertValueStringToOXO(csUserState, "User_mainNumber", oxoUserState, "mainNumber");
                convertValueStringToOXO(csUserState, "PIMphony_installedVersion", oxoUserState, "pimphony_installedVersion");
                convertValueStringToOXO(csUserState, "PIMphony_currentVersion", oxoUserState, "pimphony_currentVersion");
                convertValueStringToOXO(csUserState, "SetLanguage", oxoUserState, "setLanguage");
                convertValueStringToOXO(csUserState, "Extension1", oxoUserState, "extension1");
                convertValueStringToOXO(csUserState, "Extension2", oxoUserState, "extension2");
                convertValueStringToOXO(csUserState, "Extension3", oxoUserState, "extension3");
                convertValueIntToOXO(csUserState, "User_pwdStatus", oxoUserState, "pwdStatus");
                convertValueIntToOXO(csUserState, "PMIphony_state", oxoUserState, "pimphony_state");
                convertValueIntToOXO(csUserState, "PIMphony_runningProfil", oxoUserState, "pimphony_runningProfil");
                convertValueIntToOXO(csUserState, "OnlineUpdate_toBeUpdated", oxoUserState, "onlineUpdate_toBeUpdated");
                convertValueIntToOXO(csUserState, "Barring", oxoUserState, "barring");
                // Strings and booleans of the static state go through the helpers. Integers stored
                // as 0 or 1 become booleans, with any nonzero value giving true.
                RallarexStaticState staticState = factory.CreateRallarexStaticState();
                convertValueStringToOXO(csUserState, "associate", staticState, "associate");
                convertValueBoolToOXO(csUserState, "campOnActivated", staticState, "campOnActivated");
                convertValueBoolToOXO(csUserState, "doNotDisturbActivated", staticState, "doNotDisturbActivated");
                RallarexForwardState forwardState = factory.CreateRallarexForwardState();
                int value;
                int nMode;
                // The forward and nomadic integers are read directly and their read status is not
                // checked. The value that getIntPropertyByName writes out is used as it is.
                csUserState.getIntPropertyByName("forwardDuration", out value, out nMode);
                forwardState.duration = value;
                convertValueStringToOXO(csUserState, "forwardFirstName", forwardState, "firstName");
                convertValueStringToOXO(csUserState, "forwardName", forwardState, "name");
                convertValueStringToOXO(csUserState, "forwardTargetNumber", forwardState, "targetNumber");
                csUserState.getIntPropertyByName("forwardTargetType", out value, out nMode);
                // Casting an int to an enum in C# accepts any value, so a CS value that matches no
                // named member is passed on unchanged.
                forwardState.targetType = (RallarexForwardTargetType)value;
                csUserState.getIntPropertyByName("forwardType", out value, out nMode);
                forwardState.type = (RallarexForwardType)value;
                // The forward state is attached to the static state, and the static state to
                // oxoUserState, only after all their fields are set.
                staticState.forwardState = forwardState;
                convertValueBoolToOXO(csUserState, "locked", staticState, "locked");
                oxoUserState.staticState = staticState;
                NomadicState nomadicState = factory.CreateNomadicState();
                convertValueStringToOXO(csUserState, "NomadicHomeNumber", nomadicState, "homeNumber");
                csUserState.getIntPropertyByName("NomadicMode", out value, out nMode);
                // NomadicMode is cast from its stored integer in the same way as the forward
                // enums.
                nomadicState.nomadicMode = (NomadicMode)value;
                oxoUserState.nomadicState = nomadicState;
                e = 0;
            }
            catch (Exception err)
            {
                RallarexTrace.Trace(err.ToString());
                e = RallarexError.REJ_CS_INTERNAL_ERROR;
            }
            return e;
            

        }

        /// <summary>
        /// Converts OXO phone book descriptions into new CSPhoneBookEntry objects, copying Name,
        /// FirstName, Domain (to subscriberType) and Number. A null or empty input returns 0 with
        /// csPhoneBook left null, not an empty array. The output is assigned only when every entry
        /// succeeded.
        /// </summary>
        public static int ConvertPhoneBook_FromOXO(RallarexPhoneBookDescription[] oxoPhoneBook, out CSPhoneBookEntry[] csPhoneBook)
        {
            int e = RallarexError.REJ_CS_INTERNAL_ERROR;
            csPhoneBook = null;
            CSPhoneBookEntry[] phoneBookCS = null;
            CSPhoneBookEntry entryCS = null;

            try
            {
                if (oxoPhoneBook != null)
                {
                    int size = oxoPhoneBook.Length;

                    if (size > 0)
                    {
                        phoneBookCS = new CSPhoneBookEntry[size];

                        if (phoneBookCS != null)
                        {
                            int i = 0;
                            e = 0;
                            foreach (RallarexPhoneBookDescription entryOxo in oxoPhoneBook)
                            {
                                entryCS = new CSPhoneBookEntry();
                                if (entryCS == null)
                                {
                                    e = RallarexError.REJ_CS_INTERNAL_ERROR;
                                    break;
                                }

                                // Entries keep their input order, so index i matches the position
                                // in oxoPhoneBook.
                                phoneBookCS[i] = entryCS;
                                entryCS.annuName = entryOxo.Name;
                                entryCS.annuFirstName = entryOxo.FirstName;
                                entryCS.subscriberType = entryOxo.Domain;
                                entryCS.directoryNumber = entryOxo.Number;
                                i++;
                            }
                            if (e == 0)
                            {
                                // csPhoneBook is published only on success. After an exception it
                                // stays null, and the code from ManageException is returned.
                                csPhoneBook = phoneBookCS;
                            }
                        }
                    }
                    else
                    {
                        e = 0;
                    }
                }
                else
                {
                    e = 0;
                }
            }
            catch (Exception exc)
            {
                // Exceptions are mapped through RallarexError.ManageException here instead of the fixed
                // -38 used by the profile conversions.
                e = RallarexError.ManageException(exc);
            }

            return e;
            
        }

        /// <summary>
        /// Mirror of ConvertPhoneBook_FromOXO, which copies the same four fields into new
        /// RallarexPhoneBookDescription objects. A null or empty input gives 0 and a null output.
        /// </summary>
        public static int ConvertPhoneBook_ToOXO(CSPhoneBookEntry[] csPhoneBook, out RallarexPhoneBookDescription[] oxoPhoneBook)
        {
            int e = RallarexError.REJ_CS_INTERNAL_ERROR;
            oxoPhoneBook = null;
            RallarexPhoneBookDescription[] phoneBookOXO = null;
            RallarexPhoneBookDescription entryOxo = null;

            try
            {
                if (csPhoneBook != null)
                {
                    int size = csPhoneBook.Length;

                    if (size > 0)
                    {
                        phoneBookOXO = new RallarexPhoneBookDescription[size];

                        if (phoneBookOXO != null)
                        {
                            int i = 0;
                            e = 0;
                            foreach (CSPhoneBookEntry entryCS in csPhoneBook)
                            {
                                entryOxo = new RallarexPhoneBookDescription();
                                if (entryOxo == null)
                                {
                                    e = RallarexError.REJ_CS_INTERNAL_ERROR;
                                    break;
                                }

                                // A null element in csPhoneBook throws here. The catch maps the
                                // exception with ManageException, and oxoPhoneBook stays null.
                                entryOxo.Name = entryCS.annuName;
                                entryOxo.Number = entryCS.directoryNumber;
                                entryOxo.Domain = entryCS.subscriberType;
                                entryOxo.FirstName = entryCS.annuFirstName;

                                phoneBookOXO[i] = entryOxo;
                                i++;
                            }
                            if (e == 0)
                            {
                                // Published only after every element has been copied.
                                oxoPhoneBook = phoneBookOXO;
                            }
                        }
                    }
                    else
                    {
                        e = 0;
                    }
                }
                else
                {
                    e = 0;
                }
            }
            catch (Exception exc)
            {
                e = RallarexError.ManageException(exc);
            }

            return e;
        }

        /// <summary>
        /// Converts collective speed dial descriptions into CSExternalSubscriber objects.
        /// InternalNumber becomes speedDialingNumber, DestinationNumber becomes externalCallNumber,
        /// and names and ShortNumber copy across. A null or empty input returns 0 with a null
        /// output. Exceptions go through ManageException and leave the output null.
        /// </summary>
        public static int ConvertExternalSubscribers_FromOXO(RallarexCollectiveSpeedDialDescription[] collectiveSpeedDialDescriptions, out CSExternalSubscriber[] csExternalSubscribers)
        {
            int e = RallarexError.REJ_CS_INTERNAL_ERROR;
            csExternalSubscribers = null;
            CSExternalSubscriber[] csExternalSubscribersTmp = null;
            CSExternalSubscriber csExternalSubscriberTmp = null;

            try
            {
                if (collectiveSpeedDialDescriptions != null)
                {
                    int size = collectiveSpeedDialDescriptions.Length;

                    if (size > 0)
                    {
                        csExternalSubscribersTmp = new CSExternalSubscriber[size];

                        if (csExternalSubscribersTmp != null)
                        {
                            int i = 0;
                            e = 0;
                            foreach (RallarexCollectiveSpeedDialDescription externalXSubscriberTmp in collectiveSpeedDialDescriptions)
                            {
                                csExternalSubscriberTmp = new CSExternalSubscriber();
                                if (csExternalSubscriberTmp == null)
                                {
                                    e = RallarexError.REJ_CS_INTERNAL_ERROR;
                                    break;
                                }

                                // Each field is copied by reference, with no trimming or
                                // validation.
                                csExternalSubscriberTmp.firstName = externalXSubscriberTmp.FirstName;
                                csExternalSubscriberTmp.name = externalXSubscriberTmp.Name;
                                csExternalSubscriberTmp.shortNumber = externalXSubscriberTmp.ShortNumber;
                                csExternalSubscriberTmp.speedDialingNumber = externalXSubscriberTmp.InternalNumber;
                                csExternalSubscriberTmp.externalCallNumber = externalXSubscriberTmp.DestinationNumber;

                                csExternalSubscribersTmp[i] = csExternalSubscriberTmp;
                                i++;
                            }
                            if (e == 0)
                            {
                                // The output is set only after the whole array was filled.
                                csExternalSubscribers = csExternalSubscribersTmp;
                            }
                        }
                    }
                    else
                    {
                        e = 0;
                    }
                }
                else
                {
                    e = 0;
                }
            }
            catch (Exception exc)
            {
                e = RallarexError.ManageException(exc);
            }

            return e;
            
        }

        /// <summary>
        /// Reverse of ConvertExternalSubscribers_FromOXO, with the same field pairs:
        /// speedDialingNumber goes to InternalNumber and externalCallNumber to DestinationNumber. A
        /// null or empty input gives 0 with a null output. A null element throws and is mapped by
        /// ManageException.
        /// </summary>
        public static int ConvertExternalSubscribers_ToOXO(CSExternalSubscriber[] csExternalSubscribers, out RallarexCollectiveSpeedDialDescription[] collectiveSpeedDialDescriptions)
        {
            int e = RallarexError.REJ_CS_INTERNAL_ERROR;
            collectiveSpeedDialDescriptions = null;
            RallarexCollectiveSpeedDialDescription[] csExternalSubscribersOXO = null;
            RallarexCollectiveSpeedDialDescription externalSubscriberOXO = null;

            try
            {
                if (csExternalSubscribers != null)
                {
                    int size = csExternalSubscribers.Length;

                    if (size > 0)
                    {
                        csExternalSubscribersOXO = new RallarexCollectiveSpeedDialDescription[size];

                        if (csExternalSubscribersOXO != null)
                        {
                            int i = 0;
                            e = 0;
                            foreach (CSExternalSubscriber csExternalSubscriberTmp in csExternalSubscribers)
                            {
                                externalSubscriberOXO = new RallarexCollectiveSpeedDialDescription();
                                if (externalSubscriberOXO == null)
                                {
                                    e = RallarexError.REJ_CS_INTERNAL_ERROR;
                                    break;
                                }

                                externalSubscriberOXO.Name = csExternalSubscriberTmp.name;
                                externalSubscriberOXO.FirstName = csExternalSubscriberTmp.firstName;
                                externalSubscriberOXO.ShortNumber = csExternalSubscriberTmp.shortNumber;
                                externalSubscriberOXO.InternalNumber = csExternalSubscriberTmp.speedDialingNumber;
                                externalSubscriberOXO.DestinationNumber = csExternalSubscriberTmp.externalCallNumber;

                                // Order is kept, so the OXO array lines up one-to-one with
                                // csExternalSubscribers.
                                csExternalSubscribersOXO[i] = externalSubscriberOXO;
                                i++;
                            }
                            if (e == 0)
                            {
                                collectiveSpeedDialDescriptions = csExternalSubscribersOXO;
                            }
                        }
                    }
                    else
                    {
                        e = 0;
                    }
                }
                else
                {
                    e = 0;
                }
            }
            catch (Exception exc)
            {
                e = RallarexError.ManageException(exc);
            }

            return e;
        }

        /// <summary>
        /// Maps a service Status to the int result used by the other methods. OK gives 0 and
        /// UnknowSessionOrSessionClosed gives 55. EmptyResult, ServerError and any other value keep
        /// RallarexError.REJ_CS_INTERNAL_ERROR.
        /// </summary>
        public static int ConvertStatus(Status status)
        {
            int errNb = RallarexError.REJ_CS_INTERNAL_ERROR;

            switch (status)
            {
                case Status.OK:
                errNb = 0;
                break;

                case Status.UnknowSessionOrSessionClosed:
                errNb = 55;
                break;

                // Listed on its own, but it falls through to the same internal error code as the
                // default case.
                case Status.EmptyResult:
                break;

                case Status.ServerError:
                break;

                default:
                break;
            }
            return errNb;
        }


        #endregion

        #region profiling

        /// <summary>
        /// Traces a fixed list of global fields only when the trace level is 0 or lower. The first
        /// name whose getFieldValue throws stops the remaining output and traces the exception at
        /// level 3. The list includes onlineUpdate_oneTouchUpdate, which the conversions do not
        /// map.
        /// </summary>
        public static void DumpGlobalProperties(OXOGlobalProperties oxo_global)
        {
            if (RallarexTrace.GetLevel() <= 0)
            {
                try
                {
                    string[] names = new string[] {"vmailNotification_inService",
                        "vmailNotification_server",
                        "extension1",
                        "extension2",
                        "extension3",
                        "defaultOnlineUpdate_auto",
                        "defaultOnlineUpdate_byUser",
                        "defaultOnlineUpdate_check",
                        "defaultOnlineUpdate_enabled",
                        "onlineUpdate_lan",
                        "onlineUpdate_oneTouchUpdate",
                        "onlineUpdate_path",
                        "onlineUpdate_url" ,
                        "oxo_cpuid" ,
                        "oxo_customerIDAddress" ,
                        "oxo_customerFax" ,
                        "oxo_customerIDName" ,
                        "oxo_customerIDPerson" ,
                        "oxo_customerPhone" ,
                        "oxo_release" ,
                        "pimphony_lastVersion" ,
                        "defaultPimphony_profil",
                        "defaultPimphony_topology",
                        "defaultVmailNotificationOptions",
                        "voIpBoardAddress",
                        "defaultCallNotificationOptions"
                    };
                    foreach (string name in names)
                    {
                        // getFieldValue is read by name without a type, so each value appears as
                        // the result of string concatenation.
                        RallarexTrace.Trace(name + " : " + oxo_global.getFieldValue(name));
                    }
                }
                catch (Exception e)
                {
                    RallarexTrace.Trace("Error in displaying informations");
                    RallarexTrace.Trace(3, e.ToString());
                }
            }
        }

        /// <summary>
        /// Traces the user profile fields, then each flag of both option objects, when the trace
        /// level is 0 or lower. A missing field or a null option object throws, which ends the dump
        /// with a message and the exception at level 3.
        /// </summary>
        public static void DumpUserProfile(OXOuserProfile profile)
        {
            if (RallarexTrace.GetLevel() <= 0)
            {
                try
                {
                    string[] names = new string[] {"name",
                        "firstName",
                        "loginName",
                        "emailAddress",
                        "emailNotificationAddress" ,
                        "mainNumber" ,
                        "nomadic" ,
                        "onlineUpdate_auto" ,
                        "onlineUpdate_byUser" ,
                        "onlineUpdate_check" ,
                        "onlineUpdate_enabled" ,
                        "onlineUpdate_toBeUpdated" ,
                        "pimphony_currentVersion" ,
                        "pimphony_installedVersion" ,
                        "pimphony_macAddress" ,
                        "pimphony_profil" ,
                        "pimphony_state" ,
                        "pimphony_topology" ,
                        "pimphony_type" ,
                        "setType" ,
                        "tandemNumber" ,
                        "vmailNumber" ,
                        "vmailType"  ,
                        // new oxo service below 
                        "user_state",
                        "extension1",
                        "extension2",
                        "extension3"

                    };
                    foreach (string name in names)
                    {
                        RallarexTrace.Trace(name + " : " + profile.getFieldValue(name));
                    }

                    // The option flags are traced from the objects themselves, not as the packed
                    // masks stored in CSUserData.
                    RallarexTrace.Trace("callNotificationOptions");                    
                    RallarexTrace.Trace("-->external: " + profile.callNotificationOptions.external);
                    RallarexTrace.Trace("-->incoming : " + profile.callNotificationOptions.incoming);
                    RallarexTrace.Trace("-->internal : " + profile.callNotificationOptions.@internal);
                    RallarexTrace.Trace("-->notify : " + profile.callNotificationOptions.notify);
                    RallarexTrace.Trace("-->outgoing: " + profile.callNotificationOptions.outgoing);
                    RallarexTrace.Trace("-->unanswered : " + profile.callNotificationOptions.unanswered);
                    
                    RallarexTrace.Trace("vmailNotificationOptions");
                    RallarexTrace.Trace("-->attachment : " + profile.vmailNotificationOptions.attachment);
                    RallarexTrace.Trace("-->autodelete : " + profile.vmailNotificationOptions.autodelete);
                    RallarexTrace.Trace("-->notify : " + profile.vmailNotificationOptions.notify);
                    RallarexTrace.Trace("-->url : " + profile.vmailNotificationOptions.url);
                    
                }
                catch (Exception e)
                {
                    RallarexTrace.Trace("Error in displaying information");
                    RallarexTrace.Trace(3, e.ToString());
                }
            }
        }

        /// <summary>
        /// Traces the node fields indented by four spaces, so that they nest under the index lines
        /// written by DumpNetworkGlobalProperties. It checks the trace level itself, so it can also
        /// be called alone.
        /// </summary>
        public static void DumpOXONode(OXONode node)
        {
            if (RallarexTrace.GetLevel() <= 0)
            {
                try
                {
                    string[] names = new string[] {"guid",
                        "name",
                        "ipAddress",
                        "httpPort" ,
                        "httpsPort" ,
                        "siteType" ,
                        "lastSyncDate" ,
                        "syncInfo" ,
                        "localPbkState" ,
                        "modemNumber" ,
                        "v24port",
                        // new oxo service below 
                        "api_version"
                    };
                    foreach (string name in names)
                    {
                        RallarexTrace.Trace("    " + name + " : " + node.getFieldValue(name));
                    }
                }
                catch (Exception e)
                {
                    RallarexTrace.Trace("Error in displaying information");
                    RallarexTrace.Trace(3, e.ToString());
                }
            }
        }

        /// <summary>
        /// Traces topology and api_version, then each node through DumpOXONode with its index. A
        /// null node array throws inside the try and ends the dump with the error trace.
        /// </summary>
        public static void DumpNetworkGlobalProperties(NetworkGlobalProperties networkProperties)
        {
            if (RallarexTrace.GetLevel() <= 0)
            {
                try
                {
                    string[] names = new string[] {"topology",
                        // new oxo service below 
                        "api_version"
                    };
                    foreach (string name in names)
                    {
                        RallarexTrace.Trace(name + " : " + networkProperties.getFieldValue(name));
                    }
                    
                    OXONode[] oxoNodes = networkProperties.getOxoNodes();
                    RallarexTrace.Trace("oxoNodes:");
                    for (int i = 0; i < oxoNodes.Length; i++)
                    {
                        OXONode oxoNode = oxoNodes[i];
                        RallarexTrace.Trace("  oxoNodes["+ i +"]:");
                        // Each nested call checks the trace level again and has its own catch, so
                        // a failing node is reported without stopping the loop over the others.
                        DumpOXONode(oxoNode);
                    }
                }
                catch (Exception e)
                {
                    RallarexTrace.Trace("Error in displaying information");
                    RallarexTrace.Trace(3, e.ToString());
                }
            }
        }
        #endregion // profiling
    }
}
