/*
 * Wraps a search-by-name response, either created empty through the factory or taken from a proxy
 * call's return value.
 */
using System;
using JalteVio.UdaService4;

namespace JalteVio.UdaServiceWrapper
{
	public class searchByFullNameResponse : Result
	{
		public searchByFullNameResponse(UdaServiceFactory factory) : base(factory)
		{
			string ns = typeof(JalteVio.UdaService4.searchByFullNameResponse).Name;
			m_inner = factory.CreateInstance(ns);
		}
		public searchByFullNameResponse(Object inner) : base(inner)
		{
			m_inner = inner;
		}
	}
}
