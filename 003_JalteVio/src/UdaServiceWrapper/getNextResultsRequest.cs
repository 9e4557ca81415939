/*
 * Wraps a results-paging request object that the factory builds from its type name alone. Its
 * session and search identifiers are read and written through the object's private backing fields
 * by reflection.
 */
using System;
using System.Reflection;
using JalteVio.UdaService4;


namespace JalteVio.UdaServiceWrapper
{
	public class getNextResultsRequest
	{
		private const string FWSESSION_ID="fwSessionIdField";
		private const string SEARCH_ID="searchIdField";
		public Object m_inner;

		private getNextResultsRequest()
		{
		}
		public getNextResultsRequest(UdaServiceFactory factory)
		{
			string ns = typeof(JalteVio.UdaService4.getNextResultsRequest).Name;
			m_inner = factory.CreateInstance(ns);
		}
		public string fwSessionId{
			// GetField returns null when the runtime type has no private instance field with this
			// name, so both accessors would then throw NullReferenceException.
			get { return (string)m_inner.GetType().GetField(FWSESSION_ID, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(m_inner); }
			set { m_inner.GetType().GetField(FWSESSION_ID, BindingFlags.NonPublic | BindingFlags.Instance).SetValue(m_inner, value); }
		}
		public string searchId{
			// Values pass straight through to the field: null is stored as is and is not checked.
			get { return (string)m_inner.GetType().GetField(SEARCH_ID, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(m_inner); }
			set { m_inner.GetType().GetField(SEARCH_ID, BindingFlags.NonPublic | BindingFlags.Instance).SetValue(m_inner, value); }
		}
	}
}
