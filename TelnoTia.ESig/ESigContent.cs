/*
 * Describes the content to be signed in one of three forms: detached by URI, enveloped inside a
 * document with one or more referenced URIs, or enveloping an element under an object ID and
 * namespace. Each Set method first calls Reset, so only the fields for the last form chosen are
 * filled and the rest are null. Attributes maps each referenced URI to its AttributeValue.
 * Reference documents are supplied through the write-only ReferenceDocs and read back per URI by
 * GetReferenceDocument. Reset clears them, so they must be assigned after the Set method.
 */
using System;
using System.Xml;
using System.Collections;
using eSiglib;

namespace TelnoTia.ESig
{
    using Hashtable = System.Collections.Hashtable;

    public class ESigContent
    {
        private string [] m_contentUri;
        private string m_baseUri;
        private XmlDocument m_contentDoc;
        private XmlElement m_contentElement;
        private ESigTransform [] m_transforms;
        private string m_objectID;
        private string m_namespace;
        private SIGNATURE_FORMAT m_format;
        private Hashtable m_referenceDocs;


        public string [] ContentUri
        {
            get {return m_contentUri;}
        }
        public string BaseUri
        {
            get { return m_baseUri; }
        }
        public XmlDocument ContentDoc
        {
            get { return m_contentDoc; }
        }
        public XmlElement ContentElement
        {
            get { return m_contentElement; }
        }
        public ESigTransform[] Transforms
        {
            get { return m_transforms; }
        }
        public string ObjectID
        {
            get { return m_objectID; }
        }
        public string NameSpace
        {
            get { return m_namespace; }
        }
        public SIGNATURE_FORMAT Format
        {
            get { return m_format; }
        }
        /// <summary>
        /// Write-only; the table is read only through GetReferenceDocument, which expects
        /// XmlDocument values keyed by URI.
        /// </summary>
        public Hashtable ReferenceDocs
        {
            set { m_referenceDocs = value; }
        }
        public Hashtable Attributes
        {
            get { return m_attributes; }
        }
        /// <summary>
        /// Replaced by a new table on every Reset, so a reference to Attributes taken before a Set
        /// call no longer reflects the current content.
        /// </summary>
        Hashtable m_attributes = new Hashtable();

        private static string m_className = "ESigContent";

        public enum SIGNATURE_FORMAT
        {
            NONE = 0, // 署名形態なし。
            DETACHED = 1, // デタッチド署名。
            ENVELOPED = 2, // エンベロープ署名。
            ENVELOPING = 3, // エンベロープド署名。

        }

        public ESigContent()
        {
            Reset();
        }

        public void SetDetachedInfo(ESigReference reference, ESigTransform[] transforms)
        {
            string funcName = "SetDetachedInfo";
            MCESigTrace.trace(m_className, funcName, 0, "");
            this.Reset();
            // Detached content always has exactly one URI.
            m_contentUri = new string[1];
            m_contentUri[0] = reference.Uri;
            m_baseUri = reference.BaseUri;
            m_transforms = transforms;
            m_format = SIGNATURE_FORMAT.DETACHED;
            // Hashtable.Add throws if the URI is null.
            m_attributes.Add(reference.Uri, reference.AttributeValue);        
        }
        public void SetEnvelopedInfo(XmlDocument doc, ESigReference[] references, ESigTransform[] transforms)
        {
            string funcName = "SetEnvelopedInfo";
            MCESigTrace.trace(m_className, funcName, 0, "");
            this.Reset();
            m_contentDoc = doc;
            // An empty references array leaves zero URIs and no attributes. Two references with
            // the same Uri make Add throw ArgumentException partway through, after Reset has
            // already cleared the earlier state.
            m_contentUri = new string[references.Length];
            for (int i = 0; i < references.Length; i++)
            {
                m_contentUri[i] = references[i].Uri;
                m_attributes.Add(references[i].Uri, references[i].AttributeValue);
            }
            m_transforms = transforms;
            m_format = SIGNATURE_FORMAT.ENVELOPED;    
        }
        /// <summary>
        /// ContentUri stays null and Attributes stays empty for this form.
        /// </summary>
        public void SetEnvelopingInfo(XmlElement element, string objectID, string ns, ESigTransform[] transforms)
        {
            string funcName = "SetEnvelopingInfo";
            MCESigTrace.trace(m_className, funcName, 0, "");
            this.Reset();
            m_contentElement = element;
            m_objectID = objectID;
            m_namespace = ns;    
            m_transforms = transforms;
            m_format = SIGNATURE_FORMAT.ENVELOPING;
        }

        /// <summary>
        /// Logs an error and returns null when no table was set, when the URI is null or absent, or
        /// when the stored value is not an XmlDocument; all of these cases are caught here rather
        /// than thrown.
        /// </summary>
        public XmlDocument GetReferenceDocument(string uri)
        {
            string funcName = "GetReferenceDocument";
            MCESigTrace.trace(m_className, funcName, 0, "ENTER");
            XmlDocument doc = null;
            try
            {
                object obj = m_referenceDocs[uri];
                if (obj == null)
                {
                    MCESigTrace.error(m_className, funcName, 1, "It failed in the acquisition of data for the signature. ");
                    return null;
                }
                doc = (XmlDocument)obj;
            }
            catch (Exception ee)
            {
                MCESigTrace.error(m_className, funcName, 2, ee.Message);
                return null;
            }
            MCESigTrace.trace(m_className, funcName, 0, "EXIT");
            return doc;
        }

        private void Reset()
        {
            m_contentUri = null;
            m_baseUri = null; ;
            m_contentDoc = null;
            m_contentElement = null;
            m_transforms = null; ;
            m_objectID = null; ;
            m_namespace = null; 
            m_format = SIGNATURE_FORMAT.NONE;
            m_referenceDocs = null; ;
            m_attributes = new Hashtable();
        }
    }
}
