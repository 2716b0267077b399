/*
 * Wraps XmlDocument so that a document can be loaded from another document, a byte array, a URI or
 * a node, and then searched by element name and attribute. The constructors prepare loading
 * differently: only the XmlDocument overload sets PreserveWhitespace, reparsing OuterXml, and only
 * the URI overload clears the reader's resolver and closes the reader. GetAttributeValue and
 * GetElementByAttriValue build their results from GetElementsByTagName and copy the matches into a
 * typed array, which is empty when nothing matches.
 */
using System;
using System.IO;
using System.Collections;
using System.Xml;
using eSiglib;

namespace TelnoTia.ESig
{
	/// <summary>
	/// XMLドキュメント情報を保持するクラスです。
	/// </summary>
	/// <remarks>
	/// XMLドキュメント情報は、抽出によって獲得した情報であり、必要に応じたファインダーメソッドにより取得します。
	/// </remarks>
	public class ESigXmlAnalyzer : XmlDocument
	{
		#region メンバー
		private static string m_className = "ESigXmlAnalyzer";
		#endregion

		#region コンストラクタ

		/// <summary>
		/// XMLドキュメントを使用して、XMLドキュメント情報クラスの初期化を行います。
		/// </summary>
		/// <param name="doc">XMLドキュメント</param>
		internal ESigXmlAnalyzer( XmlDocument doc)
		{
			const string mName = "ESigXmlAnalyzer";				// パフォーマンス測定時に設定
			MCESigTrace.trace(m_className, mName,0,"enter");			// パフォーマンス測定時に設定

			// Set before loading so that whitespace nodes from the source survive reparsing;
			// whitespace changes alter the content that signature digests cover.
			this.PreserveWhitespace = true;
			// Reparsing OuterXml makes an independent copy, so later edits here do not touch the
			// caller's document.
			this.LoadXml(doc.OuterXml);
		}


		/// <summary>
		/// Loads with the default whitespace handling, unlike the XmlDocument overload.
		/// </summary>
		internal ESigXmlAnalyzer( byte[] xmlData)
		{
			const string mName = "ESigXmlAnalyzer";				// パフォーマンス測定時に設定
			MCESigTrace.trace(m_className, mName,0,"enter");			// パフォーマンス測定時に設定


			Stream xmlStream = new MemoryStream(xmlData);
			Load( xmlStream );
		}


		/// <summary>
		/// URIリファレンスを使用して、XMLドキュメント情報クラスの初期化を行います。
		/// </summary>
		/// <param name="xmlURI">XMLドキュメントのURIリファレンス</param>
		internal ESigXmlAnalyzer(string xmlURI )
		{
			const string mName = "ESigXmlAnalyzer";				// パフォーマンス測定時に設定
			MCESigTrace.trace(m_className, mName,0,"enter");			// パフォーマンス測定時に設定

			XmlTextReader xmlReader = new XmlTextReader(xmlURI);
			// With no resolver, the reader does not fetch external resources such as DTDs
			// referenced by the document.
			xmlReader.XmlResolver = null;
			try
			{
				this.Load(xmlReader);
			}
			finally
			{
				// The reader is closed even when Load throws on malformed XML.
				xmlReader.Close();
			}
		}

		/// <summary>
		/// XMLドキュメントノードを使用して、XMLドキュメント情報クラスの初期化を行います。
		/// </summary>
		/// <param name="node">XMLドキュメントノード</param>
		internal ESigXmlAnalyzer(XmlNode node)
		{
			const string mName = "ESigXmlAnalyzer";				// パフォーマンス測定時に設定
			MCESigTrace.trace(m_className, mName, 0,"enter");			// パフォーマンス測定時に設定

			// The reader covers only the given node's subtree, so that node becomes the new
			// document's content.
			XmlNodeReader nodeReader = new XmlNodeReader(node);
			this.Load( nodeReader );
		}

		#endregion

		//#メソッド部＃

