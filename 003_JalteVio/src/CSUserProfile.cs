/*
 * Wraps a CSUserData in a CSPropertyAccessor and chooses its access control. No control is set
 * here for the local current user, another local user gets AccessControlOtherUser, and a remote
 * user gets AccessControlOtherUserRemote whatever currentUser says.
 */
namespace JalteVio
{
    public class CSUserProfile : CSPropertyAccessor
    {
        private CSUserData m_userData = null;

        public CSUserProfile(CSUserData userData, IQueryPrivilageLevel privilage, bool localUser, bool currentUser): base(userData, privilage)
        {
            m_userData = userData;
            if(localUser)
            {
                if(!currentUser)
                    SetAccessControl(new AccessControlOtherUser(privilage));
            }
            else
                SetAccessControl(new AccessControlOtherUserRemote(privilage));
        }

        public CSUserData userData
        {
            get
            {
                return m_userData;
            }
        }
    }
}
