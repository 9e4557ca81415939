/*
 * Decides whether a property may be read or written, using the privilege level fetched from the
 * injected query on every call.
 */
namespace JalteVio
{
	public class AccessControlOtherUser: IAccessControl
	{
		private IQueryPrivilageLevel m_privilage;

		public AccessControlOtherUser(IQueryPrivilageLevel privilage)
		{
			m_privilage = privilage;
		}

		public bool IsReadable(CSProperty property)
		{
			return property.IsReadable(m_privilage.GetCurrentPrivilageLevel());
		}

		public bool IsWritable(CSProperty property)
		{
			int iTemp = m_privilage.GetCurrentPrivilageLevel();
			// Any level other than 1 denies writing before the property is asked.
			if (iTemp != 1)
				return false;
			else
				return property.IsWritable(iTemp);
		}
	}
}
