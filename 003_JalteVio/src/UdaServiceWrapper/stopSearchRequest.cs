/*
 * Wraps a stop-search request object that the factory creates by type name. Both string properties
 * reach the object's private fields by reflection on every access, so nothing is cached and each
 * get or set reads the live inner object.
 */
using System;
using System.Reflection;
using JalteVio.UdaService4;


namespace JalteVio.UdaServiceWrapper
{
	public class stopSearchRequest
	{
		private const string FWSESSION_ID="fwSessionIdField";
		private const string SEARCH_ID="searchIdField";
		public Object m_inner;

		private stopSearchRequest()
		{
		}
		public stopSearchRequest(UdaServiceFactory factory)
		{
			string ns = typeof(JalteVio.UdaService4.stopSearchRequest).Name;
			m_inner = factory.CreateInstance(ns);
		}
		public string fwSessionId{
			// The result is cast to string, so a field of another type throws InvalidCastException
			// here.
			get { return (string)m_inner.GetType().GetField(FWSESSION_ID, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(m_inner); }
			set { m_inner.GetType().GetField(FWSESSION_ID, BindingFlags.NonPublic | BindingFlags.Instance).SetValue(m_inner, value); }
		}
		public string searchId{
			get { return (string)m_inner.GetType().GetField(SEARCH_ID, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(m_inner); }
			set { m_inner.GetType().GetField(SEARCH_ID, BindingFlags.NonPublic | BindingFlags.Instance).SetValue(m_inner, value); }
		}
	}
}
