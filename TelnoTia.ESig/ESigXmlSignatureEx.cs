////////////////////////////////////////////////////////////////////////
////////////////////////////////////////////////////////////////////////
////////////////////////////////////////////////////////////////////////
////////////////////////////////////////////////////////////////////////
//==================================================================
// File             :   ESigXmlSignatureEx.cs
//
// Description      :   This ESigXmlSignatureEx.cs file includes
//                      the signature authentication and
//                      automatic generation function of the
//                      XML document.
//
//                      By creating the instance of the 
//                      ESigXmlSignatureEx class, it is a basics to
//                      use the function of two members.
//==================================================================
using System;
using System.Net;
using System.IO;
using System.Xml;
using System.Text;
using System.Security.Cryptography;
using System.Security.Cryptography.Xml;
using System.Security.Cryptography.X509Certificates;

using System.Collections;

using eSiglib;

namespace TelnoTia.ESig
{
    /*
     * XML Electronic Signature library body class
     */
    public class ESigXmlSignatureEx : ESigXmlSignatureBase
    {
        // Class Name
        private const string m_className = "ESigXmlSignatureEx"; 

        // Signature Xml private Document
        private XmlDocument m_sigXmlDoc;

        /// <summary>
        /// Constructor function
        /// </summary>
        public ESigXmlSignatureEx()
        {
            // Builds the owner document that CreateReference, CreateSignedInfo and CreateKeyInfo
            // use for every element they create. SignXML replaces and reassigns this field several
            // times during one call, so the field carries state between calls, and one instance
            // should run only one SignXML at a time. PreserveWhitespace keeps whitespace text
            // nodes when a document is loaded; without it, Load would drop them and the canonical
            // bytes, and so the digests and signature, would differ from the input.
            m_sigXmlDoc = new XmlDocument();

            // Preserve White Space 
            m_sigXmlDoc.PreserveWhitespace = true;

            return;
        }

