/*
 * Passes the current privilege level, fetched anew on each call, straight to the property's own
 * read and write checks without changing it.
 */
namespace JalteVio
{
	public class AccessControlSimple: IAccessControl
	{
		private IQueryPrivilageLevel m_privilage;

		public AccessControlSimple(IQueryPrivilageLevel privilage)
		{
			m_privilage = privilage;
		}

		public bool IsReadable(CSProperty property)
		{
			return property.IsReadable(m_privilage.GetCurrentPrivilageLevel());
		}

		public bool IsWritable(CSProperty property)
		{
			return property.IsWritable(m_privilage.GetCurrentPrivilageLevel());
		}
	}
}
