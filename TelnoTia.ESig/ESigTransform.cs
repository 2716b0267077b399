/*
 * Describes one transform to apply to signed content: an algorithm from TRANSFORM and an optional
 * parameter string. The type only stores the pair, and the code that reads it decides what the
 * parameter means.
 */
using System.Xml.Schema;
using System.Xml.Serialization;

using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Security.Cryptography.Xml;

using System.Security.Permissions;


namespace TelnoTia.ESig
{
	/// <summary>
	/// Summary description for ESigTransform.
	/// </summary>
	/// 
	[FileIOPermissionAttribute(SecurityAction.Demand)]
	public class ESigTransform
	{
		private static string m_className = "ESigTransform";
		
		public enum TRANSFORM
		{
			CANONICALXML				= 0,
			CANONICALXML_WITH_COMMENTS	= 1,
			ENVELOPED					= 2,
			XPATH						= 3,
			BASE64						= 4,
			XSLT						= 5,
			NONTRANSFORM				= 6
		}


		/// <summary>
		/// The parameterless constructor leaves NONTRANSFORM here and a null parameter.
		/// </summary>
		private TRANSFORM m_algorithm = TRANSFORM.NONTRANSFORM;
		/// <summary>
		/// Stored as given for any algorithm, and nothing here checks that it suits the chosen
		/// transform.
		/// </summary>
		private string m_parameter;

		public ESigTransform()
		{
			string methodName = "ESigTransform";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "");
		}

		public ESigTransform(TRANSFORM transform, string parameter)
		{
			string methodName = "ESigTransform";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "");
			
			m_algorithm = transform;
			m_parameter = parameter;
		}

		public TRANSFORM Algorithm 
		{
			get	{return m_algorithm;}
			set {m_algorithm = value;}
		}

		public string AlgorithmParameter 
		{
			get	{return m_parameter;}
			set {m_parameter = value;}
		}
	}
}