        /// <summary>
        /// Electronic Signature processing 
        /// </summary>
        /// <param name="info"> Electronic Signature application input information </param>
        /// <param name="errCode"> Error code </param>
        /// <returns> Electronic Signature XML </returns>
        public byte[] SignXML(ESigXmlInfoDataEx info, out long errCode)
        {
            // Signing runs in a fixed order. It validates the input, builds Reference elements for
            // every content, and wraps them in SignedInfo under a Signature root. It canonicalizes
            // that root and signs the canonical SignedInfo bytes, either through the external JPKI
            // module or with a local RSA key. It then appends SignatureValue and KeyInfo,
            // canonicalizes again, and finally embeds the result in the enveloped host or prefixes
            // an XML declaration. It returns UTF-8 bytes on success; on any failure it returns
            // null and errCode holds the reason.
            string strMethodName = "SignXML";

            MCESigTrace.trace(m_className, strMethodName, 0, "enter");

            // The loop sets these when a content uses the enveloped format. If several contents
            // are enveloped, each one overwrites envDoc, so the clone of the last one becomes the
            // host document.
            bool bChkEnveloped = false;
            XmlDocument envDoc = null;

            // Any exception not handled by an inner branch lands in the catch at the end of this
            // block and is reported as SIG_E_XML_UNKNOWN, with the exception message added to the
            // trace.
            try
            {
                // Input information check
                if (!CheckXmlInfo(info, out errCode))
                {
                    // CheckXmlInfo has already set errCode, so this branch only logs it and
                    // returns.
                    MCESigTrace.error(m_className, strMethodName, 1, "<Error Code = " +
                        errCode.ToString() + ">");
                    return null;
                }

                // A fresh owner document is needed on each call. An earlier call leaves this field
                // holding a finished signature document that already has a root. XmlDocument
                // allows only one document element, so appending the new Signature root to that
                // old document would throw.
                m_sigXmlDoc = new XmlDocument();

                // Preserve White Space 
                m_sigXmlDoc.PreserveWhitespace = true;

                // Root node (Signature) creation
                XmlElement eleSignature = this.m_sigXmlDoc.CreateElement(ELEMENT_SIGNATURE_NAME);

                // Attribute Settings
                eleSignature.SetAttribute(ATTRIBUTE_NAMESPACE_NAME, NAMESPACE_SIGNATURE);
                // The Signature root receives the namespace attribute and the caller's SignatureID
                // as its Id before any child is added.
                eleSignature.SetAttribute(ATTRIBUTE_ID, info.SignatureID);

                // Declaration of Variable(XML serialization list)
                ArrayList alstXml = new ArrayList();

                // Signature Target Data Repeat Process
                for (int i = 0; i < info.Contents.Length; i++)
                {
                    // Judgment whether or not there is an enveloped signature
                    if (info.Contents[i].Format == ESigContentData.SIGNATURE_FORMAT.ENVELOPED)
                    {
                        // The clone is a deep copy, so the signature is later inserted into the
                        // copy while the caller's ContentDoc stays unchanged. CreateReference
                        // digests the original, which at this point does not yet contain the
                        // signature.
                        bChkEnveloped = true;
                        envDoc = (XmlDocument)info.Contents[i].ContentDoc.Clone();
                    }

                    // Signature Reference element creation
                    XmlElement[] resultRef = CreateReference(
                        info.Contents[i], info.Digest, out errCode);

                    // A content yields one Reference for each of its URIs. For example, two
                    // contents with two URIs and one URI give three References in alstXml, in that
                    // order. A null or empty array from CreateReference ends signing with null.
                    if ((resultRef == null) || (resultRef.Length == 0))
                    {
                        MCESigTrace.error(m_className, strMethodName, 2,
                            "<Error Code = " + errCode.ToString() + ">");
                        return null;
                    }

                    // Signature Reference element update
                    alstXml.AddRange(resultRef);
                }

                // SignedInfo element creation
                XmlElement resultSigInfo = null;
                // The References are passed as a typed array in the order they were collected, and
                // CreateSignedInfo appends them to SignedInfo in that same order.
                resultSigInfo = CreateSignedInfo(
                    (XmlElement[])alstXml.ToArray(typeof(XmlElement)), info.Signature, out errCode);

                // CreateSignedInfo returns null only after setting errCode, for example for an
                // unknown signature algorithm string.
                if (resultSigInfo == null)
                {
                    MCESigTrace.error(m_className, strMethodName, 3,
                        "<Error Code = " + errCode.ToString() + ">");
                    return null;
                }

                // SignedInfo element attach
                eleSignature.AppendChild(resultSigInfo);

                // referenceDoc member assignment
                m_sigXmlDoc.AppendChild(eleSignature);

                // The whole Signature document, which so far holds only SignedInfo, is
                // canonicalized with C14N. A null stream from TransformXMLData counts as failure,
                // and errCode comes from that call.
                Stream strmResult = null;

                // Canonicalize process
                strmResult = TransformXMLData(
                    new XmlDsigC14NTransform(), m_sigXmlDoc, out errCode);
                if (strmResult == null)
                {
                    MCESigTrace.error(m_className, strMethodName, 4,
                        "<Error Code = " + errCode.ToString() + ">");
                    return null;
                }

                // The canonical stream is parsed back into a new document with whitespace
                // preserved, so the serialized text below matches the canonical form. This
                // document later becomes the one that carries the complete signature.
                XmlDocument transDoc = new XmlDocument();

                // Preserve White Space 
                transDoc.PreserveWhitespace = true;

                // After loading, the document element is Signature and its only child is
                // SignedInfo, so root.InnerXml serializes just SignedInfo. Its UTF-8 bytes are the
                // data that both signing branches below use.
                transDoc.Load(strmResult);

                // Select only SignedInfo element
                XmlElement root = transDoc.DocumentElement;

                // CanonicalizationMethod section extraction
                byte[] inByte = Encoding.UTF8.GetBytes(root.InnerXml);

                // Create signature value
                byte[] sigValue = null;

                // The two branches hash differently. For a JPKI certificate, the hash is computed
                // here and only the hash goes to the external module. For a local certificate, the
                // raw bytes go to SignData, which hashes them itself. An unknown algorithm string
                // gives SIG_E_SIGNATURE here but SIG_E_ALGM_ID in the local branch.
                if (info.Certificate.IsJPKI == true)
                {
                    // JPKI certificate case
                    HashAlgorithm myHashAlg = null;

                    // The hash must match the algorithm named in SignatureMethod. For example,
                    // SIGNATURE_ALGORITHM_SHA256_RSA selects SHA-256, which gives a 32-byte hash.
                    if (info.Signature.Equals(SIGNATURE_ALGORITHM_SHA1_RSA))
                    {
                        myHashAlg = new SHA1Managed();
                    }
                    else if (info.Signature.Equals(SIGNATURE_ALGORITHM_SHA256_RSA))
                    {
                        myHashAlg = new SHA256Managed();
                    }
                    else if (info.Signature.Equals(SIGNATURE_ALGORITHM_SHA384_RSA))
                    {
                        myHashAlg = new SHA384Managed();
                    }
                    else if (info.Signature.Equals(SIGNATURE_ALGORITHM_SHA512_RSA))
                    {
                        myHashAlg = new SHA512Managed();
                    }
                    else
                    {
                        errCode = MCESigException.SIG_E_SIGNATURE;
                        MCESigTrace.error(m_className, strMethodName, 12,
                            "<Error Code = " + errCode.ToString() + ">");
                        return null;
                    }

                    // The hash covers the whole canonical SignedInfo buffer, from offset 0 to its
                    // full length.
                    byte[] hashValue = myHashAlg.ComputeHash(inByte, 0, inByte.Length);

                    MCESigData sidata
                             = null;

                    // Signature value Data set
                    MCESigData hash = new MCESigData();
                    // The hash is wrapped in MCESigData with its explicit length, in the form that
                    // computeSignature takes.
                    hash.setData(hashValue, hashValue.Length);

                    // Compute the signature
                    sidata = info.Certificate.ExecInf.computeSignature(2, info.Certificate.MCESigCert, hash);
                    // A null result from the external module is the only failure this branch
                    // checks, and it is reported as SIG_E_SIGN_PROCESS.
                    if (sidata == null)
                    {
                        errCode = MCESigException.SIG_E_SIGN_PROCESS;
                        MCESigTrace.error(m_className, strMethodName, 5,
                            "<Error Code = " + errCode.ToString() + ">");
                        return null;
                    }

                    // The output array is sized from getSize so that getData fills it exactly with
                    // the signature bytes.
                    sigValue = new byte[sidata.getSize()];
                    sidata.getData(sigValue);
                }
                else
                {
                    // Local certificate case
                    AsymmetricAlgorithm signingKey = info.Certificate.GetSigningKey();
                    // Without a signing key from the certificate, the local branch cannot sign and
                    // stops with SIG_E_CERT_SIG_KEY.
                    if (signingKey == null)
                    {
                        errCode = MCESigException.SIG_E_CERT_SIG_KEY;
                        MCESigTrace.error(m_className, strMethodName, 6,
                            "<Error Code = " + errCode.ToString() + ">");
                        return null;
                    }

                    // Only the four RSA algorithm strings are accepted. Any other value ends here
                    // with SIG_E_ALGM_ID, before a hash is chosen.
                    if (info.Signature.Equals(SIGNATURE_ALGORITHM_SHA1_RSA) ||
                        info.Signature.Equals(SIGNATURE_ALGORITHM_SHA256_RSA) ||
                        info.Signature.Equals(SIGNATURE_ALGORITHM_SHA384_RSA) ||
                        info.Signature.Equals(SIGNATURE_ALGORITHM_SHA512_RSA))
                    {
                        // This cast sits outside the inner try. If the key is of another type, the
                        // InvalidCastException reaches the outer catch and is reported as
                        // SIG_E_XML_UNKNOWN, not as SIG_E_SIGN_PROCESS.
                        RSACryptoServiceProvider rsaKey = (RSACryptoServiceProvider)signingKey;

                        try
                        {
                            // RSACryptoServiceProvider.SignData accepts the hash as a
                            // HashAlgorithm instance, a Type, or a name or OID string. SHA-1 is
                            // passed as an instance, and the other three are passed as the
                            // HASH_SHA256, HASH_SHA384 and HASH_SHA512 values.
                            object objHashAlg = null;

                            // Check the signature algorithm setting 
                            if (info.Signature.Equals(SIGNATURE_ALGORITHM_SHA1_RSA))
                            {
                                objHashAlg = new SHA1CryptoServiceProvider();
                            }
                            else if (info.Signature.Equals(SIGNATURE_ALGORITHM_SHA256_RSA))
                            {
                                objHashAlg = HASH_SHA256;
                            }
                            else if (info.Signature.Equals(SIGNATURE_ALGORITHM_SHA384_RSA))
                            {
                                objHashAlg = HASH_SHA384;
                            }
                            else if (info.Signature.Equals(SIGNATURE_ALGORITHM_SHA512_RSA))
                            {
                                objHashAlg = HASH_SHA512;
                            }
                            else
                            {
                                errCode = MCESigException.SIG_E_SIGNATURE;
                                MCESigTrace.error(m_className, strMethodName, 7,
                                    "<Error Code = " + errCode.ToString() + ">");
                                return null;
                            }

                            // Compute the signature
                            sigValue = rsaKey.SignData(inByte, objHashAlg);
                        }
                        catch (Exception)
                        {
                            // Any exception from choosing the hash or from SignData, for example
                            // when the key cannot use the requested hash, becomes
                            // SIG_E_SIGN_PROCESS.
                            errCode = MCESigException.SIG_E_SIGN_PROCESS;
                            MCESigTrace.error(m_className, strMethodName, 7,
                                "<Error Code = " + errCode.ToString() + ">");
                            return null;
                        }
                    }
                    else
                    {
                        errCode = MCESigException.SIG_E_ALGM_ID;
                        MCESigTrace.error(m_className, strMethodName, 6,
                            "<Error Code = " + errCode.ToString() + ">");
                        return null;
                    }

                    // A null signature value is handled like a failed signing, so a Base64
                    // conversion is never attempted on null.
                    if (sigValue == null)
                    {
                        errCode = MCESigException.SIG_E_SIGN_PROCESS;
                        MCESigTrace.error(m_className, strMethodName, 7,
                            "<Error Code = " + errCode.ToString() + ">");
                        return null;
                    }
                }

                // Convert to a Base64 string
                string buffer = Convert.ToBase64String(sigValue, 0, sigValue.Length);

                // CreateKeyInfo creates its elements through m_sigXmlDoc, so the field must point
                // to transDoc first. A node owned by another document cannot be appended to root;
                // AppendChild throws in that case.
                this.m_sigXmlDoc = transDoc;

                /* KeyInfo element creation */
                XmlElement resultKeyInfo = null;
                // On failure, CreateKeyInfo has already set errCode to SIG_E_ALGM_ID or
                // SIG_E_KI_ELEMENT.
                resultKeyInfo = CreateKeyInfo(info.Certificate, out errCode);

                if (resultKeyInfo == null)
                {
                    MCESigTrace.error(m_className, strMethodName, 8,
                        "<Error Code = " + errCode.ToString() + ">");
                    return null;
                }

                // SignatureValue element creation
                XmlElement resultSigValue = transDoc.CreateElement(ELEMENT_SIGNATUREVALUE_NAME);

                // Attribute setting
                resultSigValue.SetAttribute(ATTRIBUTE_NAMESPACE_NAME, NAMESPACE_SIGNATURE);
                // The signature travels as Base64 text. For example, a 2048-bit RSA key gives a
                // 256-byte signature, which becomes 344 Base64 characters.
                XmlText textSigValue = transDoc.CreateTextNode(buffer);

                // The text node is the only child of SignatureValue.
                resultSigValue.AppendChild(textSigValue);

                // Sets to referenceDoc (the part of the SignedInfo that SignatureValue and KeyInfo)
                root.AppendChild(resultSigValue);
                // With SignatureValue and then KeyInfo appended after SignedInfo, the children
                // follow the XML-DSig order: SignedInfo, SignatureValue, KeyInfo.
                root.AppendChild(resultKeyInfo);

                // referenceDoc member assignment
                m_sigXmlDoc.AppendChild(root);

                // Canonicalize process
                strmResult = TransformXMLData(
                    new XmlDsigC14NTransform(), m_sigXmlDoc, out errCode);
                // The complete Signature is canonicalized a second time, and the resulting stream
                // is loaded back into m_sigXmlDoc, which replaces its content. The returned text
                // is therefore the canonical serialization, including the newly added elements.
                if (strmResult == null)
                {
                    MCESigTrace.error(m_className, strMethodName, 9,
                        "<Error Code = " + errCode.ToString() + ">");
                    return null;
                }

                // XmlDocument Load of Stream
                m_sigXmlDoc.Load(strmResult);

                // 署名対象がEnveloped署名の場合
                if (bChkEnveloped)
                {
                    // Attach the signature XML 
                    // Load signature target data
                    XmlDocument retDoc = envDoc;

                    // Get the top element
                    XmlElement envelopedElement = retDoc.DocumentElement;

                    // Element to which the signature is appended
                    XmlElement childParentElement = null;

                    // Parent chooses where the signature goes. The host is searched by local name
                    // and namespace, and the first match in document order is used. If nothing
                    // matches, the result is SIG_E_APPEND_PARENT. Without a Parent, the signature
                    // becomes the last child of the host's document element.
                    if (info.Parent != null)
                    {
                        // Get the element of target location 
                        XmlNodeList parentNode =
                            envDoc.GetElementsByTagName(info.Parent.Name, info.Parent.NamespaceURI);

                        if ((parentNode == null) || (parentNode.Count == 0))
                        {
                            errCode = MCESigException.SIG_E_APPEND_PARENT;
                            MCESigTrace.error(m_className, strMethodName, 9,
                                "<Error Code = " + errCode.ToString() + ">");
                            return null;
                        }
                        // Only the first matching element is used, even when the host has several
                        // elements with that name.
                        childParentElement = (XmlElement)parentNode[0];
                    }
                    else
                    {
                        childParentElement = envelopedElement;
                    }

                    // SelectNodes(".") on the document element returns just that element, so the
                    // loop below imports the single Signature element.
                    XmlNodeList nodelist = m_sigXmlDoc.DocumentElement.SelectNodes(".");

                    // Loop by the number of data
                    for (int i = 0; i < nodelist.Count; i++)
                    {
                        // ImportNode with deep set to true copies the whole Signature subtree into
                        // the host. A node cannot be appended directly to a document that does not
                        // own it.
                        XmlNode importNode = retDoc.ImportNode(nodelist.Item(i), true);
                        childParentElement.AppendChild(importNode);
                    }

                    // Set the return value 
                    m_sigXmlDoc = retDoc;
                }
                else // 署名対象がEnveloped署名以外の場合
                {
                    // When no content is enveloped, the standalone Signature document is returned.
                    // Its UTF-8 declaration matches the encoding used for the bytes below. In the
                    // enveloped case, whatever declaration the host already had is kept.
                    XmlDeclaration xmldecl
                        = m_sigXmlDoc.CreateXmlDeclaration("1.0", "UTF-8", null);

                    // Inserting before FirstChild puts the declaration ahead of the Signature
                    // root, where XML requires it.
                    m_sigXmlDoc.InsertBefore(xmldecl, m_sigXmlDoc.FirstChild);
                }
            }
            catch (Exception informationException)
            {
                // This catch covers every step from canonicalization to embedding, and the
                // exception message is added to the trace.
                errCode = MCESigException.SIG_E_XML_UNKNOWN;
                MCESigTrace.error(m_className, strMethodName, 10,
                    "<Error Code = " + errCode.ToString() + ">" + "Message:" + informationException.Message);
                return null;
            }

            // The final serialization has its own handler, so errors while encoding are reported
            // with their own trace number.
            try
            {
                // Convert to Byte array
                byte[] insBuf = System.Text.Encoding.UTF8.GetBytes(m_sigXmlDoc.OuterXml);

                // errCode is set to success only here, at the end of the successful path. Every
                // earlier return leaves a failure code.
                errCode = MCESigException.SIG_SUCCESS;

                MCESigTrace.trace(m_className, strMethodName, 0, "exit");

                return insBuf;
            }
            catch (Exception informationException)
            {
                errCode = MCESigException.SIG_E_XML_UNKNOWN;
                MCESigTrace.error(m_className, strMethodName, 11,
                    "<Error Code = " + errCode.ToString() + "> Message:" + informationException.Message);
                return null;
            }
        }

