/*
 * Creates the phone service wrappers and the service client, giving each wrapper this factory so
 * it can build its inner object through the inherited CreateInstance. The factory holds a version
 * in the inherited m_currentVersion field and supplies, through GetNamespaces, the namespaces of
 * two XmlPhoneService types. A static override type, set through SetServiceOverride, decides which
 * class CreateXmlPhoneService instantiates for every factory in the process.
 */
using System;
using GallaRen;
using GallaRen.Service;

namespace JalteVio.PhoneServiceWrapper
{
    public class PhoneServiceFactory : ServiceFactory
    {
        /// <summary>
        /// Static, so every factory returns the same array instance from GetNamespaces; changing an
        /// element would affect all of them.
        /// </summary>
        private static string[] m_namespaces = new string[] { typeof(PhoneServiceOXO400.XmlPhoneService).Namespace,
                                                        typeof(PhoneService.XmlPhoneService).Namespace };

        protected override string[] GetNamespaces()
        {
            return PhoneServiceFactory.m_namespaces;
        }

        public PhoneServiceFactory(PhoneServiceVersion version)
        {
            m_currentVersion = version;
        }

        public PhoneServiceVersion version
        {
            // Casts the inherited m_currentVersion back to PhoneServiceVersion; the setter stores
            // the value given to the constructor or later.
            get { return (PhoneServiceVersion)m_currentVersion; }
            set { m_currentVersion = value; }
        }

        public UserLogin CreateUserLogin()
        {
            return new UserLogin(this);
        }


        /// <summary>
        /// Static, so the override is shared by all factory instances; null means the plain
        /// XmlPhoneService is created.
        /// </summary>
        private static Type sm_phoneServiceOverride = null;
        public static void SetServiceOverride(Type phoneServiceOverride)
        {
            if (phoneServiceOverride != null)
            {
                // IsSubclassOf is false for XmlPhoneService itself, so only a derived type is
                // accepted and passing the base type throws.
                if (!phoneServiceOverride.IsSubclassOf(typeof(XmlPhoneService)))
                {
                    throw new ApplicationException("Inappropriate type for service override");
                }
            }
            sm_phoneServiceOverride = phoneServiceOverride;
        }

        public XmlPhoneService CreateXmlPhoneService()
        {
            if (sm_phoneServiceOverride != null)
            {
                // The override type needs a public constructor that accepts this factory, or
                // Activator.CreateInstance throws MissingMethodException.
                return (XmlPhoneService)Activator.CreateInstance(sm_phoneServiceOverride, this);
            }
            else
            {
                return new XmlPhoneService(this);
            }
        }

        public ChangePassword CreateChangePassword()
        {
            return new ChangePassword(this);
        }

        public GetPhoneBookInvoke CreateGetPhoneBookInvoke()
        {
            return new GetPhoneBookInvoke(this);
        }

        public CallLogSelector CreateCallLogSelector()
        {
            return new CallLogSelector(this);
        }

        public GetCallLogInvoke CreateGetCallLogInvoke()
        {
            return new GetCallLogInvoke(this);
        }

        public Selector CreateSelector()
        {
            return new Selector(this);
        }

        public CallLogResult CreateCallLogResult()
        {
            return new CallLogResult(this);
        }
        public RallarexStatus CreateRallarexStatus()
        {
            return new RallarexStatus(this);
        }

        public CallLogElt CreateCallLogElt()
        {
            return new CallLogElt(this);
        }

        public CallType CreateCallType()
        {
            return new CallType(this);
        }

        public TypedNumber CreateTypedNumber()
        {
            return new TypedNumber(this);
        }

        public ItemId CreateItemId()
        {
            return new ItemId(this);
        }

        public RallarexLogonResult CreateRallarexLogonResult()
        {
            return new RallarexLogonResult(this);
        }
    }
}
