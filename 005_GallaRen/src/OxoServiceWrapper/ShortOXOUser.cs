using System;
using GallaRen.Service;

namespace GallaRen.OxoServiceWrapper
{
    /// <summary>
    /// OXO user description
    /// </summary>
    public class ShortOXOUser : OxoFieldAccessor
    {
        /// <summary>
        /// user names     
        /// </summary>
        public const String NAME                           = "name";
        /// <summary>
        /// user names number 2     
        /// </summary>
        public const String NAME2                          = "name2";
        /// <summary>
        /// user first names     
        /// </summary>
        public const String FIRST_NAME                     = "firstName";
        /// <summary>
        /// user first names number 2     
        /// </summary>
        public const String FIRST_NAME2                    = "firstName2";
        /// <summary>
        /// user name (alphanumeric)     
        /// </summary>
        public const String LOGIN_NAME                     = "loginName";
        /// <summary>
        /// public number of user     
        /// </summary>
        public const String MAIN_NUMBER                    = "mainNumber";
        /// <summary>
        /// modem number     
        /// </summary>
        public const String SITE                           = "site";
        /// <summary>
        /// password modification date     
        /// </summary>
        public const String PWD_STATUS                     = "pwdStatus";
        /// <summary>
        /// not used     
        /// </summary>
        public const String EXTENSION1                     = "extension1";
        /// <summary>
        /// not used     
        /// </summary>
        public const String EXTENSION2                     = "extension2";
        /// <summary>
        /// not used     
        /// </summary>
        public const String EXTENSION3                     = "extension3";

        /// <summary>
        /// Only ever built from server data by getShortOXOUsers. No factory constructor exists.
        /// </summary>
        public ShortOXOUser(Object inner, OxoServiceVersion version) : base(version)
        {
            m_inner = inner;
        }

    } // end of class
}