        /// <summary>
        /// Reference element creation
        /// </summary>
        /// <param name="content"> Signature target data </param>
        /// <param name="digest"> Message digest algorithm </param>
        /// <param name="errCode"> Error code </param>
        /// <returns> Reference element </returns>
        private XmlElement[] CreateReference(ESigContentData content,
                                             string digest, out long errCode)
        {
            // For each entry in ContentUri, this builds one Reference containing an optional Id,
            // Transforms when needed, DigestMethod and DigestValue. The bytes to digest come in as
            // the stream strmResult, obtained according to the content's format. The finally block
            // closes that stream on every iteration. Any failure returns null for the whole
            // content and discards References built for earlier URIs. All elements are created
            // through m_sigXmlDoc, so SignXML must have set it up first.
            string strMethodName = "CreateReference";

            MCESigTrace.trace(m_className, strMethodName, 0, "enter");

            errCode = MCESigException.SIG_SUCCESS;

            XmlElement eleReference = null;
            ArrayList alstXml = new ArrayList();

            // Attributes maps a URI string to an Id value. For example, Attributes["#doc"] =
            // "ref1" gives that Reference Id="ref1". A URI with no entry, or with an empty string,
            // gets no Id.
            Hashtable hsAttribute = content.Attributes;

            // Loop by the number of signature target URI
            for (int i = 0; i < content.ContentUri.Length; i++)
            {
                // Each URI gets its own stream, which the finally block closes whether the
                // iteration succeeds or fails.
                Stream strmResult = null;

                try
                {
                    // Reference element creation
                    eleReference = m_sigXmlDoc.CreateElement(ELEMENT_REFERENCE_NAME);

                    // Id attribute set
                    if (hsAttribute[content.ContentUri[i]] != null)
                    {
                        if (!(((string)hsAttribute[content.ContentUri[i]]).Length == 0))
                        {
                            XmlAttribute refID = m_sigXmlDoc.CreateAttribute("Id");
                            refID.Value = (string)hsAttribute[content.ContentUri[i]];
                            eleReference.Attributes.Append(refID);
                        }
                    }

                    // eletransforms is created only for enveloped content or when Transforms are
                    // listed. A non-null contentXMLDoc marks the content as parsed XML, which a
                    // CANONICALXML transform requires.
                    XmlElement eletransforms = null;
                    XmlDocument contentXMLDoc = null;
                    byte[] contentBytes = null;

                    // Set the attribute of the Reference element
                    if (content.Format.Equals(
                        ESigContentData.SIGNATURE_FORMAT.DETACHED))
                    {
                        // DetachedFormatのとき
                        System.Uri contentURI = null;

                        try
                        {
                            // The URI is first tried as an absolute URI, such as a full file path
                            // or an http address. If that throws, it is resolved relative to
                            // BaseUri.
                            contentURI = new System.Uri(content.ContentUri[i]);
                        }
                        catch (Exception)
                        {
                            try
                            {
                                contentURI = new System.Uri(new System.Uri(content.BaseUri + "\\"),
                                                                content.ContentUri[i]);
                            }
                            catch (Exception informationExceptionAgain)
                            {
                                // When both forms fail, the content cannot be located, so the
                                // result is SIG_E_NO_URI and both trace lines record it.
                                errCode = MCESigException.SIG_E_NO_URI;
                                MCESigTrace.error(m_className, strMethodName, 1,
                                    "<Error Code = " + errCode.ToString() + ">");
                                MCESigTrace.error(m_className, strMethodName, 1,
                                    "Message:" + informationExceptionAgain.Message);
                                return null;
                            }
                        }

                        // URI attribute set
                        eleReference.SetAttribute(ATTRIBUTE_URI_NAME, content.ContentUri[i]);

                        // Recording destination of signature target data
                        XmlTextReader strmContentReader = null;

                        // The URI attribute set above keeps the caller's string exactly as given,
                        // relative or not, and the resolved contentURI is used only for reading.
                        // This parse only decides whether the target is XML. If it succeeds,
                        // contentXMLDoc stays set, which later allows a CANONICALXML transform.
                        // Any failure, including a target that is not XML, just leaves it null.
                        // DTD processing is prohibited for this read.
                        try
                        {
                            // The case of signature target is an XML
                            strmContentReader = new XmlTextReader(contentURI.AbsoluteUri);
                            strmContentReader.DtdProcessing = DtdProcessing.Prohibit;
                            contentXMLDoc = new XmlDocument();

                            // Preserve White Space 
                            contentXMLDoc.PreserveWhitespace = true;

                            contentXMLDoc.Load(strmContentReader);
                        }
                        catch (Exception)
                        {
                            // The case of signature target is not an XML
                            contentXMLDoc = null;
                        }
                        finally
                        {
                            // Errors while closing the reader are ignored, so they cannot replace
                            // the result of the parse.
                            try
                            {
                                if (!(strmContentReader == null))
                                {
                                    strmContentReader.Close();
                                }
                            }
                            catch (Exception)
                            {
                            }
                        }

                        // WebRequest creation
                        WebRequest objRequest = WebRequest.Create(contentURI);

                        // Signature target data acquisition
                        WebResponse responseContent = null;
                        Stream strmContent = null;
                        // WebRequest.Create chooses a handler by URI scheme, so the same code
                        // reads local files and network resources. The digest covers the raw
                        // response bytes, not the parsed document. A failure in GetResponse
                        // becomes SIG_E_NO_URI.
                        if (objRequest != null)
                        {
                            try
                            {
                                responseContent = objRequest.GetResponse();
                            }
                            catch (Exception informationException)
                            {
                                errCode = MCESigException.SIG_E_NO_URI;
                                MCESigTrace.error(m_className, strMethodName, 2,
                                    "<Error Code = " + errCode.ToString() + ">" +
                                        "Message:" + informationException.Message);
                                return null;
                            }
                            if (responseContent != null)
                            {
                                int goalLength = (int)responseContent.ContentLength;
                                // The response stream becomes the data to digest, and the finally
                                // block below closes it.
                                strmContent = responseContent.GetResponseStream();
                                if (strmContent != null)
                                {
                                    strmResult = strmContent;
                                }
                            }
                        }
                    }
                    else if (content.Format.Equals(
                        ESigContentData.SIGNATURE_FORMAT.ENVELOPED))
                    {
                        // Case of EnvelopedFormat

                        // URI attribute set
                        eleReference.SetAttribute(ATTRIBUTE_URI_NAME, content.ContentUri[i]);

                        // Transforms element creation
                        eletransforms = m_sigXmlDoc.CreateElement(ELEMENT_TRANSFORMS_NAME);

                        // Transform element creation
                        XmlElement eleTransform =
                            m_sigXmlDoc.CreateElement(ELEMENT_TRANSFORM_NAME);

                        // Attribute Set
                        eleTransform.SetAttribute(ATTRIBUTE_ALGORITHM_NAME,
                                                    URI_ENVELOPED_TRANSFORM);

                        // DOM loading
                        eletransforms.AppendChild(eleTransform);

                        // Acquisition of signature target data
                        contentXMLDoc = content.ContentDoc;

                        // Transform check
                        if (content.ContentUri[i].Equals(""))
                        {
                            // URI specification absent
                            // (Entire retention)
                            strmResult = TransformXMLData(new XmlDsigC14NTransform(), contentXMLDoc, out errCode);
                            // For enveloped content, the Transforms element always starts with the
                            // enveloped-signature transform. An empty URI means the whole
                            // ContentDoc, which is canonicalized as it is. SignXML adds the
                            // signature only to a clone afterwards, so this digest matches what a
                            // verifier computes after the enveloped transform removes the
                            // Signature element.
                            if (strmResult == null)
                            {
                                MCESigTrace.error(m_className, strMethodName, 4,
                                    "<Error Code = " + errCode.ToString() + ">");
                                return null;
                            }
                        }
                        else if (content.ContentUri[i].StartsWith("#"))
                        {
                            // When begins in '#'

                            // Extract the character string after '#'
                            string targetId = content.ContentUri[i].Substring(1);

                            // The text after '#' is the Id that is searched for. For example,
                            // "#order1" gives "order1". SearchElement returns the node and sets
                            // errCode.
                            XmlNode myNode = null;

                            // Search specified element
                            myNode = SearchElement(contentXMLDoc, targetId, out errCode);

                            XmlElement signTargetElement = null;

                            // The Id must resolve to an element. A missing node or a node of
                            // another type returns null, with errCode as SearchElement left it.
                            if (myNode != null)
                            {
                                if (myNode.NodeType.Equals(XmlNodeType.Element))
                                {
                                    signTargetElement = (XmlElement)myNode;
                                }
                                else
                                {
                                    MCESigTrace.error(m_className, strMethodName, 3,
                                        "<Error Code = " + errCode.ToString() + ">");
                                    return null;
                                }
                            }
                            else
                            {
                                MCESigTrace.error(m_className, strMethodName, 3,
                                    "<Error Code = " + errCode.ToString() + ">");
                                return null;
                            }

                            // When re-adding XML
                            if (!(signTargetElement == null))
                            {
                                // The target element is copied into its own whitespace-preserving
                                // document through OuterXml, so canonicalization covers only that
                                // element and its descendants.
                                XmlDocument signTargetDoc = new XmlDocument();

                                // Preserve White Space 
                                signTargetDoc.PreserveWhitespace = true;

                                signTargetDoc.LoadXml(signTargetElement.OuterXml);
                                strmResult = TransformXMLData(new XmlDsigC14NTransform(), signTargetDoc, out errCode);
                                if (strmResult == null)
                                {
                                    MCESigTrace.error(m_className, strMethodName, 4,
                                        "<Error Code = " + errCode.ToString() + ">");
                                    return null;
                                }
                            }
                            else
                            {
                                errCode = MCESigException.SIG_E_NO_USER_ID;
                                MCESigTrace.error(m_className, strMethodName, 5,
                                    "<Error Code = " + errCode.ToString() + ">");
                                return null;
                            }
                        }
                        else
                        {
                            // Other than the above
                            errCode = MCESigException.SIG_E_URI_FORMAT_FAIL;
                            // Enveloped content accepts only "" or "#id". Any other form, such as
                            // a file name or an http address, returns SIG_E_URI_FORMAT_FAIL.
                            MCESigTrace.error(m_className, strMethodName, 6,
                                "<Error Code = " + errCode.ToString() + ">");
                            return null;
                        }
                    }
                    else
                    {
                        // Enveloping format
                        if (content.Format.Equals(ESigContentData.SIGNATURE_FORMAT.ENVELOPING))
                        {
                            // Enveloping content and any other format both end with
                            // SIG_E_FORMAT_STILL_NG. Only the trace numbers, 7 and 8, tell them
                            // apart.
                            errCode = MCESigException.SIG_E_FORMAT_STILL_NG;
                            MCESigTrace.error(m_className, strMethodName, 7,
                                "<Error Code = " + errCode.ToString() + ">");
                            return null;
                        }

                        // Format error
                        errCode = MCESigException.SIG_E_FORMAT_STILL_NG;
                        MCESigTrace.error(m_className, strMethodName, 8,
                            "<Error Code = " + errCode.ToString() + ">");
                        return null;
                    }

                    // Set the Transform element
                    ESigTransformData[] transData = content.Transforms;
                    // For enveloped content, the existing Transforms element is reused, so the
                    // enveloped-signature transform stays first and listed transforms follow it.
                    // For example, enveloped content with one CANONICALXML entry gets the
                    // enveloped transform followed by C14N.
                    if (transData != null)
                    {
                        if (eletransforms == null)
                        {
                            // Transforms element creation
                            eletransforms = m_sigXmlDoc.CreateElement(ELEMENT_TRANSFORMS_NAME);
                        }

                        for (int j = 0; j < transData.Length; j++)
                        {
                            XmlElement eleTransform = null;

                            switch (transData[j].Algorithm)
                            {
                                // Case Canonicalization
                                case ESigTransformData.TRANSFORM.CANONICALXML:
                                    {
                                        MCESigTrace.trace(m_className, strMethodName, 0, "Transform setting.(CanonicalXML.)");

                                        // Canonicalization needs parsed XML. Detached content that
                                        // failed to parse as XML ends with SIG_E_MULTI_NO_XML,
                                        // returned without an error trace.
                                        if (contentXMLDoc == null)
                                        {
                                            errCode = MCESigException.SIG_E_MULTI_NO_XML;
                                            return null;
                                        }

                                        // Transform element creation
                                        eleTransform = m_sigXmlDoc.CreateElement(ELEMENT_TRANSFORM_NAME);

                                        // Attribute Set
                                        eleTransform.SetAttribute(ATTRIBUTE_ALGORITHM_NAME, URI_CANONICAL_TRANSFORM);
                                        eletransforms.AppendChild(eleTransform);

                                        // Signature target data conversion 
                                        strmResult = TransformXMLData(
                                            new XmlDsigC14NTransform(), strmResult, out errCode);

                                        // The transform is applied to the stream produced by the
                                        // previous step, so several CANONICALXML entries are
                                        // applied in list order, each one to the result of the one
                                        // before.
                                        if (strmResult == null)
                                        {
                                            MCESigTrace.error(m_className, strMethodName, 9,
                                                "<Error Code = " + errCode.ToString() + ">");
                                            return null;
                                        }
                                    }
                                    break;

                                // Case Canonicalization with comments
                                case ESigTransformData.TRANSFORM.CANONICALXML_WITH_COMMENTS:
                                    // These transforms are refused with
                                    // SIG_E_NO_TRANSFORM_MS_OR_ORA. CheckXmlInfo already refuses
                                    // any listed transform other than CANONICALXML before SignXML
                                    // calls this method.
                                    errCode = MCESigException.SIG_E_NO_TRANSFORM_MS_OR_ORA;
                                    MCESigTrace.error(m_className, strMethodName, 10,
                                        "<Error Code = " + errCode.ToString() + ">");
                                    return null;

                                // Case Base64
                                case ESigTransformData.TRANSFORM.BASE64:
                                    errCode = MCESigException.SIG_E_NO_TRANSFORM_MS_OR_ORA;
                                    MCESigTrace.error(m_className, strMethodName, 11,
                                        "<Error Code = " + errCode.ToString() + ">");
                                    return null;

                                // Case XPath
                                case ESigTransformData.TRANSFORM.XPATH:
                                    errCode = MCESigException.SIG_E_NO_TRANSFORM_MS_OR_ORA;
                                    MCESigTrace.error(m_className, strMethodName, 12,
                                        "<Error Code = " + errCode.ToString() + ">");
                                    return null;

                                // Case XSLT
                                case ESigTransformData.TRANSFORM.XSLT:
                                    // Format error
                                    errCode = MCESigException.SIG_E_NO_TRANSFORM_MS_OR_ORA;
                                    MCESigTrace.error(m_className, strMethodName, 13,
                                        "<Error Code = " + errCode.ToString() + ">");
                                    return null;

                                // Case Enveloped
                                case ESigTransformData.TRANSFORM.ENVELOPED:
                                    // This entry adds no element. For enveloped content, the
                                    // enveloped-signature transform comes from the format itself.
                                    MCESigTrace.trace(m_className, strMethodName, 0, "Transform setting.(Enveloepd.)");
                                    // No process   
                                    break;

                                // Algorithms not named above add nothing and leave the data
                                // unchanged.
                                default:
                                    break;
                            }
                        }
                    }

                    // DOM load
                    if (eletransforms != null)
                    {
                        // Transforms is appended before DigestMethod and DigestValue, the order
                        // the XML-DSig Reference schema requires.
                        eleReference.AppendChild(eletransforms);
                    }

                    // Hash target data creation
                    using (MemoryStream memContent = new MemoryStream())
                    {
                        // The stream is read from its current position to its end, and those bytes
                        // are digested. For example, three bytes hashed with SHA-256 give a
                        // 32-byte digest, which is written as 44 Base64 characters.
                        strmResult.CopyTo(memContent);
                        contentBytes = memContent.ToArray();
                    }

                    // DigestMethod element creation
                    XmlElement eleDigestMethod =
                        m_sigXmlDoc.CreateElement(ELEMENT_DIGESTMETHOD_NAME);

                    // Attribute Set
                    string strDigestURI = "";
                    // The same digest string chooses both the DigestMethod URI here and the hash
                    // algorithm below, so the two chains must stay in step. An unknown string
                    // returns SIG_E_DIGEST with trace 15.
                    if (digest.Equals(DIGEST_ALGORITHM_SHA1))
                    {
                        strDigestURI = URI_DIGEST_ALGORITHM_SHA1;
                    }
                    else if (digest.Equals(DIGEST_ALGORITHM_SHA256))
                    {
                        strDigestURI = URI_DIGEST_ALGORITHM_SHA256;
                    }
                    else if (digest.Equals(DIGEST_ALGORITHM_SHA384))
                    {
                        strDigestURI = URI_DIGEST_ALGORITHM_SHA384;
                    }
                    else if (digest.Equals(DIGEST_ALGORITHM_SHA512))
                    {
                        strDigestURI = URI_DIGEST_ALGORITHM_SHA512;
                    }
                    else
                    {
                        errCode = MCESigException.SIG_E_DIGEST;
                        MCESigTrace.error(m_className, strMethodName, 15,
                            "<Error Code = " + errCode.ToString() + ">");
                        return null;
                    }

                    eleDigestMethod.SetAttribute(ATTRIBUTE_ALGORITHM_NAME,
                                                    strDigestURI);

                    // DOM load
                    eleReference.AppendChild(eleDigestMethod);

                    // Confirmation of message digest algorithm
                    HashAlgorithm objHashAlg = null;

                    // The hash object matches the URI chosen above. For example,
                    // DIGEST_ALGORITHM_SHA512 gives SHA512Managed and a 64-byte digest.
                    if (digest.Equals(DIGEST_ALGORITHM_SHA1))
                    {
                        objHashAlg = new SHA1Managed();
                    }
                    else if (digest.Equals(DIGEST_ALGORITHM_SHA256))
                    {
                        objHashAlg = new SHA256Managed();
                    }
                    else if (digest.Equals(DIGEST_ALGORITHM_SHA384))
                    {
                        objHashAlg = new SHA384Managed();
                    }
                    else if (digest.Equals(DIGEST_ALGORITHM_SHA512))
                    {
                        objHashAlg = new SHA512Managed();
                    }
                    else
                    {
                        errCode = MCESigException.SIG_E_DIGEST;
                        MCESigTrace.error(m_className, strMethodName, 16,
                            "<Error Code = " + errCode.ToString() + ">");
                        return null;
                    }

                    // DigestValue creation
                    string strBase64Value =
                        Convert.ToBase64String(objHashAlg.ComputeHash(contentBytes, 0,
                                                    contentBytes.Length));

                    // DigestValue element creation
                    XmlElement eleDigestValue = null;
                    // DigestValue holds the Base64 digest and is appended last, after
                    // DigestMethod.
                    eleDigestValue = m_sigXmlDoc.CreateElement(ELEMENT_DIGESTVALUE_NAME);

                    XmlText textDigestValue =
                        m_sigXmlDoc.CreateTextNode(strBase64Value);

                    eleDigestValue.AppendChild(textDigestValue);

                    // DOM load
                    eleReference.AppendChild(eleDigestValue);
                }
                catch (Exception informationException)
                {
                    // Any exception in this iteration, such as a failed transform or a failed
                    // read, is reported as SIG_E_REF_ELEMENT, and no References are returned.
                    errCode = MCESigException.SIG_E_REF_ELEMENT;
                    MCESigTrace.error(m_className, strMethodName, 14,
                        "<Error Code = " + errCode.ToString() + ">" + "Message:" + informationException.Message);
                    return null;
                }
                finally
                {
                    // The finally block also runs on every early return inside the try, so the
                    // stream for this URI is closed on all paths.
                    if (strmResult != null)
                    {
                        strmResult.Close();
                    }
                }

                // Exit is traced once for each URI that completes.
                MCESigTrace.trace(m_className, strMethodName, 0, "exit");

                // List load
                alstXml.Add(eleReference);
            }

            // The array order follows ContentUri, and SignXML keeps that order in SignedInfo.
            return (XmlElement[])alstXml.ToArray(typeof(XmlElement));
        }

