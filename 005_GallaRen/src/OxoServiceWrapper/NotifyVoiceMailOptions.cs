using System;
using System.Reflection;
using GallaRen.Service;

namespace GallaRen.OxoServiceWrapper
{   
    /// <summary>
    /// Voice mail options
    /// </summary>
    public class NotifyVoiceMailOptions
    {
        /// <summary>
        /// attach the voice message to the notification email     
        /// </summary>
        private const String ATTACHMENT                          = "attachment";
        /// <summary>
        /// delete the voice message     
        /// </summary>
        private const String AUTODELETE                          = "autodelete";
        /// <summary>
        /// notify the user with email     
        /// </summary>
        private const String NOTIFY                              = "notify";
        /// <summary>
        /// include a http link vmail in notification email     
        /// </summary>
        private const String URL                                 = "url";
        
        /// <summary>
        /// Public so that OXOuserProfile can assign this object to the profile's
        /// vmailNotificationOptions.
        /// </summary>
        public object m_inner;
        
        /// <summary>
        /// Creates a blank option set through the factory.
        /// </summary>
        public NotifyVoiceMailOptions(OxoServiceFactory factory)
        {
            String objectName = typeof(GallaRen.OxoService.NotifyVoiceMailOptions).Name;
            m_inner = factory.CreateInstance(objectName);
        }

        /// <summary>
        /// Wraps an existing proxy object. Reads and writes are not cached.
        /// </summary>
        public NotifyVoiceMailOptions(Object inner)
        {
            m_inner = inner;
        }
    
        // fields
        /// <remarks>
        /// Accessor: 
        ///      name: attachment
        ///      type: boolean
        ///      hasInnerClass: N
        /// Accessor: 
        ///      name: attachment
        ///      type: boolean
        ///      hasInnerClass: N
        /// </remarks>
        public bool attachment
        {
            get
            {
                // Unboxing fails if the proxy property is absent or not a bool.
                return (bool)m_inner.GetType().GetProperty(ATTACHMENT).GetValue(m_inner, null);                
            }
            set
            {
                m_inner.GetType().GetProperty(ATTACHMENT).SetValue(m_inner, value, null);
            }            
        }
        /// <remarks>
        /// Accessor: 
        ///      name: autodelete
        ///      type: boolean
        ///      hasInnerClass: N
        /// Accessor: 
        ///      name: autodelete
        ///      type: boolean
        ///      hasInnerClass: N
        /// </remarks>
        public bool autodelete
        {
            get
            {
                // Only stores the flag. Nothing here deletes any message.
                return (bool)m_inner.GetType().GetProperty(AUTODELETE).GetValue(m_inner, null);                
            }
            set
            {
                m_inner.GetType().GetProperty(AUTODELETE).SetValue(m_inner, value, null);
            }            
        }
        /// <remarks>
        /// Accessor: 
        ///      name: notify
        ///      type: boolean
        ///      hasInnerClass: N
        /// Accessor: 
        ///      name: notify
        ///      type: boolean
        ///      hasInnerClass: N
        /// </remarks>
        public bool notify
        {
            get
            {
                // Stored independently of attachment and url. No consistency between them is
                // enforced here.
                return (bool)m_inner.GetType().GetProperty(NOTIFY).GetValue(m_inner, null);                
            }
            set
            {
                m_inner.GetType().GetProperty(NOTIFY).SetValue(m_inner, value, null);
            }            
        }
        /// <remarks>
        /// Accessor: 
        ///      name: url
        ///      type: boolean
        ///      hasInnerClass: N
        /// Accessor: 
        ///      name: url
        ///      type: boolean
        ///      hasInnerClass: N
        /// </remarks>
        public bool url
        {
            get
            {
                return (bool)m_inner.GetType().GetProperty(URL).GetValue(m_inner, null);                
            }
            set
            {
                // Sets a boolean flag only. No URL text is stored.
                m_inner.GetType().GetProperty(URL).SetValue(m_inner, value, null);
            }            
        }

    } // end of class
}
