/*
 * Wraps a UdaService4 Result proxy and exposes its result code and comment through reflection.
 * getNextResultsResponse and stopSearchResponse derive from it, so these accessors also run
 * against their response proxies.
 */
using System;

namespace JalteVio.UdaServiceWrapper
{
    public class Result
    {
        private const String RESULTCODE = "resultCodeField";
        private const String COMMENT = "commentField";

        public Object m_inner = null;

        private Result()
        {
        }

        public Result(UdaServiceFactory factory)
        {
            String request_name = typeof(JalteVio.UdaService4.Result).Name;
            m_inner = factory.CreateInstance(request_name);
        }

        public Result(Object inner)
        {
            m_inner = inner;
        }

        public ResultCode resultCode
        {
            get {
                // GetField is called here without binding flags, so it finds only public fields;
                // the other wrappers look up non-public instance fields. The code converts between
                // the proxy enum and ResultCode by member name.
                return (ResultCode) Enum.Parse(typeof(ResultCode),
                    m_inner.GetType().GetField(RESULTCODE).GetValue(m_inner).ToString());
            }
            set {
                Type type = m_inner.GetType().GetField(RESULTCODE).FieldType;
                m_inner.GetType().GetField(RESULTCODE).SetValue(m_inner, 
                    Enum.Parse(type, value.ToString()));
            }
        }

        public String comment
        {
            get
            {
                return (String)m_inner.GetType().GetField(COMMENT).GetValue(m_inner);
            }
            set
            {
                // The comment string is stored as given, null included.
                m_inner.GetType().GetField(COMMENT).SetValue(m_inner, value);
            }
        }

    }
}
