/*
 * Holds one directory contact as twelve string properties for COM and .NET callers, with no logic
 * beyond storage. The constructor sets every field to an empty string, so a fresh instance returns
 * "" rather than null from each getter until a caller assigns null. Dispose frees no resources. It
 * only resets all twelve fields to empty strings, so the object stays usable afterwards and looks
 * like a newly constructed one.
 */
using System;
using System.Runtime.InteropServices;

namespace JalteVio
{
    /// <summary>
    /// The Guid pins the COM class identifier that registered clients use to create this class, and
    /// changing it breaks their registration. AutoDual makes COM generate a dual interface from the
    /// public members, so adding, removing or reordering members changes the interface layout that
    /// early-bound clients were built against.
    /// </summary>
    [Guid("81e423f0-3b1c-479e-a197-f6cfbe75a234")]
    [ClassInterface(ClassInterfaceType.AutoDual)]
    [ComVisible(true)]
    public class CSUdaContact: IDisposable
    {
        /// <summary>
        /// The null initializers never survive construction, because the constructor below
        /// overwrites each of these fields with an empty string.
        /// </summary>
        private string m_strDirSource = null;
        private string m_strLastName = null;
        private string m_strFirstName = null;
        private string m_strFullName = null;
        private string m_strMainTelNumber = null;
        private string m_strShortCode = null;
        private string m_strEmailAddress = null;
        private string m_strLogin = null;
        private string m_strMobileNumber = null;
        private string m_strHomeTelNumber = null;
        private string m_strCompanyName = null;
        private string m_strPhotoUrl = null;

        /// <summary>
        /// Fields are set here in declaration order. Keep this list and Dispose in step when adding
        /// a field, or the new field will start or reset as null.
        /// </summary>
        public CSUdaContact()
        {
            m_strDirSource = String.Empty;
            m_strLastName = String.Empty;
            m_strFirstName = String.Empty;
            m_strFullName = String.Empty;
            m_strMainTelNumber = String.Empty;
            m_strShortCode = String.Empty;
            m_strEmailAddress = String.Empty;
            m_strLogin = String.Empty;
            m_strMobileNumber = String.Empty;
            m_strHomeTelNumber = String.Empty;
            m_strCompanyName = String.Empty;
            m_strPhotoUrl = String.Empty;
        }

        /// <summary>
        /// Each property passes straight through to its field. The setter stores any value
        /// unchecked, including null, so the empty-string default is only a starting state, not a
        /// guarantee.
        /// </summary>
        public string DirSource
        {
            get
            {
                return m_strDirSource;
            }
            set
            {
                m_strDirSource = value;
            }
        }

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

        public string FullName
        {
            get
            {
                return m_strFullName;
            }
            set
            {
                m_strFullName = value;
            }
        }

        public string MainTelNumber
        {
            get
            {
                return m_strMainTelNumber;
            }
            set
            {
                m_strMainTelNumber = value;
            }
        }

        public string ShortCode
        {
            get
            {
                return m_strShortCode;
            }
            set
            {
                m_strShortCode = value;
            }
        }

        public string EmailAddress
        {
            get
            {
                return m_strEmailAddress;
            }
            set
            {
                m_strEmailAddress = value;
            }
        }

       public string Login
        {
            get
            {
                return m_strLogin;
            }
            set
            {
                m_strLogin = value;
            }
        }

        public string MobileNumber
        {
            get
            {
                return m_strMobileNumber;
            }
            set
            {
                m_strMobileNumber = value;
            }
        }

        public string HomeTelNumber
        {
            get
            {
                return m_strHomeTelNumber;
            }
            set
            {
                m_strHomeTelNumber = value;
            }
        }

        public string CompanyName
        {
            get
            {
                return m_strCompanyName;
            }
            set
            {
                m_strCompanyName = value;
            }
        }

        public string PhotoUrl
        {
            get
            {
                return m_strPhotoUrl;
            }
            set
            {
                m_strPhotoUrl = value;
            }
        }


        /// <summary>
        /// Only resets state, since the fields are plain strings with nothing to release. Repeated
        /// calls have no further effect, and any property read after disposal returns an empty
        /// string unless it has been set again.
        /// </summary>
        public void Dispose()
        {
            m_strDirSource = String.Empty;
            m_strLastName = String.Empty;
            m_strFirstName = String.Empty;
            m_strFullName =String.Empty;
            m_strMainTelNumber = String.Empty;
            m_strShortCode = String.Empty;
            m_strEmailAddress = String.Empty;
            m_strLogin = String.Empty;
            m_strMobileNumber = String.Empty;
            m_strHomeTelNumber = String.Empty;
            m_strCompanyName = String.Empty;
            m_strPhotoUrl = String.Empty;
        }
    }
}
