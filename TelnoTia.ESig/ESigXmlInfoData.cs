/*
 * Holds the settings for one XML signature: the signature format, the content to sign, the signer
 * certificate, the transforms, optional signature properties, the IDs and the digest and signature
 * algorithm names. Each content field matches one format: a file path for detached, raw bytes for
 * enveloped and an XmlElement for enveloping. Each Set*Info method sets the format, its matching
 * content field, the certificate and the transforms in one call. Those methods leave the other two
 * content fields as they were, so SignatureFormat records which one the last call set.
 */
using System.Security.Cryptography;
using System.Security.Permissions;
using eSiglib;
using System.Xml;

namespace TelnoTia.ESig
{
    /// <summary>
    /// Under .NET code access security this attribute makes a demand for file I/O permission on
    /// callers of this class.
    /// </summary>
    [FileIOPermission(System.Security.Permissions.SecurityAction.Demand)]
    public class ESigXmlInfoData
    {
        /// <summary>
        /// Class name passed to MCESigTrace.trace so that trace entries from the constructor and
        /// the Set*Info methods carry it.
        /// </summary>
        private static string m_className = "ESigXmlInfoData";

        /// <summary>
        /// Stays NONE until a Set*Info method runs or SignatureFormat is assigned directly.
        /// </summary>
        private SIGNATURE_FORMAT m_signatureFormat = SIGNATURE_FORMAT.NONE;
        private ESigCertData m_certificate = null;
        /// <summary>
        /// Used with DETACHED; holds only the path, and nothing in this class opens or checks the
        /// file.
        /// </summary>
        private string m_contentFile = null;
        /// <summary>
        /// Used with ENVELOPED; the array reference is stored as given, with no copy taken.
        /// </summary>
        private byte[] m_contentData = null;
        /// <summary>
        /// Used with ENVELOPING; the element is stored by reference, so later edits to it are seen
        /// through ContentElement.
        /// </summary>
        private XmlElement m_contentElement = null;
        private string m_objectID = null;
        private string m_signatureID = null;
        private ESigTransformData[] m_transforms = null;
        private ESigSignaturePropertiesData m_sigProp = null; // OPTIONAL
        /// <summary>
        /// Algorithm names are plain strings that are never checked here; the defaults are SHA1 for
        /// the digest and SHA1withRSA for the signature.
        /// </summary>
        private string m_digest = "SHA1";
        private string m_sign = "SHA1withRSA";
        /// <summary>
        /// Defaults to false and is only read and written through JPKIFlg; this class gives it no
        /// other meaning.
        /// </summary>
        private bool m_JPKIFlg = false;

        public ESigXmlInfoData()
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

        public byte[] ContentData
        {
            get
            {
                return m_contentData;
            }
            set
            {
                m_contentData = value;
            }
        }

        public XmlElement ContentElement
        {
            get
            {
                return m_contentElement;
            }
            set
            {
                m_contentElement = value;
            }
        }

        public string ContentFile
        {
            get
            {
                return m_contentFile;
            }
            set 
            { 
                m_contentFile = value;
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

        public string ObjectID
        {
            get
            {
                return m_objectID;
            }
            set
            {
                m_objectID = value;
            }
        }

        public SIGNATURE_FORMAT SignatureFormat
        {
            get 
            { 
                return m_signatureFormat; 
            }
            set 
            {
                m_signatureFormat = value;
            }
        }

        public ESigTransformData[] Transforms 
        {
            get
            {
                return m_transforms;
            }
            set
            {
                m_transforms = value;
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

        public bool JPKIFlg
        {
            get
            {
                return m_JPKIFlg;
            }
            set
            {
                m_JPKIFlg = value;
            }
        }

        /// <summary>
        /// Sets the format to DETACHED and stores the path, certificate and transforms; ContentData
        /// and ContentElement keep any earlier values, and null arguments are stored as given.
        /// </summary>
        public void SetDetachedInfo(string contentFile, ESigCertData cert, ESigTransformData[] transforms)
        {
            string methodName = "SetDetachedInfo";
            MCESigTrace.trace(m_className, methodName, 0, "");

            m_signatureFormat = SIGNATURE_FORMAT.DETACHED;
            m_contentFile = contentFile;
            m_certificate = cert;
            m_transforms = transforms;
        }

        /// <summary>
        /// Sets the format to ENVELOPED and stores the bytes, certificate and transforms;
        /// ContentFile and ContentElement are left unchanged.
        /// </summary>
        public void SetEnvelopedInfo(byte[] contentData, ESigCertData cert, ESigTransformData[] transforms)
        {
            string methodName = "SetEnvelopedInfo";
            MCESigTrace.trace(m_className, methodName, 0, "");

            m_signatureFormat = SIGNATURE_FORMAT.ENVELOPED;
            m_contentData = contentData;
            m_certificate = cert;
            m_transforms = transforms;
        }

        /// <summary>
        /// Sets the format to ENVELOPING and stores the element, certificate and transforms;
        /// ContentFile and ContentData are left unchanged.
        /// </summary>
        public void SetEnvelopingInfo(XmlElement contentElement, ESigCertData cert, ESigTransformData[] transforms)
        {
            string methodName = "SetEnvelopingInfo";
            MCESigTrace.trace(m_className, methodName, 0, "");

            m_signatureFormat = SIGNATURE_FORMAT.ENVELOPING;
            m_contentElement = contentElement;
            m_certificate = cert;
            m_transforms = transforms;
        }

        /// <summary>
        /// The explicit numbers give NONE 0, DETACHED 1, ENVELOPED 2 and ENVELOPING 3, so a cast to
        /// int yields these values.
        /// </summary>
        public enum SIGNATURE_FORMAT
        {
            NONE = 0,
            DETACHED = 1,
            ENVELOPED = 2,
            ENVELOPING = 3
        }
    }
}
