using System;
using System.Reflection;
using GallaRen.Service;

namespace GallaRen.OxoServiceWrapper
{   
    /// <summary>
    /// User PCX context
    /// </summary>
    public class OXOuserProfile : OxoFieldAccessor
    {
        /// <summary>
        /// Private because the value is reached through the typed callNotificationOptions property,
        /// not by name.
        /// </summary>
        private const String CALL_NOTIFICATION_OPTIONS              = "callNotificationOptions";
        /// <summary>
        /// email address of the user
        /// </summary>
        public const String EMAIL_ADDRESS                           = "emailAddress";
        /// <summary>
        /// email address worth for the notification     
        /// </summary>
        public const String EMAIL_NOTIF_ADDR                        = "emailNotificationAddress";
        /// <summary>
        /// not used     
        /// </summary>
        public const String EXTENSION1                              = "extension1";
        /// <summary>
        /// not used     
        /// </summary>
        public const String EXTENSION2                              = "extension2";
        /// <summary>
        /// not used     
        /// </summary>
        public const String EXTENSION3                              = "extension3";
        /// <summary>
        /// user first name     
        /// </summary>
        public const String FIRST_NAME                              = "firstName";
        /// <summary>
        /// user first name number 2     
        /// </summary>
        public const String FIRST_NAME2                             = "firstName2";
        /// <summary>
        /// home phone number of the user     
        /// </summary>
        public const String HOME_PHONE_NUMBER                       = "homePhoneNumber";
        /// <summary>
        /// user name     
        /// </summary>
        public const String LOGIN_NAME                              = "loginName";
        /// <summary>
        /// main public number of the user     
        /// </summary>
        public const String MAIN_NUMBER                             = "mainNumber";
        /// <summary>
        /// mobile phone number of the user     
        /// </summary>
        public const String MOBILE_PHONE_NUMBER                     = "mobilePhoneNumber";
        /// <summary>
        /// user common name     
        /// </summary>
        public const String NAME                                    = "name";
        /// <summary>
        /// user common name number 2     
        /// </summary>
        public const String NAME2                                   = "name2";
        /// <summary>
        /// nomadic state of the user     
        /// </summary>
        public const String NOMADIC                                 = "nomadic";
        /// <summary>
        /// update automaticaly Pimphony     
        /// </summary>
        public const String ONLINE_UPDATE_AUTO                      = "onlineUpdate_auto";
        /// <summary>
        /// update Pimphony and not ask to user     
        /// </summary>
        public const String ONLINE_UPDATE_BY_USER                   = "onlineUpdate_byUser";
        /// <summary>
        /// check new updates     
        /// </summary>
        public const String ONLINE_UPDATE_CHECK                     = "onlineUpdate_check";
        /// <summary>
        /// enabling online updates     
        /// </summary>
        public const String ONLINE_UPDATE_ENABLED                   = "onlineUpdate_enabled";
        /// <summary>
        /// testing updates     
        /// </summary>
        public const String ONLINE_UPDATE_TO_BE_UPDATED             = "onlineUpdate_toBeUpdated";
        /// <summary>
        /// other phone number of the user     
        /// </summary>
        public const String OTHER_PHONE_NUMBER                      = "otherPhoneNumber";
        /// <summary>
        /// currently used Pimphony version     
        /// </summary>
        public const String PIMPHONY_CURRENT_VERSION                = "pimphony_currentVersion";
        /// <summary>
        /// Pimphony version installed     
        /// </summary>
        public const String PIMPHONY_INSTALLED_VERSION              = "pimphony_installedVersion";
        /// <summary>
        /// IP address of Pimphony     
        /// </summary>
        public const String PIMPHONY_IP_ADDRESS                     = "pimphony_ipAddress";
        /// <summary>
        /// MAC address of Pimphony     
        /// </summary>
        public const String PIMPHONY_MAC_ADDRESS                    = "pimphony_macAddress";
        /// <summary>
        /// Pimphony profil     
        /// </summary>
        public const String PIMPHONY_PROFIL                         = "pimphony_profil";
        /// <summary>
        /// state of Pimphony     
        /// </summary>
        public const String PIMPHONY_STATE                          = "pimphony_state";
        /// <summary>
        /// Pimphony topology     
        /// </summary>
        public const String PIMPHONY_TOPOLOGY                       = "pimphony_topology";
        /// <summary>
        /// type of Pimphony     
        /// </summary>
        public const String PIMPHONY_TYPE                           = "pimphony_type";
        /// <summary>
        /// password modification time stamp     
        /// </summary>
        public const String PWD_STATUS                              = "pwdStatus";
        /// <summary>
        /// includes user or administrator, and only OXO 500     
        /// </summary>
        public const String RIGHTS                                  = "rights";
        /// <summary>
        /// set type number     
        /// </summary>
        public const String SET_TYPE                                = "setType";
        /// <summary>
        /// dial-in modem number     
        /// </summary>
        public const String SITE                                    = "site";
        /// <summary>
        /// other public number of the user     
        /// </summary>
        public const String TANDEM_NUMBER                           = "tandemNumber";
        /// <summary>
        /// environment of Pimphony     
        /// </summary>
        public const String USER_STATE                              = "user_state";
        /// <summary>
        /// voice mail notification options     
        /// </summary>
        private const String VMAIL_NOTIFICATION_OPTIONS             = "vmailNotificationOptions";
        /// <summary>
        /// voice mail number     
        /// </summary>
        public const String VMAIL_NUMBER                            = "vmailNumber";
        /// <summary>
        /// auto-attendant number     
        /// </summary>
        public const String VMAIL_TYPE                              = "vmailType";

