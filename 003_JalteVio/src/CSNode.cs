/*
 * Wraps one node's data for a caller: property reads and writes go through the base accessor,
 * remote nodes are switched to AccessControlRemote, and users and languages come from the node
 * data.
 */
using GallaRen;

namespace JalteVio
{
	public class CSNode : CSPropertyAccessor
	{
		CSGlobalData m_globalData;
		IQueryPrivilageLevel m_privilage;

		public CSNode(CSGlobalData globalData, IQueryPrivilageLevel privilage, bool localSite)
			: base(globalData, privilage)
		{
			m_globalData = globalData;
			m_privilage = privilage;
			if (!localSite)
			{
				this.SetAccessControl(new AccessControlRemote(privilage));
			}
		}

		public int GetShortUsers(out CSShortUser[] shortUsers)
		{
			int iRet = ErrorCodes.ECODE_PARAMETER_NOT_AVAIL;
			shortUsers = null;
			CSShortUserData[] dataUsers = null;
			iRet = m_globalData.getShortUsers(out dataUsers);
			int iNbShortUsers = dataUsers.Length;
			// When the node has no users, the OK code is still returned, but shortUsers stays
			// null.
			if (iRet == ErrorCodes.ECODE_OK && iNbShortUsers > 0)
			{
				shortUsers = new CSShortUser[iNbShortUsers];
				for (int i=0; i < iNbShortUsers; i++)
				{
					shortUsers[i] = new CSShortUser(dataUsers[i], m_privilage);
				}
			}
			return iRet;
		}

		public int GetAvailableLanguages(out string[] languages)
		{
			return m_globalData.getAvailableLanguages(out languages);
		}
	}
}
