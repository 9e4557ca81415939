/*
 * Wraps a UdaService4 AttributeValue proxy object and uses reflection to read and write its
 * private attributeField and valuesField. Callers work with the wrapper's Attribute enum and a
 * string array. The inner object comes from the factory or is passed in, as SearchResult does for
 * each of its value entries.
 */
using System;

namespace JalteVio.UdaServiceWrapper
{
    public class AttributeValue
    {
        private const String ATTRIBUTE = "attributeField";
        private const String VALUES = "valuesField";

        /// <summary>
        /// The wrapped proxy instance that every accessor reflects on; if it is null, each accessor
        /// throws.
        /// </summary>
        public Object m_inner = null;

        private AttributeValue()
        {
        }

        public AttributeValue(UdaServiceFactory factory)
        {
            String request_name = typeof(JalteVio.UdaService4.AttributeValue).Name;
            m_inner = factory.CreateInstance(request_name);
        }

        public AttributeValue(Object inner)
        {
            m_inner = inner;
        }

        public Attribute attribute
        {
            get
            {
                // Converts by member name: ToString gives the proxy enum value's name, and
                // Enum.Parse reads that name into Attribute, so both enums must share member
                // names; a name that Attribute lacks makes Enum.Parse throw.
                return (Attribute)Enum.Parse(typeof(Attribute),
                    m_inner.GetType().GetField(ATTRIBUTE,
                        System.Reflection.BindingFlags.Instance |
                        System.Reflection.BindingFlags.NonPublic).GetValue(m_inner).ToString());
            }
            set
            {
                // The setter works the other way: it looks up the proxy field's own enum type and
                // parses the wrapper value's name into it.
                Type type = m_inner.GetType().GetField(ATTRIBUTE,
                        System.Reflection.BindingFlags.Instance |
                        System.Reflection.BindingFlags.NonPublic).FieldType;
                m_inner.GetType().GetField(ATTRIBUTE,
                        System.Reflection.BindingFlags.Instance |
                        System.Reflection.BindingFlags.NonPublic).SetValue(m_inner, Enum.Parse(type, 
                        value.ToString()));
            }
        }

        public String[] getValues()
        {
            // Returns the stored array itself, which may be null.
            return (String[])m_inner.GetType().GetField(VALUES,
                System.Reflection.BindingFlags.Instance |
                System.Reflection.BindingFlags.NonPublic).GetValue(m_inner);
        }

        public void setValues(String[] values)
        {
            m_inner.GetType().GetField(VALUES,
                System.Reflection.BindingFlags.Instance |
                System.Reflection.BindingFlags.NonPublic).SetValue(m_inner, values);
        }
    }
}