        /// <summary>
        /// SignedInfo element creation
        /// </summary>
        /// <param name="reference"> Reference element </param>
        /// <param name="signature"> Digital signature algorithm </param>
        /// <param name="errCode"> Error code </param>
        /// <returns> SignedInfo element </returns>
        private XmlElement CreateSignedInfo(XmlElement[] reference,
                                            string signature,
                                            out long errCode)
        {
            // This builds SignedInfo with a CanonicalizationMethod of URI_CANONICAL_TRANSFORM, a
            // SignatureMethod mapped from the signature string, and then the given References.
            // Elements come from m_sigXmlDoc, the same document that CreateReference used, so the
            // References can be appended without importing.
            string strMethodName = "CreateSignedInfo";

            MCESigTrace.trace(m_className, strMethodName, 0, "enter");

            errCode = MCESigException.SIG_SUCCESS;

            XmlElement eleSignedInfo = null;

            try
            {
                // SignedInfo element creation
                eleSignedInfo = m_sigXmlDoc.CreateElement(ELEMENT_SIGNEDINFO_NAME);

                // Attribute Set
                eleSignedInfo.SetAttribute(ATTRIBUTE_NAMESPACE_NAME, NAMESPACE_SIGNATURE);

                // CanonicalizationMethod element creation
                XmlElement eleCanonMethod =
                    m_sigXmlDoc.CreateElement(ELEMENT_CANONICALIZATIONMETHOD_NAME);

                // Attribute Set
                eleCanonMethod.SetAttribute(ATTRIBUTE_ALGORITHM_NAME, URI_CANONICAL_TRANSFORM);

                // DOM load
                eleSignedInfo.AppendChild(eleCanonMethod);

                // SignatureMethod element creation
                XmlElement eleSignatureMethod =
                    m_sigXmlDoc.CreateElement(ELEMENT_SIGNATUREMETHOD_NAME);

                // Confirmation of Signature algorithm
                string signUrl = "";

                // The signature string is mapped to its algorithm URI. SignXML later checks the
                // same string again to choose the hash, so both places must accept the same four
                // values.
                if (signature.Equals(SIGNATURE_ALGORITHM_SHA1_RSA))
                {
                    signUrl = URI_SIGNATURE_ALGORITHM_RSA_SHA1;
                }
                else if (signature.Equals(SIGNATURE_ALGORITHM_SHA256_RSA))
                {
                    signUrl = URI_SIGNATURE_ALGORITHM_RSA_SHA256;
                }
                else if (signature.Equals(SIGNATURE_ALGORITHM_SHA384_RSA))
                {
                    signUrl = URI_SIGNATURE_ALGORITHM_RSA_SHA384;
                }
                else if (signature.Equals(SIGNATURE_ALGORITHM_SHA512_RSA))
                {
                    signUrl = URI_SIGNATURE_ALGORITHM_RSA_SHA512;
                }
                else
                {
                    // Format error
                    errCode = MCESigException.SIG_E_SIGNATURE;
                    // An unknown algorithm string stops here with SIG_E_SIGNATURE, before any
                    // Reference is moved into SignedInfo.
                    MCESigTrace.error(m_className, strMethodName, 16,
                        "<Error Code = " + errCode.ToString() + ">");
                    return null;
                }

                // Attribute Set
                eleSignatureMethod.SetAttribute(ATTRIBUTE_ALGORITHM_NAME, signUrl);

                // DOM load
                eleSignedInfo.AppendChild(eleSignatureMethod);

                // Reference element creation
                for (int i = 0; i < reference.Length; i++)
                {
                    // AppendChild moves each Reference into SignedInfo in array order. An empty
                    // array gives a SignedInfo with only the two method elements.
                    eleSignedInfo.AppendChild(reference[i]);
                }
            }
            catch (Exception informationException)
            {
                // An unexpected exception, such as one from a Reference owned by another document,
                // is reported as SIG_E_XML_UNKNOWN.
                errCode = MCESigException.SIG_E_XML_UNKNOWN;
                MCESigTrace.error(m_className, strMethodName, 1,
                    "<Error Code = " + errCode.ToString() + ">" + "Exception:" + informationException.Message);
                return null;
            }

            MCESigTrace.trace(m_className, strMethodName, 0, "exit");

            return eleSignedInfo;
        }

