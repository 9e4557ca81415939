/*
 * Checks property access with the current privilege level, but treats level 1 as level 2 before
 * the property decides.
 */
namespace JalteVio
{
	public class AccessControlOtherUserRemote: IAccessControl
	{
		private IQueryPrivilageLevel m_privilage;

		public AccessControlOtherUserRemote(IQueryPrivilageLevel privilage)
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
			if (iTemp == 1)
				iTemp = 2;
			// Level 0 denies writing outright. For example, level 1 becomes 2, and then the
			// property decides.
			return ((iTemp==0)?false:property.IsWritable(iTemp));
		}
	}
}
