/*
 * Holds the options for checking a certificate chain: where the chain must end (a self-signed
 * certificate or a trust anchor) and a list of trust-anchor certificates kept as raw bytes.
 * Anchors are added either as bytes or from an ESigCert, whose raw data is what gets stored. They
 * are read back by index, either as bytes or wrapped in a new ESigCert. An index outside the list
 * becomes an ESigException with code 0x70000004.
 */
using System;
using System.Collections;

using System.Security.Permissions;

using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using TelnoTia.ESig;

namespace TelnoTia.ESig
{
	/// <summary>
	/// Summary description for ESigVerifyCertOption.
	/// </summary>
	/// 
	[FileIOPermissionAttribute(SecurityAction.Demand)]
	public class ESigVerifyCertOption
	{
		private static string m_className = "ESigVerifyCertOption";
		
		/// <summary>
		/// SELF_SIGN has value 0, so a new object uses it until CertChainEndLine is set.
		/// </summary>
		public enum CERT_CHAIN_ENDLINE{SELF_SIGN,TRUSTANCHOR};
		/// <summary>
		/// Both Add methods store byte arrays, and the two getters rely on this when they cast each
		/// entry back to byte[].
		/// </summary>
		ArrayList m_trustAnchors;
		private CERT_CHAIN_ENDLINE m_certChainEnd;

		public CERT_CHAIN_ENDLINE CertChainEndLine
		{
			get{return m_certChainEnd;}
			set{m_certChainEnd = value;}
		}

		public int TrustAnchorsCount
		{
			get {return m_trustAnchors.Count;}
		}

		public ESigVerifyCertOption()
		{
			string methodName = "ESigVerifyCertOption";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "");

			m_trustAnchors = new ArrayList();
		}

		public byte[] GetTrustAnchor(int index)
		{
			string methodName = "GetTrustAnchor";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "enter");
			
			byte[] data = null;

			try
			{
				// An index outside 0..Count-1 makes ArrayList throw ArgumentOutOfRangeException,
				// and the catch below turns it into ESigException.
				data = (byte[])m_trustAnchors[index];
			}
			catch(ArgumentOutOfRangeException ex)
			{
				long code		 = 0x70000004;
				string message   = ESigErrorManager.GetMessage(code);
				ESigException mye = new ESigException(code, message, 1);
				eSiglib.MCESigTrace.error(m_className, methodName, 0, 
					message + " ArgumentOutOfRangeException:" + ex.Message);
				throw mye;
			}

			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "exit");
			return data;
		}

		public ESigCert GetTrustAnchorCert(int index)
		{
			string methodName			= "GetTrustAnchorCert";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "enter");
			
			byte[] data = null;

			try
			{
				data = (byte[])m_trustAnchors[index];
			}
			catch(ArgumentOutOfRangeException ex)
			{
				long code		 = 0x70000004;
				string message   = ESigErrorManager.GetMessage(code);
				ESigException mye = new ESigException(code, message, 1);
				eSiglib.MCESigTrace.error(m_className, methodName, 0, 
					message + " ArgumentOutOfRangeException:" + ex.Message);
				throw mye;
			}

			// A new ESigCert is built from the stored bytes on each call, so two calls with the
			// same index return separate objects.
			ESigCert cert	= new ESigCert(data);
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "exit");
			return cert;
		}

		public void AddTrustAnchor(byte[] certData)
		{
			string methodName = "AddTrustAnchor";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "");
			
			// Null input is ignored without error, so TrustAnchorsCount counts only entries that
			// were actually added.
			if(certData != null)
				m_trustAnchors.Add(certData);
		}

		public void AddTrustAncorCert(ESigCert cert)
		{
			string methodName = "GetTrustAnchorCert";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "");
			
			if(cert != null)
				m_trustAnchors.Add(cert.GetRawCertData());
		}
	}
}