        /// <summary>
        /// KeyInfo element creation
        /// </summary>
        /// <param name="signerCert"> Signer certificate </param>
        /// <param name="errCode"> Error code </param>
        /// <returns> KeyInfo element </returns>
        private XmlElement CreateKeyInfo(ESigCertData signerCert,
                                            out long errCode)
        {
            // KeyInfo gets two children. KeyValue holds RSAKeyValue with Modulus and Exponent,
            // taken from the certificate's public key. X509Data holds the raw certificate. Only
            // RSA public keys are supported.
            string strMethodName = "CreateKeyInfo";

            MCESigTrace.trace(m_className, strMethodName, 0, "enter");

            errCode = MCESigException.SIG_SUCCESS;

            XmlElement eleKeyInfo = null;

            try
            {
                // KeyInfo element creation
                eleKeyInfo = m_sigXmlDoc.CreateElement(ELEMENT_KEYINFO_NAME);

                // Attribute Set
                eleKeyInfo.SetAttribute(ATTRIBUTE_NAMESPACE_NAME, NAMESPACE_SIGNATURE);

                // PublicKey acquisition
                signerCert.GetPublicKey();

                // Convert to X509Certificate2
                X509Certificate2 testCert = new X509Certificate2(signerCert);

                // Convert to RSACryptoServiceProvider
                RSACryptoServiceProvider testRsa = (testCert.PublicKey.Key as RSACryptoServiceProvider);
                // A public key that is not an RSACryptoServiceProvider returns SIG_E_ALGM_ID
                // before any element is filled.
                if (testRsa == null)
                {
                    errCode = MCESigException.SIG_E_ALGM_ID;
                    MCESigTrace.error(m_className, strMethodName, 2,
                        "<Error Code = " + errCode.ToString() + ">");
                    return null;
                }

                // Acquisition of public-key information
                RSAParameters rsaParam = testRsa.ExportParameters(false);
                // ExportParameters(false) exports only the public part, as big-endian byte arrays.
                // For example, the common exponent 65537 is the three bytes 01 00 01, which
                // becomes "AQAB" in Base64.
                byte[] expParam = rsaParam.Exponent;
                byte[] modParam = rsaParam.Modulus;

                // Base64 conversion
                string strModbase64 = Convert.ToBase64String(
                    modParam, 0, modParam.Length);

                // Base64 conversion
                string strExponentBase64 = Convert.ToBase64String(
                    expParam, 0, expParam.Length);

                // KeyValue element creation
                XmlElement eleKeyValue = null;
                // Modulus is appended before Exponent, the order the RSAKeyValue schema requires.
                eleKeyValue = m_sigXmlDoc.CreateElement(ELEMENT_KEYVALUE_NAME);

                // RSAKeyValue element creation
                XmlElement eleRSAKeyValue = null;
                eleRSAKeyValue = m_sigXmlDoc.CreateElement(ELEMENT_RSA_KEYVALUE_NAME);

                // Modulus element creation
                XmlElement eleModulus = null;
                eleModulus = m_sigXmlDoc.CreateElement(ELEMENT_MODULUS_NAME);
                XmlText textModulus =
                    m_sigXmlDoc.CreateTextNode(strModbase64);

                // DOM load
                eleModulus.AppendChild(textModulus);
                eleRSAKeyValue.AppendChild(eleModulus);

                // Exponent element creation
                XmlElement eleExponent = null;
                eleExponent = m_sigXmlDoc.CreateElement(ELEMENT_EXPONENT_NAME);

                XmlText textExponent =
                    m_sigXmlDoc.CreateTextNode(strExponentBase64);

                eleExponent.AppendChild(textExponent);

                // DOM load
                eleRSAKeyValue.AppendChild(eleExponent);
                eleKeyValue.AppendChild(eleRSAKeyValue);
                eleKeyInfo.AppendChild(eleKeyValue);

                // X509Data element creation
                XmlElement eleX509Data = null;
                // X509Data follows KeyValue inside KeyInfo and carries the whole signer
                // certificate, so a verifier can rebuild the certificate as well as the key.
                eleX509Data = m_sigXmlDoc.CreateElement(ELEMENT_X509DATA_NAME);
                XmlElement eleX509Cert = null;
                eleX509Cert = m_sigXmlDoc.CreateElement(ELEMENT_X509CERTIFICATE_NAME);

                // Base64 conversion
                byte[] certData = signerCert.GetRawCertData();
                // GetRawCertData returns the certificate's DER bytes, and they are written as one
                // Base64 text node.
                string strBase64 = Convert.ToBase64String(
                    certData, 0, certData.Length);

                XmlText textData =
                    m_sigXmlDoc.CreateTextNode(strBase64);

                eleX509Cert.AppendChild(textData);
                eleX509Data.AppendChild(eleX509Cert);

                // DOM load
                eleKeyInfo.AppendChild(eleX509Data);
            }
            catch (Exception informationException)
            {
                // Any exception here, for example during key export, is reported as
                // SIG_E_KI_ELEMENT.
                errCode = MCESigException.SIG_E_KI_ELEMENT;
                MCESigTrace.error(m_className, strMethodName, 1,
                    "<Error Code = " + errCode.ToString() + ">" + "Exception:" + informationException.Message);
                return null;
            }

            MCESigTrace.trace(m_className, strMethodName, 0, "exit");

            return eleKeyInfo;
        }

