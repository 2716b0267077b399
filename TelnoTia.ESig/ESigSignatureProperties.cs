/*
 * Collects XmlElement objects in insertion order under one object ID so they can be read back by
 * index. Elements go in through AddElement and come out through GetElement, which turns a bad
 * index into an ESigException.
 */
using System;
using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;
using System.Collections;

using System.Security.Permissions;
using System.Xml.XPath;

using TelnoTia.ESig;

namespace TelnoTia.ESig
{
	/// <summary>
	/// Summary description for ESigSignatureProperties.
	/// </summary>
	/// 
	[FileIOPermissionAttribute(SecurityAction.Demand)]
	public class ESigSignatureProperties
	{
		private static string	m_className = "ESigSignatureProperties";
		private ArrayList		m_properties;
		private string			m_objectID;

		public ESigSignatureProperties()
		{
			string methodName = "ESigSignatureProperties";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "");
			
			m_properties = new ArrayList();
		}

		public string ObjectID
		{
			get	{return m_objectID;}
			set	{m_objectID = value;}
		}

		public int Count
		{
			get {return m_properties.Count;}
		}

		/// <summary>
		/// There is no null check, so a null element is stored, counted and later returned as null.
		/// </summary>
		public void AddElement(XmlElement element)
		{
			m_properties.Add(element);
		}

		public XmlElement GetElement(int num)
		{
			string methodName = "GetElement";
			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "enter");

			XmlElement element = null;

			// The list is copied into an array, so a bad num raises IndexOutOfRangeException,
			// which the catch below handles. For example, with two elements, num 2 or -1 ends up
			// in the catch.
			XmlElement[] properties = new XmlElement[m_properties.Count];		

			for(int i = 0; i < m_properties.Count; i++)
				properties[i] = (XmlElement)m_properties[i];
			
			try
			{
				element = properties[num];

			}
			catch(Exception ex)
			{
				// Any failure while reading the element is reported as code 0x70000004 with detail
				// 1, and the original exception's message goes only to the trace log.
				long code		 = 0x70000004;
				string message   = ESigErrorManager.GetMessage(code);
				ESigException mye = new ESigException(code, message, 1);
				eSiglib.MCESigTrace.error(m_className, methodName, 0, 
					message + " Exception:" + ex.Message);
				throw mye;
			}

			eSiglib.MCESigTrace.trace(m_className, methodName, 0, "exit");
			return element;
		}
	}
}
