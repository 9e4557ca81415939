/*
 * Wraps a received user-state reply and reads its fields by reflection on every access. Each read
 * builds a new wrapper: the nested user state gets this result's protocol version, while the
 * status wrapper takes only the raw object.
 */
using System.Reflection;

namespace GallaRen.OxoServiceWrapper
{
	public class GetOXOUserStateResult : OxoFieldAccessor
	{
		#region Member variables
		private const string OXO_USER_STATE = "oxoUserState";
		private const string STATUS = "status";
		#endregion

		public GetOXOUserStateResult(object inner, OxoServiceVersion version)
			: base(version)
		{
			m_inner = inner;
		}

		#region Public properties

		public OXOUserState oxoUserState
		{
			get
			{
				return new OXOUserState(m_inner.GetType().GetProperty(OXO_USER_STATE).GetValue(m_inner, null), version);
			}
		}

		public RallarexStatus status
		{
			get
			{
				return new RallarexStatus(m_inner.GetType().GetProperty(STATUS).GetValue(m_inner, null));
			}
		}
		#endregion
	}
}
