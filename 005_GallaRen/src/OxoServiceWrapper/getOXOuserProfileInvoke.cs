using System;
using System.Reflection;

using GallaRen.Service;

namespace GallaRen.OxoServiceWrapper
{
   
    /// <summary>
    /// Parameters for getOXOUserProfile. Values are write-only and go straight onto the proxy
    /// object.
    /// </summary>
    public class getOXOuserProfileInvoke
    {
        private const String LOGIN_NAME          = "loginName";
        private const String SESSION_ID          = "sessionId";        

        public object m_inner;

        public getOXOuserProfileInvoke(OxoServiceFactory factory)
        {
            String objectName = typeof(GallaRen.OxoService.getOXOuserProfileInvoke).Name;
            m_inner = factory.CreateInstance(objectName);
        }
        
        /// <summary>
        /// login name whose the profile is to obtain 
        /// </summary>
        public String loginName
        {
            set
            {
                // A missing "loginName" property on the proxy makes GetProperty return null, which
                // throws here.
                m_inner.GetType().GetProperty(LOGIN_NAME).SetValue(m_inner, value, null);
            }            
        }
        
        /// <summary>
        /// identifier of the session return by InitServer operation 
    /// Do not use this parameter with this operation. Instead, use
    /// the getOXOuserProfileFromApp operation.    
        /// </summary>
        public String sessionId
        {
            set
            {
                // Written through reflection like loginName. Per the summary, profiles by
                // application should use the FromApp operation instead.
                m_inner.GetType().GetProperty(SESSION_ID).SetValue(m_inner, value, null);
            }            
        }


    } // end of class getOXOuserProfileInvoke
}