		/// <summary>
		/// XMLドキュメント情報から指定したタグ属性情報をすべて取得し、配列に格納する。 
		/// </summary>
		/// <param name="elementName">タグ名</param>
		/// <param name="nsURI">ネームスペース</param>
		/// <param name="attributeName">属性名</param>
		/// <returns>
		/// 指定したタグ属性情報を格納した配列
		/// </returns>
		internal string[] GetAttributeValue(string elementName, string nsURI, string attributeName)
		{
			const string mName = "GetAttributeValue";					// パフォーマンス測定時に設定
			MCESigTrace.trace(m_className, mName,0,"enter");			// パフォーマンス測定時に設定
			
			System.Collections.ArrayList list = new ArrayList();
			if(elementName == null)
			{
				// "*" makes GetElementsByTagName match every element in the given namespace.
				elementName = "*";
			}

			XmlNodeList nodeList = this.GetElementsByTagName(elementName, nsURI);

			for(int i=0; i<nodeList.Count; i++)
			{
				XmlAttributeCollection attrCol = nodeList.Item(i).Attributes;
				if(attrCol != null)
				{
					// Looks the attribute up by qualified name; elements without it are skipped,
					// and each element with it adds one entry, duplicates included.
					XmlNode node = attrCol.GetNamedItem(attributeName);

					if(node != null)
					{
						list.Add(node.Value);
					}
				}

			}

			string[] ret = new string[list.Count];
			for (int i = 0; i < list.Count; i++)
			{
				ret[i] = (string)list[i];
			}

			MCESigTrace.trace(m_className, mName, 0, "exit");		// パフォーマンス測定時に設定
			return ret;
		}

		/// <summary>
		/// 指定したIDを保持している要素がXMLドキュメント内にあるか調べる
		/// </summary>
		/// <param name="id">ID</param>
		/// <returns>存在する可否</returns>
		internal bool CheckAttributeID(string id)
		{
			const string mName = "CheckAttributeID";				// パフォーマンス測定時に設定
			MCESigTrace.trace(m_className, mName, 0, "enter");		// パフォーマンス測定時に設定

			// Scans every element in the document, whatever its namespace.
			XmlNodeList nodeList = this.GetElementsByTagName("*");
			
			if(nodeList == null || nodeList.Count == 0)
			{
				MCESigTrace.trace(m_className, mName, 0, "exit");		// パフォーマンス測定時に設定
				return false;
			}

			for(int i=0; i<nodeList.Count; i++)
			{
				XmlAttributeCollection attrCol = nodeList.Item(i).Attributes;
				if(attrCol != null)
				{
					// 属性の数だけループ
					for(int j=0; j<attrCol.Count; j++)
					{
						XmlNode wkNode = attrCol.Item(j);
						// Only an attribute named exactly "ID" matches, so "Id" or "id" attributes
						// are not found. The value comparison is an exact string match.
						if(wkNode.Name.Equals("ID") && wkNode.Value == id)
						{
							return true;
						}
					}
				}
			}
			MCESigTrace.trace(m_className, mName, 0, "exit");		// パフォーマンス測定時に設定

			return false;
		}

		/// <summary>
		/// ノードに子要素があればその子要素を返す。
		/// </summary>
		/// <param name="node"></param>
		/// <returns>子要素</returns>
		private XmlNodeList GetChildNodes(XmlNode node)
		{
			// Returns null rather than an empty list when the node has no children.
			if(node.ChildNodes == null || node.ChildNodes.Count == 0)
			{
				return null;
			}
			return node.ChildNodes;
		}

		/// <summary>
		/// 指定したタグ要素情報をすべて取得し、配列に格納する。 
		/// </summary>
		/// <param name="elementName">タグ名</param>
		/// <param name="nsURI">ネームスペース</param>
		/// <param name="attributeName">属性名</param>
		/// <param name="attributeValue">属性値</param>
		/// <returns>指定したタグ要素情報を格納した配列</returns>
		internal XmlElement[] GetElementByAttriValue(string elementName, string nsURI, string attributeName, string attributeValue)
		{
			const string mName = "GetElementByAttriValue";					// パフォーマンス測定時に設定
			MCESigTrace.trace(m_className, mName,0,"enter");			// パフォーマンス測定時に設定

			System.Collections.ArrayList list = new ArrayList();
			if(elementName == null)
			{
				elementName = "*";
			}

			XmlNodeList nodeList = this.GetElementsByTagName(elementName, nsURI);
			if(nodeList == null)
			{
				return null;
			}

			for(int i=0; i<nodeList.Count; i++)
			{
				// A null attributeName adds every element, and a null attributeValue adds any
				// element that carries the attribute. The value comparison is exact and
				// case-sensitive.
				if(attributeName != null)
				{
					XmlNode node = nodeList.Item(i).Attributes.GetNamedItem(attributeName);
					if(node != null)
					{
						if(attributeValue != null)
						{
							if(node.Value.Equals(attributeValue))
							{
								list.Add(nodeList.Item(i));
							}
						}
						else
						{
							list.Add(nodeList.Item(i));
						}
					}
				}
				else
				{
					list.Add(nodeList.Item(i));
				}
			}

			XmlElement[] ret = new XmlElement[list.Count];
			for (int i = 0; i < list.Count; i++)
			{
				ret[i] = (XmlElement)list[i];
			}
			MCESigTrace.trace(m_className, mName, 0,"exit");		// パフォーマンス測定時に設定
			return ret;
		}
	}
}
