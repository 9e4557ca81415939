/*
 * Holds a request that searches directories by a full name, kept as a UdaService4 proxy object
 * whose private fields are reached through reflection. The wrapper exposes the session id,
 * directory list, full name, requested and mandatory attribute lists, and search id. Each accessor
 * reads or writes the matching field directly on the inner object, so the proxy itself carries
 * every value set here.
 */
using System;

namespace JalteVio.UdaServiceWrapper
{
    public class searchByFullNameRequest
    {
        private const String FWSESSION_ID = "fwSessionIdField";
        private const String DIRECTORIES = "directoriesField";
        private const String FULL_NAME = "fullNameField";
        private const String ATTRIBUTES = "attributesField";
        private const String MANDATORY_ATTRIBUTES = "mandatoryAttributesField";
        private const String SEARCH_ID = "searchIdField";

        /// <summary>
        /// The proxy request object, created by the factory from the UdaService4 type name or
        /// supplied by the caller.
        /// </summary>
        public Object m_inner = null;

        /// <summary>
        /// Kept private so that instances come only from the constructors that set m_inner.
        /// </summary>
        private searchByFullNameRequest()
        {
        }

        public searchByFullNameRequest(UdaServiceFactory factory)
        {
            String request_name = typeof(JalteVio.UdaService4.searchByFullNameRequest).Name;
            m_inner = factory.CreateInstance(request_name);
        }

        public searchByFullNameRequest(Object inner)
        {
            m_inner = inner;
        }

        /// <summary>
        /// The session id is a string written into the proxy field without checks; null is stored
        /// as is.
        /// </summary>
        public String fwSessionId
        {
            get
            {
                return (String)m_inner.GetType().GetField(FWSESSION_ID,
                    System.Reflection.BindingFlags.Instance |
                    System.Reflection.BindingFlags.NonPublic).GetValue(m_inner);
            }
            set
            {
                m_inner.GetType().GetField(FWSESSION_ID,
                    System.Reflection.BindingFlags.Instance |
                    System.Reflection.BindingFlags.NonPublic).SetValue(m_inner, value);
            }
        }

        public String[] getDirectories()
        {
            // Returns the stored array itself, not a copy, so it may be null and changes to it
            // reach the proxy.
            return (String[])m_inner.GetType().GetField(DIRECTORIES,
                System.Reflection.BindingFlags.Instance |
                System.Reflection.BindingFlags.NonPublic).GetValue(m_inner);
        }

        public void setDirectories(String[] directories)
        {
            m_inner.GetType().GetField(DIRECTORIES,
                System.Reflection.BindingFlags.Instance |
                System.Reflection.BindingFlags.NonPublic).SetValue(m_inner, directories);
        }

        public String fullName
        {
            get
            {
                return (String)m_inner.GetType().GetField(FULL_NAME,
                    System.Reflection.BindingFlags.Instance |
                    System.Reflection.BindingFlags.NonPublic).GetValue(m_inner);
            }
            set
            {
                m_inner.GetType().GetField(FULL_NAME,
                    System.Reflection.BindingFlags.Instance |
                    System.Reflection.BindingFlags.NonPublic).SetValue(m_inner, value);
            }
        }

        /// <summary>
        /// Unlike the single attribute property in AttributeValue, the attribute lists are cast and
        /// passed through as whole arrays, with no by-name conversion of each element.
        /// </summary>
        public Attribute[] getAttributes()
        {
            return (Attribute[])m_inner.GetType().GetField(ATTRIBUTES,
                System.Reflection.BindingFlags.Instance |
                System.Reflection.BindingFlags.NonPublic).GetValue(m_inner);
        }

        public void setAttributes(Attribute[] attributes)
        {
            m_inner.GetType().GetField(ATTRIBUTES,
                System.Reflection.BindingFlags.Instance |
                System.Reflection.BindingFlags.NonPublic).SetValue(m_inner, attributes);
        }

        public Attribute[] getMandatoryAttributes()
        {
            return (Attribute[])m_inner.GetType().GetField(MANDATORY_ATTRIBUTES,
                System.Reflection.BindingFlags.Instance |
                System.Reflection.BindingFlags.NonPublic).GetValue(m_inner);
        }

        public void setMandatoryAttributes(Attribute[] mandatoryAttributes)
        {
            // Mandatory attributes are stored the same way as the requested ones; passing null
            // stores null in the proxy field.
            m_inner.GetType().GetField(MANDATORY_ATTRIBUTES,
                System.Reflection.BindingFlags.Instance |
                System.Reflection.BindingFlags.NonPublic).SetValue(m_inner, mandatoryAttributes);
        }

        public String searchId
        {
            get
            {
                return (String)m_inner.GetType().GetField(SEARCH_ID,
                    System.Reflection.BindingFlags.Instance |
                    System.Reflection.BindingFlags.NonPublic).GetValue(m_inner);
            }
            set
            {
                m_inner.GetType().GetField(SEARCH_ID,
                    System.Reflection.BindingFlags.Instance |
                    System.Reflection.BindingFlags.NonPublic).SetValue(m_inner, value);
            }
        }
    }
}
