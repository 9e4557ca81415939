/*
 * A COM-visible holder for a user's EDN, first name and last name; each starts as an empty string
 * and its setter stores values unchecked.
 */
using System;
using System.Runtime.InteropServices;

namespace JalteVio
{
    [Guid("014971AF-1051-412d-84E4-9CE729F5909B")]
    [ClassInterface(ClassInterfaceType.AutoDual)]
    [ComVisible(true)]
    public class CSUser
    {

        public CSUser()
        {
            m_strEDN = String.Empty;
            m_strLastName = String.Empty;
            m_strFirstName = String.Empty;
        }

        /// <summary>
        /// DispId fixes the dispatch identifier that late-bound COM callers use for this property,
        /// whatever the source order. FirstName is 0x60020007 and LastName is 0x60020006, so
        /// renumbering or swapping them changes which property existing clients reach.
        /// </summary>
        [DispId(0x60020004)]
        public string EDN
        {
            get
            {
                return m_strEDN;
            }
            set
            {
                m_strEDN = value;
            }
        }

        [DispId(0x60020007)]
        public string FirstName
        {
            get
            {
                return m_strFirstName;
            }
            set
            {
                m_strFirstName = value;
            }
        }

        [DispId(0x60020006)]
        public string LastName
        {
            get
            {
                return m_strLastName;
            }
            set
            {
                m_strLastName = value;
            }
        }

        private string m_strEDN = null;
        private string m_strFirstName = null;
        private string m_strLastName = null;
    }
}
