/*
 * Gathers the settings for one XML signature: the format (detached, enveloped or enveloping), the
 * signer certificate, the content, the transforms, the digest and signature algorithms, and
 * optional IDs and signature properties. The content is a file name, raw bytes or an XmlElement,
 * depending on the format. Each Set...Info method fixes the format and stores the matching content
 * source, certificate and transforms. Its five-argument overload calls the three-argument one
 * first and then replaces the SHA1 and SHA1withRSA defaults. The UsingJPKI variants do the same
 * and also raise JPKIFlg. Format, content and algorithms have no public setters, so these methods
 * are the only public way to change them.
 */
using System;
using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;

using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Security.Cryptography.Xml;

using System.Security.Permissions;


namespace TelnoTia.ESig
{
	/// <summary>
	/// Summary description for ESigXmlInfo.
	/// </summary>
	/// 
	[FileIOPermissionAttribute(SecurityAction.Demand)]
	public class ESigXmlInfo
	{	
		private static string m_className = "ESigXmlInfo";
		
		/// <summary>
		/// NONE (0) is the format until one of the Set...Info methods runs.
		/// </summary>
		public enum SIGNATURE_FORMAT
		{
			NONE = 0, 
			DETACHED = 1, 
			ENVELOPED = 2,   
			ENVELOPING = 3
		};

		private SIGNATURE_FORMAT	m_signatureFormat;
		private ESigCert			m_certificate;
		/// <summary>
		/// Each Set...Info call sets only the one of these three content fields that matches its
		/// format. No method clears the other two, so values from an earlier call stay in place.
		/// </summary>
		private string				m_contentFile;
		private byte[]				m_contentData;
		private XmlElement			m_contentElement;
		private string				m_objectID;
		private string				m_signatureID;
		/// <summary>
		/// The caller's array is stored as it is, so later changes to it show through Transforms.
		/// </summary>
		private ESigTransform[]		m_transforms;
		private ESigSignatureProperties m_sigProp;
		/// <summary>
		/// These two defaults hold unless a five-argument overload replaces them.
		/// </summary>
		private ESigConstants.DIGEST_ALGORITHM m_digest = ESigConstants.DIGEST_ALGORITHM.SHA1;
		private ESigConstants.SIGNATURE_ALGORITHM m_signature = ESigConstants.SIGNATURE_ALGORITHM.SHA1withRSA;
		/// <summary>
		/// Only the UsingJPKI methods set this, and nothing resets it, so a later plain Set...Info
		/// call leaves it true.
		/// </summary>
		private bool m_JPKIFlg;

		public ESigXmlInfo()
		{
			string methodName = "ESigXmlInfo";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "");
		}

		public ESigCert Certificate 
		{
			get { return m_certificate; }
		}

		public byte[] ContentData
		{
			get {return m_contentData;}
		}

		public XmlElement ContentElement
		{
			get {return m_contentElement;}
		}

		public string ContentFile
		{
			get {return m_contentFile;}
		}

		public ESigSignatureProperties SignatureProperties
		{
			get	{return m_sigProp;}
			set	{m_sigProp = value;}
		}

		public string SignatureID
		{
			get	{return m_signatureID;}
			set {m_signatureID = value;}
		}

		public string ObjectID
		{
			get	{return m_objectID;}
			set {m_objectID = value;}
		}
		
		public SIGNATURE_FORMAT SignatureFormat
		{
			get	{return m_signatureFormat;}
		}

		public ESigTransform[] Transforms
		{
			get	{return m_transforms;}
		}

		public ESigConstants.DIGEST_ALGORITHM Digest
		{
			get {return m_digest;}
		}

		public ESigConstants.SIGNATURE_ALGORITHM Signature
		{
			get {return m_signature;}
		}

		public bool JPKIFlg
		{
			get { return m_JPKIFlg; }
		}

		public void SetDetachedInfo(string contentFile, ESigCert cert, ESigTransform[] transforms)
		{
			string methodName			= "SetDetachedInfo";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "");

