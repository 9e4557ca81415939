/*
 * Wraps the proxy response to a stop-search call, adding a stopped flag to the inherited result
 * code and comment.
 */
using System;

namespace JalteVio.UdaServiceWrapper
{
    public class stopSearchResponse : Result
    {
        private const String STOPPED = "stoppedField";

        public stopSearchResponse(UdaServiceFactory factory)
            : base(factory)
        {
            // Replaces the Result proxy that the base constructor created, so the inherited
            // accessors and this one reflect on the same response object.
            String request_name = typeof(JalteVio.UdaService4.stopSearchResponse).Name;
            m_inner = factory.CreateInstance(request_name);
        }

        public stopSearchResponse(Object inner)
            : base(inner)
        {
            m_inner = inner;
        }

        public bool stopped
        {
            get
            {
                // The field value is unboxed straight to bool.
                return (bool)m_inner.GetType().GetField(STOPPED,
                    System.Reflection.BindingFlags.Instance |
                    System.Reflection.BindingFlags.NonPublic).GetValue(m_inner);
            }
            set
            {
                m_inner.GetType().GetField(STOPPED,
                    System.Reflection.BindingFlags.Instance |
                    System.Reflection.BindingFlags.NonPublic).SetValue(m_inner, value);
            }
        }
    }
}
