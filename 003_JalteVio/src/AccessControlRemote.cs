/*
 * Checks property access with the current privilege level, raising level 1 to level 2 before the
 * property decides.
 */
namespace JalteVio
{
	public class AccessControlRemote: IAccessControl
	{
		private IQueryPrivilageLevel m_privilage;

		public AccessControlRemote(IQueryPrivilageLevel privilage)
		{
			m_privilage = privilage;
		}

		public bool IsReadable(CSProperty property)
		{
			int iTemp = m_privilage.GetCurrentPrivilageLevel();
			if (iTemp == 1)
				iTemp = 2;
			return property.IsReadable(iTemp);
		}

		public bool IsWritable(CSProperty property)
		{
			int iTemp = m_privilage.GetCurrentPrivilageLevel();
			// Unlike the other-user remote check, level 0 is still passed on to the property.
			if (iTemp == 1)
				iTemp = 2;
			return property.IsWritable(iTemp);
		}
	}
}
