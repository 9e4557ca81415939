/*
 * Makes the same access choice as CSUserProfile, but over CSUserStateData. The local current user
 * keeps the base accessor's control, another local user gets AccessControlOtherUser, and a remote
 * user always gets AccessControlOtherUserRemote.
 */
namespace JalteVio
{
    public class CSUserState : CSPropertyAccessor
    {
        private CSUserStateData m_userStateData = null;
 
        public CSUserState(CSUserStateData userState, IQueryPrivilageLevel privilage, bool localUser, bool currentUser): base(userState, privilage)
        {
            m_userStateData = userState;
            if(localUser)
            {
                if(!currentUser)
                    SetAccessControl(new AccessControlOtherUser(privilage));
            }
            else
                SetAccessControl(new AccessControlOtherUserRemote(privilage));
        }

        public CSUserStateData userStateData
        {
            get
            {
                return m_userStateData;
            }
        }
    }
}
