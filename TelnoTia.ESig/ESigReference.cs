/*
 * Plain holder for three strings: a base URI, a URI and an attribute value. Each is read and
 * written through its property with no checks, and the empty constructor leaves all three null.
 */
using System;
using System.Xml.Schema;
using System.Xml.Serialization;

using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Security.Cryptography.Xml;

using System.Security.Permissions;


namespace TelnoTia.ESig
{
	/// <summary>
	/// Summary description for esigreference.
	/// </summary>
	public class ESigReference
	{
		string m_baseUri;
		string m_uri;
		string m_attributeValue;

		public string BaseUri
		{
			get{return m_baseUri;}
			set{m_baseUri = value;}
		}

		public string Uri
		{
			get{return m_uri;}
			set{m_uri = value;}
		}

		public string AttributeValue
		{
			get{return m_attributeValue;}
			set{m_attributeValue = value;}
		}

		public ESigReference()
		{}
	}
}
