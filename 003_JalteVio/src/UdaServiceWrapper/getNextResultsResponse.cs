/*
 * Wraps the proxy response for fetching the next batch of search results, adding a search status
 * and a results list to the inherited result code and comment. getResults wraps each proxy
 * SearchResult in a new wrapper. setResults gathers the inner proxies of the given wrappers into a
 * typed array and stores it in the proxy's field.
 */
using System;

namespace JalteVio.UdaServiceWrapper
{
    public class getNextResultsResponse : Result
    {
        private const String STATUS = "statusField";
        private const String RESULTS = "resultsField";

        public getNextResultsResponse(UdaServiceFactory factory)
            : base(factory)
        {
            // The base constructor first fills m_inner with a plain Result proxy. This line
            // replaces it with the response proxy, so the inherited accessors and the ones here
            // all reflect on the same object.
            String request_name = typeof(JalteVio.UdaService4.getNextResultsResponse).Name;
            m_inner = factory.CreateInstance(request_name);
        }

        public getNextResultsResponse(Object inner)
            : base(inner)
        {
            m_inner = inner;
        }

        public SearchResultCode status
        {
            get
            {
                // Status converts by member name between the proxy enum and SearchResultCode, in
                // both directions.
                return (SearchResultCode)Enum.Parse(typeof(SearchResultCode),
                    m_inner.GetType().GetField(STATUS,
                        System.Reflection.BindingFlags.Instance |
                        System.Reflection.BindingFlags.NonPublic).GetValue(m_inner).ToString());
            }
            set
            {
                Type type = m_inner.GetType().GetField(STATUS,
                        System.Reflection.BindingFlags.Instance |
                        System.Reflection.BindingFlags.NonPublic).FieldType;
                m_inner.GetType().GetField(STATUS,
                        System.Reflection.BindingFlags.Instance |
                        System.Reflection.BindingFlags.NonPublic).SetValue(m_inner, Enum.Parse(type,
                        value.ToString()));
            }
        }

        public SearchResult[] getResults()
        {
            Object[] objResults = (Object[])m_inner.GetType().GetField(RESULTS,
                System.Reflection.BindingFlags.Instance |
                System.Reflection.BindingFlags.NonPublic).GetValue(m_inner);
            // A null proxy results field gives an empty array; otherwise each entry becomes a
            // SearchResult that wraps the same proxy object.
            int len = 0;
            if (objResults != null)
            {
                len = objResults.Length;
            }

            SearchResult[] scResults = new SearchResult[len];
            for (int i = 0; i < len; i++)
            {
                Object objResult = objResults[i];
                scResults[i] = new SearchResult(objResult);
            }
            return scResults;
        }

        public void setResults(SearchResult[] results)
        {
            int len=0;
            // A null argument leaves the proxy's results field untouched rather than clearing it.
            if (results != null)
            {
                len = results.Length;
                // The array is typed after the first element's proxy class (or the field's element
                // type when empty) so that SetValue accepts it for the field. All elements must share that class.
                Object[] objResults = (Object[])Array.CreateInstance(len > 0 ? results[0].m_inner.GetType() :
                    m_inner.GetType().GetField(RESULTS,
                    System.Reflection.BindingFlags.Instance |
                    System.Reflection.BindingFlags.NonPublic).FieldType.GetElementType(), len);

                for (int i = 0; i < len; i++)
                {
                    // Only the inner proxy objects are stored; the wrappers themselves are not
                    // kept.
                    objResults[i] = results[i].m_inner;
                }
                m_inner.GetType().GetField(RESULTS,
                    System.Reflection.BindingFlags.Instance |
                    System.Reflection.BindingFlags.NonPublic).SetValue(m_inner, objResults);

            }
        }
    }
}
