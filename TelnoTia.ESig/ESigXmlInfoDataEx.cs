/*
 * Holds the settings for a signature over a set of content items: the signer certificate, the
 * signature ID, optional signature properties, an array of ESigContentData, a parent XmlElement
 * and the digest and signature algorithm names. Unlike ESigXmlInfoData it has no format field and
 * no Set*Info methods, so every value is assigned through its own property. The constructor only
 * writes a trace entry. The properties store and return references as given, with no copying or
 * checks.
 */
using System.Security.Cryptography;
using System.Security.Permissions;
using eSiglib;
using System.Xml;

namespace TelnoTia.ESig
{
    [FileIOPermission(System.Security.Permissions.SecurityAction.Demand)]
    public class ESigXmlInfoDataEx
    {
        /// <summary>
        /// Class name passed to MCESigTrace.trace by the constructor.
        /// </summary>
        private static string m_className = "ESigXmlInfoDataEx";

        private ESigCertData m_certificate = null; //署名者証明書
        private string m_signatureID = null;
        private ESigSignaturePropertiesData m_sigProp = null; // OPTIONAL
        /// <summary>
        /// Stays null until Contents is assigned; an empty array is stored as given.
        /// </summary>
        private ESigContentData[] m_contents = null;
        /// <summary>
        /// Stored by reference, so changes made to the element elsewhere show through Parent.
        /// </summary>
        private XmlElement m_parent = null;
        /// <summary>
        /// Defaults match ESigXmlInfoData: SHA1 for the digest and SHA1withRSA for the signature,
        /// as unchecked strings.
        /// </summary>
        private string m_digest = "SHA1";
        private string m_sign = "SHA1withRSA";


        public ESigXmlInfoDataEx()
        {
            string methodName = "ESigXmlInfoData";
            MCESigTrace.trace(m_className, methodName, 0, "");
        }

        public ESigCertData Certificate
        {
            get 
            {
                return m_certificate;
            }
            set 
            {
                m_certificate = value;
            }
        }

        public string Digest
        {
            get
            {
                return m_digest;
            }
            set
            {
                m_digest = value;
            }
        }

        public string Signature
        {
            get
            {
                return m_sign;
            }
            set
            {
                m_sign = value;
            }
        }

        public ESigSignaturePropertiesData SignatureProperties
        {
            get
            {
                return m_sigProp;
            }
            set
            {
                m_sigProp = value;
            }
        }


        public string SignatureID
        {
            get
            {
                return m_signatureID;
            }
            set
            {
                m_signatureID = value;
            }
        }

        public ESigContentData[] Contents
        {
            get
            {
                return m_contents;
            }
            set
            {
                m_contents = value;
            }
        }

        public XmlElement Parent
        {
            get
            {
                return m_parent;
            }
            set
            {
                m_parent = value;
            }
        }
    }
}
