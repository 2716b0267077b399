/*
 * Collects one or more ESigContent items to be covered by one XML signature, together with the
 * signer certificate, a parent element, an ID, signature properties, and digest and signature
 * algorithms (SHA1 and SHA1withRSA by default). The constructor takes the first content, and
 * AddContent appends more. AddContent also tracks in m_envelopeTarget the document of the content
 * it last accepted. It refuses enveloped content whose document XML differs from that tracked
 * document, or whose first URI is neither empty nor a "#" fragment. Every failure inside
 * AddContent surfaces as ESigException 0x70001023.
 */
using System;
using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;
using System.Collections;

using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Security.Cryptography.Xml;

using System.Security.Permissions;


namespace TelnoTia.ESig
{
	/// <summary>
	/// Summary description for ESigXmlInfoEx.
	/// </summary>
	/// 
	[FileIOPermissionAttribute(SecurityAction.Demand)]
	public class ESigXmlInfoEx
	{
		private static string m_className = "ESigXmlInfoEx";
		
		private ESigCert				m_certificate;
		private string					m_signatureID;
		private ESigSignatureProperties	m_sigProp;
		private ArrayList				m_contents;
		private	XmlElement				m_parent;
		/// <summary>
		/// Holds the document of the content most recently accepted. AddContent compares each new
		/// enveloped content against it.
		/// </summary>
		private XmlDocument				m_envelopeTarget;
		private ESigConstants.DIGEST_ALGORITHM		m_digest	= ESigConstants.DIGEST_ALGORITHM.SHA1;
		private ESigConstants.SIGNATURE_ALGORITHM	m_signature = ESigConstants.SIGNATURE_ALGORITHM.SHA1withRSA;

		public ESigXmlInfoEx(ESigContent content, ESigCert signerCert, XmlElement parent)
		{
			m_contents = new ArrayList();
			if(content != null)
				m_contents.Add(content);
			m_certificate	= signerCert;
			m_parent		= parent;
			// Only an enveloped first content sets the target here. After a non-enveloped or null
			// first content it stays null, so the first enveloped AddContent call is not compared.
			if(content != null && content.Format == ESigContent.SIGNATURE_FORMAT.ENVELOPED)
				m_envelopeTarget = content.ContentDoc;
		}

		public ESigCert Certificate
		{
			get {return m_certificate;}
		}

		public ESigConstants.DIGEST_ALGORITHM Digest
		{
			get {return	m_digest;}
			set {m_digest = value;}
		}

		public ESigConstants.SIGNATURE_ALGORITHM Signature
		{
			get {return m_signature;}
			set {m_signature = value;}
		}

		public ESigSignatureProperties SignatureProperties
		{
			get {return m_sigProp;}
			set {m_sigProp = value;}
		}

		public string SignatureID
		{
			get {return m_signatureID;}
			set {m_signatureID = value;}
		}

		public ESigContent[] Contents
		{
			get 
			{
				// m_contents is always set in the constructor, so this returns a new array each
				// time, empty when no content was added. Changing the returned array leaves the
				// stored list unchanged.
				if(m_contents != null)
					return (ESigContent[])m_contents.ToArray(typeof(ESigContent));
				return null;
			}
		}

		public XmlElement Parent
		{
			get {return m_parent;}
			set {m_parent = value;}
		}
		
		public void AddContent(ESigContent content)
		{
			string methodName = "AddContent";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "ENTER");

			try
			{
				if(content == null)
					return;
		
				// Non-enveloped content is added with no checks, and its document becomes the
				// target that later enveloped content is compared against.
				if(content.Format.Equals(ESigContent.SIGNATURE_FORMAT.ENVELOPED) == false)
				{
					m_contents.Add(content);
					m_envelopeTarget = content.ContentDoc;
				}
				else
				{
					// The check runs only when both documents exist. For example, a target whose
					// XML is <a/> and a new enveloped content whose document is <b/> causes a
					// rejection.
					if(m_envelopeTarget != null && 
						content.ContentDoc != null && content.ContentDoc.OuterXml.Equals(m_envelopeTarget.OuterXml) == false)
					{
						
						int errorCode	= 0x70001023;
						string message	= "The signature contents can not add.";
						eSiglib.MCESigTrace.error(m_className, methodName, 1, "<Error Code = "
							+ errorCode.ToString() + ">" + "ESigException:" + message);
						throw new ESigException(errorCode, message, 1);
					}

					if(content.ContentUri == null)
					{
						m_contents.Add(content);
						m_envelopeTarget = content.ContentDoc;
					}
					else
					{
						// Only index 0 is checked, because the loop adds the content and breaks on
						// its first pass. For example, {"#id", "x.xml"} is accepted, and an empty
						// array adds nothing and raises no error.
						for(int i = 0; i < content.ContentUri.Length; i++)
						{
							if((content.ContentUri[i].Equals("") == false) && 
								(content.ContentUri[i].StartsWith("#") == false))
							{
								int errorCode	= 0x70001023;
								string message	= "The signature contents can not add.";
								eSiglib.MCESigTrace.error(m_className, methodName, 1, "<Error Code = "
									+ errorCode.ToString() + ">" + "ESigException:" + message);
								throw new ESigException(errorCode, message, 1);
							}

							m_contents.Add(content);
							m_envelopeTarget = content.ContentDoc;
							break;
						}
					}
				}
			}

			catch(Exception ex)
			{
				// This catch also receives the ESigExceptions thrown above and errors such as a
				// null URI entry. Each one is replaced by a new ESigException with the same code,
				// and the original message is lost.
				int errorCode	= 0x70001023;
				string message	= "The signature contents can not add.";
				eSiglib.MCESigTrace.error(m_className, methodName, 1, "<Error Code = "
					+ errorCode.ToString() + ">" + "ESigException:" + message);
				throw new ESigException(errorCode, message, 1);
			}
		}

		/// <summary>
		/// Lets code in the same assembly replace the signer certificate after construction,
		/// without touching the contents or the envelope target.
		/// </summary>
		internal void SetCertificate(ESigCert cert)
		{
			string methodName = "SetCertificate";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "");

			m_certificate	= cert;
		}
	}
}