        /// <summary>
        /// Builds a new empty profile through the factory. The public constants name fields for
        /// generic access.
        /// </summary>
        public OXOuserProfile(OxoServiceFactory factory) : base(factory.version)
        {
            String objectName = typeof(GallaRen.OxoService.OXOuserProfile).Name;
            m_inner = factory.CreateInstance(objectName);
        }

        /// <summary>
        /// Wraps a profile returned by the server. Nested option wrappers are built without a
        /// version.
        /// </summary>
        public OXOuserProfile(Object inner, OxoServiceVersion version) : base(version)
        {
            m_inner = inner;
        }
    
        /// <remarks>
        /// Accessor: 
        ///      name: callNotificationOptions
        ///      type: callNotificationOptions
        ///      hasInnerClass: Y
        /// Accessor: 
        ///      name: callNotificationOptions
        ///      type: callNotificationOptions
        ///      hasInnerClass: Y
        /// </remarks>
        public NotifyCallLogOptions callNotificationOptions
        {
            get
            {
                // A null proxy value gives a wrapper whose accessors all throw on first use.
                return new NotifyCallLogOptions(
                    m_inner.GetType().GetProperty(CALL_NOTIFICATION_OPTIONS).GetValue(m_inner, null));
            }
            set
            {
                // Stores the option set's proxy object. A null value throws here.
                m_inner.GetType().GetProperty(CALL_NOTIFICATION_OPTIONS).SetValue(m_inner, value.m_inner, null);
            }
        }
        /// <remarks>
        /// Accessor: 
        ///      name: vmailNotificationOptions
        ///      type: vmailNotificationOptions
        ///      hasInnerClass: Y
        /// Accessor: 
        ///      name: vmailNotificationOptions
        ///      type: vmailNotificationOptions
        ///      hasInnerClass: Y
        /// </remarks>
        public NotifyVoiceMailOptions vmailNotificationOptions
        {
            get
            {
                // A null proxy value likewise gives a wrapper that throws when it is read.
                return new NotifyVoiceMailOptions(
                    m_inner.GetType().GetProperty(VMAIL_NOTIFICATION_OPTIONS).GetValue(m_inner, null));
            }
            set
            {
                // Takes value.m_inner, so the options must have come from the factory or the
                // server.
                m_inner.GetType().GetProperty(VMAIL_NOTIFICATION_OPTIONS).SetValue(m_inner, value.m_inner, null);
            }
        }

    } // end of class
}
