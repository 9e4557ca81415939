/*
 * Builds the request for reading a user's state. The constructor asks the factory for a service
 * object named after the service class. The write-only login name and session id setters then copy
 * their values onto that object by reflection.
 */
using System.Reflection;

namespace GallaRen.OxoServiceWrapper
{
	public class GetOXOUserStateInvoke
	{
		#region Member variables
		private const string LOGIN_NAME = "loginName";
		private const string SESSION_ID = "sessionId";
		public object m_inner;
		#endregion

		public GetOXOUserStateInvoke(OxoServiceFactory factory)
		{
            string className = typeof(GallaRen.OxoService.GetOXOUserStateInvoke).Name;
            m_inner = factory.CreateInstance(className);
		}

		#region Public properties

		public string loginName
		{
			set
			{
				m_inner.GetType().GetProperty(LOGIN_NAME).SetValue(m_inner, value, null);
			}
		}

		public string sessionId
		{
			set
			{
				m_inner.GetType().GetProperty(SESSION_ID).SetValue(m_inner, value, null);
			}
		}
		#endregion
	}
}