        /// <summary>
        /// Input information check
        /// </summary>
        /// <param name="xmlInfo"> Electronic Signature application input information </param>
        /// <param name="errCode"> Error code </param>
        /// <returns> The determination result of normality or abnormality </returns>
        private bool CheckXmlInfo(ESigXmlInfoDataEx xmlInfo, out long errCode)
        {
            // Validation runs before any XML is built, and the first failed check returns false
            // with its error code. The checks cover the certificate, the contents array, each
            // content, its format, its URIs and its transforms. For enveloped content, this method
            // also writes "" into null URI entries of the caller's array. An empty Contents array
            // passes every check.
            string strMethodName = "checkXmlInfo";

            MCESigTrace.trace(m_className, strMethodName, 0, "enter");

            errCode = MCESigException.SIG_SUCCESS;

            try
            {
                // Certificate check
                MCESigTrace.trace(m_className, strMethodName, 0, "Certificate check.");

                // A missing certificate fails first, with SIG_E_NO_CERT, before the contents are
                // examined.
                if (xmlInfo.Certificate == null)
                {
                    // Certificate absent 
                    errCode = MCESigException.SIG_E_NO_CERT;
                    MCESigTrace.error(m_className, strMethodName, 1,
                        "<Error Code = " + errCode.ToString() + ">");
                    return false;
                }

                // Signature target data check
                if (xmlInfo.Contents == null)
                {
                    // Input error
                    errCode = MCESigException.SIG_E_WRONG_INPUT;
                    MCESigTrace.error(m_className, strMethodName, 2,
                        "<Error Code = " + errCode.ToString() + ">");
                    return false;
                }

                // Check the value of each signature target data
                ESigContentData[] contents = xmlInfo.Contents;
                for (int i = 0; i < contents.Length; i++)
                {
                    // A null entry in Contents is rejected with SIG_E_WRONG_INPUT, so the later
                    // steps can read Format and ContentUri on every entry.
                    if (contents[i] == null)
                    {
                        errCode = MCESigException.SIG_E_WRONG_INPUT;
                        MCESigTrace.error(m_className, strMethodName, 3,
                            "<Error Code = " + errCode.ToString() + ">");
                        return false;
                    }

                    // The NONE format is rejected with the literal error code on the next line
                    // instead of a named constant.
                    if (contents[i].Format == ESigContentData.SIGNATURE_FORMAT.NONE)
                    { //Specification error
                        errCode = 1879052314L;
                        MCESigTrace.error(m_className, strMethodName, 4,
                            "<Error Code = " + errCode.ToString() + ">");
                        return false;
                    }

                    MCESigTrace.trace(m_className, strMethodName, 0, "Signature target data check.");
                    // Check target data
                    for (int j = 0; j < contents[i].ContentUri.Length; j++)
                    {
                        // The checks depend on the format. A detached URI must be non-null and
                        // non-empty. For enveloped content, the ContentDoc check runs once per
                        // URI, so content with no URIs skips it.
                        if (contents[i].Format == ESigContentData.SIGNATURE_FORMAT.DETACHED)
                        {
                            if (contents[i].ContentUri[j] == null ||
                                contents[i].ContentUri[j].Length == 0)
                            {  // Input error
                                errCode = MCESigException.SIG_E_WRONG_INPUT;
                                MCESigTrace.error(m_className, strMethodName, 5,
                                    "<Error Code = " + errCode.ToString() + ">");
                                return false;
                            }
                        }
                        else if (contents[i].Format == ESigContentData.SIGNATURE_FORMAT.ENVELOPED)
                        {
                            if (contents[i].ContentDoc == null)
                            {
                                // Input error
                                errCode = MCESigException.SIG_E_WRONG_INPUT;
                                MCESigTrace.error(m_className, strMethodName, 6,
                                    "<Error Code = " + errCode.ToString() + ">");
                                return false;
                            }

                            // When not specified,all documents
                            if (contents[i].ContentUri[j] == null)
                            {
                                // A null URI becomes "", which CreateReference treats as the whole
                                // document. The change is written into the caller's array, so the
                                // caller also sees it.
                                contents[i].ContentUri[j] = "";
                            }
                        }
                        else if (contents[i].Format == ESigContentData.SIGNATURE_FORMAT.ENVELOPING)
                        {
                            // Format error
                            errCode = MCESigException.SIG_E_FORMAT_STILL_NG;
                            // Enveloping content is rejected as soon as its first URI is checked.
                            MCESigTrace.error(m_className, strMethodName, 7,
                                "<Error Code = " + errCode.ToString() + ">");
                            return false;
                        }
                    }

                    // Check Transforms
                    MCESigTrace.trace(m_className, strMethodName, 0, "Transforms check.");
                    ESigTransformData[] transData = contents[i].Transforms;
                    if (transData != null)
                    {
                        for (int j = 0; j < transData.Length; j++)
                        {
                            // Only CANONICALXML passes; null entries are skipped. Any other
                            // algorithm, including ENVELOPED, fails with
                            // SIG_E_NO_TRANSFORM_MS_OR_ORA.
                            if ((transData[j] != null) &&
                                (transData[j].Algorithm !=
                                    ESigTransformData.TRANSFORM.CANONICALXML))
                            {
                                errCode = MCESigException.SIG_E_NO_TRANSFORM_MS_OR_ORA;
                                MCESigTrace.error(m_className, strMethodName, 8,
                                    "<Error Code = " + errCode.ToString() + ">");
                                return false;
                            }
                        }
                    }
                }
            }
            catch (Exception informationException)
            {
                // An exception while checking, for example from a null ContentUri array, is
                // reported as SIG_OTHER.
                errCode = MCESigException.SIG_OTHER;
                MCESigTrace.error(m_className, strMethodName, 9,
                    "<Error Code = " + errCode.ToString() + ">" + "Exception:" + informationException.Message);
                return false;
            }

            MCESigTrace.trace(m_className, strMethodName, 0, "exit");

            return true;
        }

