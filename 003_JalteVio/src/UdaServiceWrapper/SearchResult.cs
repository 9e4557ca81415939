/*
 * Wraps a UdaService4 SearchResult proxy, exposing its directory source string and its attribute
 * values through reflection on private fields.
 */
using System;

namespace JalteVio.UdaServiceWrapper
{
    public class SearchResult
    {
        private const String DIRECTORYSOURCE = "directorySourceField";
        private const String VALUES = "valuesField";

        public Object m_inner = null;

        private SearchResult()
        {
        }

        public SearchResult(UdaServiceFactory factory)
        {
            String request_name = typeof(JalteVio.UdaService4.SearchResult).Name;
            m_inner = factory.CreateInstance(request_name);
        }

        public SearchResult(Object inner)
        {
            m_inner = inner;
        }

        public String directorySource
        {
            get
            {
                return (String)m_inner.GetType().GetField(DIRECTORYSOURCE,
                    System.Reflection.BindingFlags.Instance |
                    System.Reflection.BindingFlags.NonPublic).GetValue(m_inner);
            }
            set
            {
                m_inner.GetType().GetField(DIRECTORYSOURCE,
                    System.Reflection.BindingFlags.Instance |
                    System.Reflection.BindingFlags.NonPublic).SetValue(m_inner, value);
            }
        }

        public AttributeValue[] getValues()
        {
            // Builds a new wrapper array on each call. A null proxy array gives an empty result.
            // Otherwise each element is wrapped in an AttributeValue that holds that same proxy
            // object, so changes made through a returned wrapper reach this search result. For
            // example, three proxy entries yield three wrappers at the same indexes.
            Object[] objValues = (Object[]) m_inner.GetType().GetField(VALUES,
                System.Reflection.BindingFlags.Instance |
                System.Reflection.BindingFlags.NonPublic).GetValue(m_inner);
            int len = 0;
            if (objValues != null)
            {
                len = objValues.Length;
            }

            AttributeValue[] scValues = new AttributeValue[len];
            for (int i = 0; i < len; i++)
            {
                Object objValue = objValues[i];
                scValues[i] = new AttributeValue(objValue);
            }
            return scValues;
        }
    }
}
