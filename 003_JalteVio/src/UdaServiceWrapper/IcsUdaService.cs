/*
 * Forwards three search operations to a SOAP client proxy that the factory creates. Each method
 * hands the request wrapper's inner object to the proxy method of the same name, called by
 * reflection, and wraps whatever object comes back in the matching response wrapper.
 */
using System.Reflection;
using System.Web.Services.Protocols;
using JalteVio.UdaService4;

namespace JalteVio.UdaServiceWrapper
{
	public class IcsUdaService : GallaRen.Service.ServiceWrapper
	{
		public IcsUdaService(UdaServiceFactory factory) : base(factory.version)
		{
			string ns = typeof(JalteVio.UdaService4.IcsUdaService).Name;
			// The factory is keyed by the simple type name without namespace, here
			// "IcsUdaService". A returned object that is not a SoapHttpClientProtocol throws
			// InvalidCastException at this cast.
			m_inner = (SoapHttpClientProtocol)(object)factory.CreateRetryProxyInstance(ns);
		}
		public searchByFullNameResponse searchByFullName(searchByFullNameRequest sbfr)
		{
			// InvokeMember wraps any exception the proxy throws, including SoapException, in a
			// TargetInvocationException.
			return new searchByFullNameResponse(m_inner.GetType().InvokeMember("searchByFullName", BindingFlags.InvokeMethod, null, m_inner, new object[] { sbfr.m_inner }));
		}
		public getNextResultsResponse getNextResults(getNextResultsRequest gnrr)
		{
			return new getNextResultsResponse(m_inner.GetType().InvokeMember("getNextResults", BindingFlags.InvokeMethod, null, m_inner, new object[] { gnrr.m_inner }));
		}
		public stopSearchResponse stopSearch(stopSearchRequest ssr)
		{
			return new stopSearchResponse(m_inner.GetType().InvokeMember("stopSearch", BindingFlags.InvokeMethod, null, m_inner, new object[] { ssr.m_inner }));
		}
	}
}
