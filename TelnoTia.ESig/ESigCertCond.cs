/*
 * Holds the criteria for choosing a certificate: owner, issuer, subject, validity, where the
 * certificate lives and, for PKCS#12 files, a path and password. The properties are plain field
 * accessors. Clear returns the object to its constructed state, with owner MY and location
 * WINDOWS_STORE.
 */
using System.Security.Permissions;
using eSiglib;

namespace TelnoTia.ESig
{
    [FileIOPermissionAttribute(SecurityAction.Demand)]
    public class ESigCertCond
    {
        /// <summary>
        /// These members have no explicit values, so WINDOWS_STORE is 0 and MYNUMBER_CARD is 3;
        /// this does not match ESigCApiExecInfo.ESIG_CERT_PLACE, where PKCS12 is 3 and
        /// ICCARD_MYNUMBER is 4.
        /// </summary>
        public enum CERT_LOCATION
        {
            WINDOWS_STORE,
            JPKI_CARD,
            PKCS12_FILE,
            MYNUMBER_CARD
        };

        /// <summary>
        /// Also the type of ESigCApiExecInfo.owner.
        /// </summary>
        public enum OWNER
        {
            CA = 0,
            MY = 1,
            OTHER = 2,
        };

        private OWNER m_owner = ESigCertCond.OWNER.MY;
        private string m_issuer;
        private string m_subject;
        private string m_validity;
        private string m_pkcs12FilePath;
        private CERT_LOCATION m_certLocation;
        private string m_pkcs12Password;

        public ESigCertCond()
        {
        }

        public void Clear()
        {
            m_owner = ESigCertCond.OWNER.MY;
            m_issuer = null;
            m_subject = null;
            m_validity = null;
            m_certLocation = CERT_LOCATION.WINDOWS_STORE;
            m_pkcs12FilePath = null;
            m_pkcs12Password = null;
        }

        public OWNER CertOwner
        {
            get { return m_owner; }
            set { m_owner = value; }
        }
        public string CertIssuer
        {
            get { return m_issuer; }
            set { m_issuer = value; }
        }
        public string CertSubject
        {
            get { return m_subject; }
            set { m_subject = value; }
        }
        public string CertValidity
        {
            get { return m_validity; }
            set { m_validity = value; }
        }
        public CERT_LOCATION CertLocation
        {
            get { return m_certLocation; }
            set { m_certLocation = value; }
        }
        public string PKCS12FilePath
        {
            get { return m_pkcs12FilePath; }
            set { m_pkcs12FilePath = value; }
        }
        public string PKCS12Password
        {
            get { return m_pkcs12Password; }
            set { m_pkcs12Password = value; }
        }

        /// <summary>
        /// Sets both PKCS#12 fields at once; CertLocation is left as it is.
        /// </summary>
        public void SetPKCS12File(string filePath, string password)
        {
            m_pkcs12FilePath = filePath;
            m_pkcs12Password = password;
        }

    }
}