        /// <summary>
        /// Signature Validation Processing
        /// </summary>
        /// <param name="signatureFile"> Signature XML file </param>
        /// <param name="orderNum"> Order number of the signature to verify </param>
        /// <param name="errCode"> Error code </param>
        /// <returns> Electronic Signature Acquisition Information </returns>
        public ESigXmlInfoDataEx VerifyXML(string signatureFile,
                                        int orderNum, out long errCode)
        {
            // Verification reads the file as text, parses it, and picks the orderNum-th Signature
            // element, counting from 1. It loads that element into ESigSignedXml, then calls
            // VerifySignatureValue and VerifyReference in that order. On success, it returns the
            // signer certificate and the content data; on failure, it returns null with errCode
            // set.
            string strMethodName = "VerifyXML";

            MCESigTrace.trace(m_className, strMethodName, 0, "enter");

            errCode = MCESigException.SIG_SUCCESS;

            // A null path is rejected before any file access and is reported as
            // SIG_E_NO_SIGXML_FILE.
            if (signatureFile == null)
            {
                errCode = MCESigException.SIG_E_NO_SIGXML_FILE;
                MCESigTrace.error(m_className, strMethodName, 1,
                    "<Error Code = " + errCode.ToString() + ">");
                return null;
            }

            MCESigTrace.trace(m_className, strMethodName, 0, "Signature Data Reading.");

            // Signature data loading
            string strReadData = null;

            try
            {
                // The catch clauses below map file errors to signature-file codes. FileNotFound,
                // DirectoryNotFound and PathTooLong derive from IOException, so they must come
                // before it; otherwise the compiler rejects the more specific clauses. Exception
                // types not listed here are passed on to the caller.
                strReadData = System.IO.File.ReadAllText(signatureFile);
            }
            catch (System.NotSupportedException informationException)
            {
                // NotSupportedException covers paths in an unsupported format, such as one with a
                // colon in the middle.
                errCode = MCESigException.SIG_E_NO_SIGXML_FILE;
                MCESigTrace.error(m_className, strMethodName, 2,
                    "<Error Code = " + errCode.ToString() + ">" + "NotSupportedException:" + informationException.Message);
                return null;
            }
            catch (System.ArgumentException informationException)
            {
                errCode = MCESigException.SIG_E_NO_SIGXML_FILE;
                MCESigTrace.error(m_className, strMethodName, 3,
                    "<Error Code = " + errCode.ToString() + ">" + "ArgumentException:" + informationException.Message);
                return null;
            }
            catch (System.Security.SecurityException informationException)
            {
                errCode = MCESigException.SIG_E_NO_ACCESS_SIGXML_FILE;
                MCESigTrace.error(m_className, strMethodName, 4,
                    "<Error Code = " + errCode.ToString() + ">" + "SecurityException:" + informationException.Message);
                return null;
            }
            catch (System.UnauthorizedAccessException informationException)
            {
                errCode = MCESigException.SIG_E_NO_ACCESS_SIGXML_FILE;
                MCESigTrace.error(m_className, strMethodName, 5,
                    "<Error Code = " + errCode.ToString() + ">" + "UnauthorizedAccessException:" + informationException.Message);
                return null;
            }
            catch (System.IO.FileNotFoundException informationException)
            {
                errCode = MCESigException.SIG_E_SIGXML_FILE_NON_EXIST;
                MCESigTrace.error(m_className, strMethodName, 6,
                    "<Error Code = " + errCode.ToString() + ">" + "FileNotFoundException:" + informationException.Message);
                return null;
            }
            catch (System.IO.DirectoryNotFoundException informationException)
            {
                errCode = MCESigException.SIG_E_NO_SIGXML_FILE;
                MCESigTrace.error(m_className, strMethodName, 7,
                    "<Error Code = " + errCode.ToString() + ">" + "DirectoryNotFoundException:" + informationException.Message);
                return null;
            }
            catch (System.IO.PathTooLongException informationException)
            {
                errCode = MCESigException.SIG_E_PATH_LONG_SIGXML_FILE;
                MCESigTrace.error(m_className, strMethodName, 8,
                    "<Error Code = " + errCode.ToString() + ">" + "PathTooLongException:" + informationException.Message);
                return null;
            }
            catch (System.IO.IOException informationException)
            {
                errCode = MCESigException.SIG_E_NO_ACCESS_SIGXML_FILE;
                MCESigTrace.error(m_className, strMethodName, 9,
                    "<Error Code = " + errCode.ToString() + ">" + "IOException:" + informationException.Message);
                return null;
            }
            
            XmlDocument signatureDoc = new XmlDocument();

            // Preserve White Space 
            signatureDoc.PreserveWhitespace = true;

            ESigSignedXml signedXml = null;

            try
            {
                // GetElementsByTagName matches by local name and namespace, in document order, so
                // nested signatures are counted in the order they appear. orderNum 1 selects index
                // 0.
                signatureDoc.LoadXml(strReadData);
                XmlNode eleSignature = signatureDoc.GetElementsByTagName(
                    ELEMENT_SIGNATURE_NAME, NAMESPACE_SIGNATURE)[orderNum - 1];

                signedXml = new ESigSignedXml();
                signedXml.LoadXml((XmlElement)eleSignature);
            }
            catch (XmlException informationException)
            {
                // A parse error and any other failure while selecting or loading the element both
                // become SIG_E_DIGITAL_SIG_SYNTAX.
                errCode = MCESigException.SIG_E_DIGITAL_SIG_SYNTAX;
                MCESigTrace.error(m_className, strMethodName, 10,
                    "<Error Code = " + errCode.ToString() + ">" + "XmlException:" + informationException.Message);
                return null;
            }
            catch (Exception informationException)
            {
                errCode = MCESigException.SIG_E_DIGITAL_SIG_SYNTAX;
                MCESigTrace.error(m_className, strMethodName, 10,
                    "<Error Code = " + errCode.ToString() + ">" + "Exception:" + informationException.Message);
                return null;
            }

            // Signature verification
            MCESigTrace.trace(m_className, strMethodName, 0, "Check Signature.");

            ESigCertData signCert = null;
            // VerifySignatureValue also returns the signer certificate. Any failure code other
            // than SIG_E_SIR_VERIFY_SIGNATURE is replaced with SIG_E_SIR_VERIFY_REFERENCE, so
            // callers see only these two codes from this step.
            if (!VerifySignatureValue(signedXml, orderNum, out errCode, out signCert))
            {
                if (errCode == MCESigException.SIG_E_SIR_VERIFY_SIGNATURE)
                {
                    MCESigTrace.error(m_className, strMethodName, 16,
                        "<Error Code = " + errCode.ToString() + ">");
                    return null;
                }
                else
                {
                    errCode = MCESigException.SIG_E_SIR_VERIFY_REFERENCE;
                    MCESigTrace.error(m_className, strMethodName, 17,
                        "<Error Code = " + errCode.ToString() + ">");
                    return null;
                }
            }

            // The directory of the signature file is passed to VerifyReference. For example,
            // C:\sig\a.xml gives C:\sig.
            string baseDirectory = Path.GetDirectoryName(signatureFile);

            // Signature target data verification
            ESigContentData[] signContent = null;
            // Failures from the content check are collapsed to the same two codes as the signature
            // check above.
            if (!VerifyReference(signatureDoc, signedXml, baseDirectory,
                                        orderNum, out errCode, out signContent))
            {
                if (errCode == MCESigException.SIG_E_SIR_VERIFY_SIGNATURE)
                {
                    MCESigTrace.error(m_className, strMethodName, 18,
                        "<Error Code = " + errCode.ToString() + ">");
                    return null;
                }
                else
                {
                    errCode = MCESigException.SIG_E_SIR_VERIFY_REFERENCE;
                    MCESigTrace.error(m_className, strMethodName, 19,
                        "<Error Code = " + errCode.ToString() + ">");
                    return null;
                }
            }

            // Electronic signature verification information acquisition
            MCESigTrace.trace(m_className, strMethodName, 0,
                "Get Signature Data Information (Content Data).");

            // The result carries only the signer certificate and the verified content data; all
            // other fields keep their defaults.
            ESigXmlInfoDataEx info = new ESigXmlInfoDataEx();

            info.Certificate = signCert;
            info.Contents = signContent;

            MCESigTrace.trace(m_className, strMethodName, 0, "exit");

            return info;
        }
    }
}
