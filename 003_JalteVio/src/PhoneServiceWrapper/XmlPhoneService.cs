/*
 * Exposes phone service operations through a SOAP client proxy obtained from the factory. Each
 * method calls the proxy's method of the same name by reflection, passes the argument's m_inner
 * object, and wraps the returned object in a result type.
 */
using System;
using JalteVio.PhoneService;
using GallaRen.Service;

namespace JalteVio.PhoneServiceWrapper
{
	public class XmlPhoneService : ServiceWrapper
	{
		public XmlPhoneService(PhoneServiceFactory factory) :
			base(factory.version)
		{
			// Only the short type name, without its namespace, is handed to the factory.
			string innerClassName = typeof(global::JalteVio.PhoneService.XmlPhoneService).Name;
			// This cast throws InvalidCastException if the factory returns anything other than a
			// SOAP client protocol.
			m_inner = (System.Web.Services.Protocols.SoapHttpClientProtocol)factory.CreateRetryProxyInstance(innerClassName);
		}

		/// generated unversioned service wrapper for 'changePassword'
		public RallarexStatus changePassword(ChangePassword cp) {
			// Late binding means a wrong method name fails only at run time, and exceptions thrown
			// by the called method arrive wrapped in TargetInvocationException.
			return new RallarexStatus(m_inner.GetType().InvokeMember("changePassword", System.Reflection.BindingFlags.InvokeMethod, null, m_inner, new Object[] {cp.m_inner}));
		}

		/// generated unversioned service wrapper for 'login'
		public virtual RallarexLogonResult login(UserLogin userLogin) {
			return new RallarexLogonResult(m_inner.GetType().InvokeMember("login", System.Reflection.BindingFlags.InvokeMethod, null, m_inner, new Object[] {userLogin.m_inner}));		
		}

		/// generated unversioned service wrapper for 'logout'
		public virtual RallarexStatus logout(String sessionId) {
			// The session id string is passed straight through rather than unwrapped from an
			// m_inner field.
			return new RallarexStatus(m_inner.GetType().InvokeMember("logout", System.Reflection.BindingFlags.InvokeMethod, null, m_inner, new Object[] {sessionId}));		
		}

		/// generated unversioned service wrapper for 'getCallLog'
		public virtual CallLogResult getCallLog(GetCallLogInvoke getCallLogInvoke) {
			return new CallLogResult(m_inner.GetType().InvokeMember("getCallLog", System.Reflection.BindingFlags.InvokeMethod, null, m_inner, new Object[] {getCallLogInvoke.m_inner}));		
		}

		/// generated unversioned service wrapper for 'getPhoneBook'
		public PhoneBookResult getPhoneBook(GetPhoneBookInvoke getPhoneBookInvoke) {
			return new PhoneBookResult(m_inner.GetType().InvokeMember("getPhoneBook", System.Reflection.BindingFlags.InvokeMethod, null, m_inner, new Object[] {getPhoneBookInvoke.m_inner}));
		}
	}
}
