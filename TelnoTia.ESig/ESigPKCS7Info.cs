/*
 * Holds the settings for one PKCS#7 operation: the content bytes, whether it is signed or
 * enveloped, the signer or recipient certificate, the signature algorithm, and the symmetric
 * algorithm with its key length. A caller usually picks the format through SetSigned, SetEnveloped
 * or SetSignedUsingJPKI, each of which copies the content so later changes to the caller's array
 * do not reach this object. The individual properties can also be set one at a time. The class
 * only stores these values, and other code reads them to build the message.
 */
using System;

using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Security.Cryptography.Xml;

using System.Security.Permissions;

using System.Collections.Generic;

using TelnoTia.ESig;

namespace TelnoTia.ESig
{
	/// <summary>
	/// Summary description for ESigPKCS7Info.
	/// </summary>
	/// 
	[FileIOPermissionAttribute(SecurityAction.Demand)]
	unsafe public class ESigPKCS7Info
	{
		private static string m_className = "ESigPKCS7Info";

		/// <summary>
		/// NONE (0) is the value of m_format until a Set method or the Format setter runs.
		/// </summary>
		public enum SIGNATURE_FORMAT
		{
			NONE		= 0, 
			SIGNED		= 1,
			ENVELOPED	= 2
		};

		private byte[]						m_contentData;
		private ESigCert					m_signerCert;
		private ESigCert					m_recipientCert;
		private SIGNATURE_FORMAT			m_format;
		/// <summary>
		/// Defaults to TripleDES with a 168-bit key, and SetEncryptAlgorithm or the two properties
		/// replace them.
		/// </summary>
		private ESigConstants.KEY_ALGORITHM m_encryptAlgo = ESigConstants.KEY_ALGORITHM.TripleDES;
		private int							m_keyLen = 168;
		private ESigConstants.SIGNATURE_ALGORITHM	m_signatureAlgo;
		/// <summary>
		/// Only SetSignedUsingJPKI sets this, and no member clears it, so a later SetSigned call
		/// leaves it true.
		/// </summary>
		private bool m_JPKIFlg;

		public ESigPKCS7Info()
		{
			string methodName = "ESigPKCS7Info";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "");
		}

		public byte[] ContentData
		{
			get{return m_contentData;}
			set
			{
				// The setter stores a copy, like the Set methods do, and a null value fails at
				// value.Length with NullReferenceException.
				byte[] data = new byte[value.Length];
				value.CopyTo(data, 0);
				m_contentData = data;
			}
		}

		public ESigCert SignerCert
		{
			get{return m_signerCert;}
			set{m_signerCert = value;}
		}

		public ESigCert RecipientCert
		{
			get{return m_recipientCert;}
			set{m_recipientCert = value;}
		}

		public SIGNATURE_FORMAT Format
		{
			get{return m_format;}
			set{m_format = value;}
		}

		public ESigConstants.SIGNATURE_ALGORITHM SignatureAlgorithm
		{
			get	{return m_signatureAlgo;}			
			set	{m_signatureAlgo = value;}
		}

		public ESigConstants.KEY_ALGORITHM EncryptAlgorithm
		{
			get	{return m_encryptAlgo;}			
			set	{m_encryptAlgo = value;}
		}

		public int EncryptKeyLength
		{
			get	{return m_keyLen;}			
			set	{m_keyLen = value;}
		}

		public bool JPKIFlg
		{
			get { return m_JPKIFlg; }
		}

		public void SetSigned(byte[] contentData, ESigCert signerCert)
		{
			string methodName = "SetSigned";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "");
			
			// Null content returns before any field changes, so an earlier format, content and
			// certificate stay as they were.
			if(contentData == null)
				return;

			byte[] data = new byte[contentData.Length];
			contentData.CopyTo(data, 0);
 
			m_format		= SIGNATURE_FORMAT.SIGNED;
			m_contentData	= data;
			// Only the signer certificate is set here, and any recipient certificate from an
			// earlier SetEnveloped call is kept.
			m_signerCert	= signerCert;
		}

		public void SetEnveloped(byte[] contentData, ESigCert recipientCert)
		{
			string methodName = "SetEnveloped";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "");
			
			if(contentData == null)
				return;

			byte[] data = new byte[contentData.Length];
	 		contentData.CopyTo(data, 0);
 
			m_format		 = SIGNATURE_FORMAT.ENVELOPED;
			m_contentData	= data;
			m_recipientCert	= recipientCert;
		}

		public void SetEncryptAlgorithm(ESigConstants.KEY_ALGORITHM algorithm, int keyLength)
		{
			string methodName = "SetEncryptAlgorithm";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "");

			m_encryptAlgo = algorithm;
			m_keyLen = keyLength;
		}

		/*for JPKI ====*/
		public void SetSignedUsingJPKI(byte[] contentData)
		{
			string methodName = "SetSignedUsingJPKI";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "");

			// There is no null check here, so a null array fails at Length with
			// NullReferenceException.
			byte[] data = new byte[contentData.Length];
			contentData.CopyTo(data, 0);

			// No signer certificate is stored, so m_signerCert keeps whatever it held before.
			m_format = SIGNATURE_FORMAT.SIGNED;
			m_contentData = data;
			m_JPKIFlg = true;
		}
	}
}