			m_signatureFormat	= SIGNATURE_FORMAT.DETACHED;
			// Only the file name is kept, and nothing here opens or checks the file.
			m_contentFile		= contentFile;
			m_certificate		= cert;
			m_transforms		= transforms;
		}

		public void SetDetachedInfo(string contentFile, ESigCert cert, ESigTransform[] transforms,
			ESigConstants.DIGEST_ALGORITHM digest, ESigConstants.SIGNATURE_ALGORITHM signature)
		{
			// The three-argument form does not touch the algorithms, so without the two
			// assignments after it the defaults or earlier values would stay.
			SetDetachedInfo(contentFile, cert, transforms);
			m_digest	= digest;
			m_signature	= signature;
		}

		public void SetEnvelopedInfo(byte[] contentData, ESigCert cert, ESigTransform[] transforms)
		{
			string methodName = "SetEnvelopedInfo";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "");
		
			m_signatureFormat       = SIGNATURE_FORMAT.ENVELOPED;
			// The array is stored by reference, without a copy, so later changes by the caller
			// show through ContentData.
			m_contentData	        = contentData;
			m_certificate	        = cert;
			m_transforms	        = transforms;
		}
	
		public void SetEnvelopedInfo(byte[] contentData, ESigCert cert, ESigTransform[] transforms,
			ESigConstants.DIGEST_ALGORITHM digest, ESigConstants.SIGNATURE_ALGORITHM signature)
		{
			SetEnvelopedInfo(contentData, cert, transforms);
			m_digest	= digest;
			m_signature	= signature;
		}

		public void SetEnvelopingInfo(XmlElement contentElement, ESigCert cert, ESigTransform[] transforms)
		{
			string methodName = "SetEnvelopingInfo";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "");
		
			m_signatureFormat	= SIGNATURE_FORMAT.ENVELOPING;
			// The element is kept by reference, so it stays tied to its owning XmlDocument and any
			// later edits to that element are seen here.
			m_contentElement	= contentElement;
			m_certificate		= cert;
			m_transforms		= transforms;
		}

		public void SetEnvelopingInfo(XmlElement contentElement, ESigCert cert, ESigTransform[] transforms,
			ESigConstants.DIGEST_ALGORITHM digest, ESigConstants.SIGNATURE_ALGORITHM signature)
		{
			SetEnvelopingInfo(contentElement, cert, transforms);
			m_digest	= digest;
			m_signature	= signature;
		}

		/// <summary>
		/// Lets code in the same assembly replace the certificate alone, leaving the format,
		/// content and JPKI flag as they were.
		/// </summary>
		internal void SetCertificate(ESigCert cert)
		{
			string methodName = "SetCertificate";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "");

			m_certificate	= cert;
		}

		/*---- for JPKI ----*/
		public void SetDetachedInfoUsingJPKI(string contentFile, ESigCert cert, ESigTransform[] transforms)
		{
			string methodName = "SetDetachedInfoUsingJPKI";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "");

			m_signatureFormat = SIGNATURE_FORMAT.DETACHED;
			m_JPKIFlg = true;
			m_contentFile = contentFile;
			m_transforms = transforms;
			m_certificate = cert;
		}

		public void SetDetachedInfoUsingJPKI(string contentFile, ESigCert cert, ESigTransform[] transforms,
			ESigConstants.DIGEST_ALGORITHM digest, ESigConstants.SIGNATURE_ALGORITHM signature)
		{
			SetDetachedInfoUsingJPKI(contentFile, cert, transforms);
			m_digest = digest;
			m_signature = signature;
		}

		public void SetEnvelopedInfoUsingJPKI(byte[] contentData, ESigCert cert, ESigTransform[] transforms)
		{
			string methodName = "SetEnvelopedInfoUsingJPKI";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "");

			// The content is copied here, unlike in SetEnvelopedInfo, and a null array fails at
			// Length with NullReferenceException.
			byte[] data = new byte[contentData.Length];
			contentData.CopyTo(data, 0);

			m_signatureFormat = SIGNATURE_FORMAT.ENVELOPED;
			m_JPKIFlg = true;
			m_contentData = data;
			m_transforms = transforms;
			m_certificate = cert;
		}

		public void SetEnvelopedInfoUsingJPKI(byte[] contentData, ESigCert cert, ESigTransform[] transforms,
			ESigConstants.DIGEST_ALGORITHM digest, ESigConstants.SIGNATURE_ALGORITHM signature)
		{
			SetEnvelopedInfoUsingJPKI(contentData, cert, transforms);
			m_digest = digest;
			m_signature = signature;
		}

		public void SetEnvelopingInfoUsingJPKI(XmlElement contentElement, ESigCert cert, ESigTransform[] transforms)
		{
			string methodName = "SetEnvelopingInfoUsingJPKI";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "");

			m_signatureFormat = SIGNATURE_FORMAT.ENVELOPING;
			m_JPKIFlg = true;
			m_contentElement = contentElement;
			m_transforms = transforms;
			m_certificate = cert;
		}

		public void SetEnvelopingInfoUsingJPKI(XmlElement contentElement, ESigCert cert, ESigTransform[] transforms,
			ESigConstants.DIGEST_ALGORITHM digest, ESigConstants.SIGNATURE_ALGORITHM signature)
		{
			SetEnvelopingInfoUsingJPKI(contentElement, cert, transforms);
			m_digest = digest;
			m_signature = signature;
		}
	}
}
