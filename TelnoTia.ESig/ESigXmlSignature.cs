/*
 * Signs XML content in detached, enveloped or enveloping form with a key held by a cryptographic
 * provider, and checks a signature read from a file. SignXML validates the input with
 * CheckXmlInfo, builds the content Reference with CreateReference, may add a SignatureProperties
 * Object with its own Reference, takes the key from GetSigningKey and the certificate from
 * CreateKeyInfo, and computes an RSA-SHA1 signature. When SHA-256, SHA-384 or SHA-512 with RSA is
 * asked for, overwriteXmlSignature then changes SignatureMethod and re-signs the canonical
 * SignedInfo. Private helpers report failure by returning null or false and leaving a code in the
 * instance field m_ErrCode, which the public methods copy into their errCode output. VerifyXML
 * loads a signature file, picks a signature by its 1-based position, tries the public keys it
 * carries, and rebuilds the content, properties and signing certificate into an ESigXmlInfoData.
 */
using System;
using System.Text;
using System.Xml;
using System.IO;
using System.Security;
using System.Security.Cryptography;
using System.Security.Cryptography.Xml;
using System.Security.Cryptography.X509Certificates;
using eSiglib;

namespace TelnoTia.ESig
{
    /// <summary>
    /// ESigXmlSignatureクラスは、ESigLib拡張機能の対象とするXML電子署名の
    /// 処理（署名処理/検証処理）を行うための機能を提供します。本クラスは、
    /// MicroSoftによって提供されているSystem.Security.Cryptography.Xmlクラスを
    /// Wrapするためのクラスで、引数を規定しているクラスからMicroSoftによって
    /// 提供されているCryptography.Xmlクラスに渡します。
    /// </summary>
    public class ESigXmlSignature : ESigXmlSignatureBase
    {

        //定数の定義
        //デフォルトの属性値名の定義
        private static string OBJID_DEFAULT = "object";
        /// <summary>
        /// Base names for generated Id values: CreateIDValue keeps "object" or "signature" when no
        /// element in the content uses it, and otherwise appends 1, 2 and so on.
        /// </summary>
        private static string SIGID_DEFAULT = "signature";
        //要素名の定義
        private static string SIGPROS_ELEMENT_NAME = "SignatureProperties";
        /// <summary>
        /// SignXML builds elements with these names in NAMESPACE_SIGNATURE, and VerifyXML looks
        /// them up again under the same names and namespace to return the properties.
        /// </summary>
        private static string SIGPRO_ELEMENT_NAME = "SignatureProperty";
        /// <summary>
        /// VerifyXML uses this name to find the Object whose Id matches the fragment of an
        /// enveloping reference.
        /// </summary>
        private static string OBJECT_ELEMENT_NAME = "Object";
        //属性名の定義
        private static string TARGET_ATTRIBUTE_NAME = "Target";
        //KeySpecの定義
        private static int AT_SIGNATURE = 2;
        //キー情報の定義
        private static string OID_RSA = "1.2.840.113549.1.1.1";
        /// <summary>
        /// GetSigningKey compares these identifiers with the certificate's key algorithm to choose
        /// an RSA or a DSA provider; AT_SIGNATURE above is the KeyNumber used for the JPKI key.
        /// </summary>
        private static string OID_DSA = "1.2.840.10040.4.1";

        //エラーコード格納用
        private long m_ErrCode;

        //変数の定義
        private static string m_className = "ESigXmlSignature";

     /// <summary>
        /// ESigXmlSignature クラスのインスタンスを新規作成します。
        /// </summary>
        public ESigXmlSignature()
        {
            // Apart from the trace the constructor sets nothing, so m_ErrCode keeps its default of
            // zero until a helper stores a failure code.
            String methodName = "ESigXmlSignature";
            MCESigTrace.trace(m_className, methodName, 0, "enter");
        }

        /// <summary>
        /// 指定された条件を基に XML の署名処理を実行し、署名データを返します。
        /// </summary>
        /// <param name="xmlInfo">署名情報を格納したESigXmlInfoData型の情報。</param>
        /// <param name="errCode">エラーコードを格納する long 型のパラメータ。署名に 
        /// 成功した場合、常に 0 を取ります。
        /// </param>
        /// <returns>署名が成功した場合は、署名を表した図な部を返します。署名が失敗した
        /// 場合は null 参照を返します。</returns>

        public byte[] SignXML(ESigXmlInfoData xmlInfo, out long errCode)
        {
            // The result is the UTF-8 text of the Signature element, or of the whole content
            // document in the enveloped case; on any failure null is returned and errCode holds
            // the reason.
            String methodName = "SignXML";
            MCESigTrace.trace(m_className, methodName, 0, "enter");

            byte[] bytesSignedInfo = null;
            // errCode starts at zero so a successful call reports 0; every return of null below
            // sets it first.
            errCode = 0;

            //パラメータチェック
            if (xmlInfo != null)
            {
                // CheckXmlInfo does not touch errCode; it leaves its reason in m_ErrCode, which is
                // copied here.
                if (CheckXmlInfo(xmlInfo) == false)
                {
                    errCode = m_ErrCode;
                    MCESigTrace.error(m_className, methodName, 1, String.Format("<Error Code = {0}>", errCode.ToString()));
                    return null;
                }
            }
            else
            {
                // A null argument gets its numeric code directly instead of going through
                // m_ErrCode.
                errCode = 1879052304;
                MCESigTrace.error(m_className, methodName, 2, String.Format("<Error Code = {0}>", errCode.ToString()));
                return null;
            }

            //変数の定義
            ESigSignedXml signedXml = null;
            // CheckXmlInfo has already turned away SIGNATURE_FORMAT.NONE, so the value here picks
            // one of the three branches below.
            ESigXmlInfoData.SIGNATURE_FORMAT signatureFormat = xmlInfo.SignatureFormat;
            Reference reference = null;
            XmlDocument contentDoc = null;
            String contentObjectId = null;

            //フォーマット別の初期化処理（署名対象の設定）
            if (signatureFormat == ESigXmlInfoData.SIGNATURE_FORMAT.DETACHED)
            {
                MCESigTrace.trace(m_className, methodName, 0, "Datached Sign Start");

                //署名対象のURIを解析
                signedXml = new ESigSignedXml();

                Uri uri = null;
                try
                {
                    uri = new Uri(xmlInfo.ContentFile);
                }
                catch (ArgumentNullException e)
                {
                    errCode = MCESigException.SIG_OTHER;
                    MCESigTrace.error(m_className, methodName, 3, String.Format("<Error Code = {0}>ArgumentNullException:{1}", errCode.ToString(), e.Message));
                    return null;
                }
                catch (UriFormatException e)
                {
                    errCode = MCESigException.SIG_E_URI_FORMAT_FAIL;
                    MCESigTrace.error(m_className, methodName, 4, String.Format("<Error Code = {0}>UriFormatException:{1}", errCode.ToString(), e.Message));
                    return null;
                }

                //URI検証
                String uriStr = uri.AbsoluteUri;
                // The existence check runs only for file URIs; other schemes are passed to the
                // reader without a check here.
                if (uri.IsFile == true)
                {
                    if (System.IO.File.Exists(uri.LocalPath) == false)
                    {
                        errCode = MCESigException.SIG_E_URI_FORMAT_FAIL;
                        MCESigTrace.error(m_className, methodName, 5, String.Format("<Error Code = {0}>FileNotFound : {1}", errCode.ToString(), xmlInfo.ContentFile));
                        return null;
                    }

                }
                MCESigTrace.trace(m_className, methodName, 0, "ContentURI = " + uriStr);

                //検証した内容からReferenceを作成
                contentDoc = new XmlDocument();
                // For detached content this DOM only decides whether DOM-based transforms may be
                // used and supplies Ids to avoid; the bytes that are digested are read again from
                // the URI inside CreateReference.
                contentDoc.PreserveWhitespace = false;
                XmlTextReader reader = null;
                try
                {
                    // 署名時の正規化時の種別によっては、元データと署名データのハッシュ値が
                    // 異なってしまい、署名の生成が失敗するため、Load()メソッドで取り込んで
                    // おかないと、DOMツリーが生成されません。
                    try
                    {
                        // The reader opens the normalized absolute URI, the same string that later
                        // goes into the Reference.
                        reader = new XmlTextReader(uriStr);
                        // External entities and DTDs are not resolved while the content is read,
                        // so loading it reaches nothing beyond the content URI itself.
                        reader.XmlResolver = null;
                        contentDoc.Load(reader);
                    }
                    catch (XmlException)
                    {
                        //（コンテンツドキュメントの作成は失敗しても処理可能）
                        contentDoc = null;
                    }
                    // In the detached case the content is parsed into a DOM when possible; if it
                    // is not well-formed XML, contentDoc stays null and CreateReference then
                    // rejects any transform that needs a DOM (canonicalization, XPath, XSLT) with
                    // MCESigException.SIG_E_MULTI_NO_XML.
                    reference = CreateReference(uriStr, xmlInfo.Transforms, contentDoc, xmlInfo.Digest);
                    // A null Reference means CreateReference rejected the digest name or a
                    // transform, and m_ErrCode already holds the reason.
                    if (reference == null)
                    {
                        errCode = m_ErrCode;
                        MCESigTrace.error(m_className, methodName, 6, String.Format("<Error Code = {0}>", errCode.ToString()));
                        return null;
                    }
                }
                finally
                {
                    // The finally block closes the reader on the early returns inside the try as
                    // well as on success.
                    if (reader != null)
                        reader.Close();
                }

            }
            else if (signatureFormat == ESigXmlInfoData.SIGNATURE_FORMAT.ENVELOPED)
            {
                MCESigTrace.trace(m_className, methodName, 0, "Enveloped Sign Start");

                //署名対象のヘルパークラスを取得
                contentDoc = new XmlDocument();
                // Insignificant whitespace is dropped on load, and the enveloped result is
                // serialized again from this DOM, so its whitespace can differ from ContentData.
                contentDoc.PreserveWhitespace = false;
                MemoryStream aMemStrm = null;
                //署名対象のヘルパークラスを取得
                try
                {
                    try
                    {
                        // With no resolver, external entities and DTDs in the content bytes are
                        // not fetched while the document loads.
                        contentDoc.XmlResolver = null;
                        // The content arrives as bytes, and XmlDocument.Load works out the
                        // encoding from the stream itself.
                        aMemStrm = new MemoryStream(xmlInfo.ContentData);
                      	contentDoc.Load(aMemStrm);
                    }
                    catch (XmlException e)
                    {
                        // Unlike the detached branch, content that is not well-formed is fatal
                        // here, because the signature must be placed inside this document.
                        errCode = 1879052306;
                        MCESigTrace.error(m_className, methodName, 7, String.Format("<Error Code = {0}>XmlException:{1}", errCode.ToString(), e.Message));
                        return null;
                    }

                    // The helper is built over the content document so that the empty URI of the
                    // enveloped reference resolves to this document.
                    signedXml = new ESigSignedXml(contentDoc);
                    // An empty URI marks the enveloped case; CreateReference adds the
                    // enveloped-signature transform for it, so the signature element is left out
                    // of the digest.
                    reference = CreateReference("", xmlInfo.Transforms, contentDoc, xmlInfo.Digest);
                    if (reference == null)
                    {
                        errCode = m_ErrCode;
                        MCESigTrace.error(m_className, methodName, 8, String.Format("<Error Code = {0}>", errCode.ToString()));
                        return null;
                    }
                }
                finally
                {
                    // The stream is closed in the finally block on both the early and the normal
                    // exits.
                    if (aMemStrm != null)
                        aMemStrm.Close();
                }
            }
            else if (signatureFormat == ESigXmlInfoData.SIGNATURE_FORMAT.ENVELOPING)
            {
                MCESigTrace.trace(m_className, methodName, 9, "Enveloping Sign Start");

                //署名対象のヘルパークラスを取得
                contentDoc = new XmlDocument();
                contentDoc.PreserveWhitespace = false;
                XmlNodeReader nodeReader = null;

                //署名対象のヘルパークラスを取得
                try {
                    try
                    {
                        // Loading through an XmlNodeReader gives contentDoc its own copy of the
                        // caller's element, so the caller's node is not moved into the signature.
                        nodeReader = new XmlNodeReader(xmlInfo.ContentElement);
                        contentDoc.Load(nodeReader);
                    }
                    catch (XmlException e)
                    {
                        // Enveloping content that cannot be read gets the same code as enveloped
                        // content that is not well-formed.
                        errCode = 1879052306;
                        MCESigTrace.error(m_className, methodName, 10, String.Format("<Error Code = {0}>XmlException:{1}", errCode.ToString(), e.Message));
                        return null;
                    }

                    // This helper has no document, because in the enveloping form the content
                    // lives inside an Object of the signature itself.
                    signedXml = new ESigSignedXml();
                    String objectId = xmlInfo.ObjectID;
                    if (objectId == null)
                    {
                        // Without a given ID, one is generated that does not clash with an
                        // existing Id in the content, so the "#id" reference resolves to this
                        // Object only.
                        objectId = CreateIDValue(OBJID_DEFAULT, contentDoc);
                        // A null here means the content could not be analysed, and CreateIDValue
                        // has left its code in m_ErrCode.
                        if (objectId == null)
                        {
                            errCode = m_ErrCode;
                            MCESigTrace.error(m_className, methodName, 11, String.Format("<Error Code = {0}>", errCode.ToString()));
                            return null;
                        }
                    }

                    MCESigTrace.trace(m_className, methodName, 0, String.Format("Enveloping Sign Object ID = {0}", objectId));
                    // The content Object's Id is kept so that the properties Object below cannot
                    // be given the same Id.
                    contentObjectId = objectId;
                    // CreateObject puts the top-level nodes of contentDoc under an Object with
                    // this Id.
                    DataObject dataObject = CreateObject(contentDoc, objectId);
                    signedXml.AddObject(dataObject);

                    // The reference points to the Object by fragment, so its Id must equal
                    // objectId exactly.
                    reference = CreateReference("#" + objectId, xmlInfo.Transforms, contentDoc, xmlInfo.Digest);
                    if (reference == null)
                    {
                        errCode = m_ErrCode;
                        MCESigTrace.error(m_className, methodName, 12, String.Format("<Error Code = {0}>", errCode.ToString()));
                        return null;
                    }
                }
                finally
                {
                    if (nodeReader != null)
                        nodeReader.Close();
                }
            }

            // The content reference is added first, so it is always the first Reference; VerifyXML
            // reads the URI of the first Reference to decide the content format.
            signedXml.AddReference(reference);

            //署名IDの設定
            String signatureId = xmlInfo.SignatureID;
            // A caller-given ID is set as given; with none, the Signature element has no Id unless
            // properties force one below.
            if (signatureId != null)
            {
                signedXml.Signature.Id = signatureId;
            }

            //署名プロパティの設定
            ESigSignaturePropertiesData signatureProperties = xmlInfo.SignatureProperties;
            // Properties are optional, and without them the signature has a single Reference.
            if (signatureProperties != null)
            {
                MCESigTrace.trace(m_className, methodName, 0, "SignatureProperties setting.");

                if (signatureId == null)
                {
                    // A signature ID is needed because every SignatureProperty names the signature
                    // through its Target attribute; one is generated only when the caller gave
                    // none.
                    signatureId = CreateIDValue(SIGID_DEFAULT, contentDoc);
                    if (signatureId == null)
                    {
                        errCode = m_ErrCode;
                        MCESigTrace.error(m_className, methodName, 13, String.Format("<Error Code = {0}>", errCode.ToString()));
                        return null;
                    }
                    signedXml.Signature.Id = signatureId;
                }

                // A caller-supplied ObjectID for the properties is used exactly as given.
                String objectId = signatureProperties.ObjectID;
                if (objectId == null)
                {
                    // For detached signatures contentDoc is null, so CreateIDValue returns the
                    // default name unchanged without checking for duplicates.
                    objectId = CreateIDValue(OBJID_DEFAULT, contentDoc);
                    // The properties Object must not take the Id already given to the content Object.
                    for (int addID = 1; objectId != null && objectId == contentObjectId; addID++)
                    {
                        // contentDoc is not changed by AddObject, so CreateIDValue can return
                        // "object" again after the content Object took it; the loop then tries
                        // "object1", "object2" and so on until the value differs from
                        // contentObjectId or a call fails.
                        objectId = CreateIDValue(OBJID_DEFAULT + addID.ToString(), contentDoc);
                    }
                    if (objectId == null)
                    {
                        errCode = m_ErrCode;
                        MCESigTrace.error(m_className, methodName, 14, String.Format("<Error Code = {0}>", errCode.ToString()));
                        return null;
                    }
                }

                MCESigTrace.trace(m_className, methodName, 0, String.Format("SignatureProperties Object ID = {0}", objectId));
                // The properties are built in a separate document whose single root is
                // SignatureProperties in the signature namespace.
                XmlDocument doc = new XmlDocument();
                XmlNode node = doc.CreateElement(SIGPROS_ELEMENT_NAME, NAMESPACE_SIGNATURE);
                doc.AppendChild(node);

                // Count is the number of caller elements, and each one gets its own
                // SignatureProperty wrapper.
                int count = signatureProperties.Count;
                MCESigTrace.trace(m_className, methodName, 0, String.Format("SignatureProperties Count = {0}", count.ToString()));
                // Each property element is wrapped in its own SignatureProperty whose Target is
                // the signature ID; with a count of zero an empty SignatureProperties element is
                // still signed.
                for (int i = 0; i < count; i++)
                {
                    XmlElement element = doc.CreateElement(SIGPRO_ELEMENT_NAME, NAMESPACE_SIGNATURE);
                    node.AppendChild(element);
                    try
                    {
                        // Signature.Id is set by now, either by the caller or by the generated
                        // value above, and Target gets the bare Id with no leading "#".
                        element.SetAttribute(TARGET_ATTRIBUTE_NAME, signedXml.Signature.Id);
                    }
                    catch (XmlException e)
                    {
                        errCode = MCESigException.SIG_OTHER;
                        MCESigTrace.error(m_className, methodName, 15, String.Format("<Error Code = {0}>XmlException:{1}", errCode.ToString(), e.Message));
                        return null;
                    }
                    catch (ArgumentException e)
                    {
                        errCode = MCESigException.SIG_OTHER;
                        MCESigTrace.error(m_className, methodName, 16, String.Format("<Error Code = {0}>ArgumentException:{1}", errCode.ToString(), e.Message));
                        return null;
                    }

                    //署名プロパティを構成する各要素の追加
                    XmlNode newNode = null;
                    try
                    {
                        // The caller's element belongs to another document, so it is deep-imported
                        // before being appended to this one.
                        newNode = doc.ImportNode(signatureProperties.GetElement(i), true);
                    }
                    catch (InvalidOperationException e)
                    {
                        // An element that cannot be imported stops signing with its own numeric
                        // code rather than SIG_OTHER.
                        errCode = 1879052303;
                        MCESigTrace.error(m_className, methodName, 17, String.Format("<Error Code = {0}>InvalidOperationException:{1}", errCode.ToString(), e.Message));
                        return null;
                    }

                    try
                    {
                        // Each imported element becomes the only child of its SignatureProperty.
                        element.AppendChild(newNode);

                    }
                    catch (InvalidOperationException e)
                    {
                        errCode = MCESigException.SIG_OTHER;
                        MCESigTrace.error(m_className, methodName, 18, String.Format("<Error Code = {0}>InvalidOperationException:{1}", errCode.ToString(), e.Message));
                        return null;
                    }
                    catch (ArgumentException e)
                    {
                        errCode = MCESigException.SIG_OTHER;
                        MCESigTrace.error(m_className, methodName, 19, String.Format("<Error Code = {0}>ArgumentException:{1}", errCode.ToString(), e.Message));
                        return null;
                    }
                    MCESigTrace.trace(m_className, methodName, 0, String.Format("Create SignatureProperty Element."));
                }

                // The properties Object holds the SignatureProperties root of the separate
                // document under the Id chosen above.
                DataObject dataObject = CreateObject(doc, objectId);
                signedXml.AddObject(dataObject);

                // The properties Object gets its own reference with no explicit transforms, so the
                // properties are covered by the signature as well.
                Reference aReference = CreateReference("#" + objectId, null, contentDoc, xmlInfo.Digest);
                if (aReference == null)
                {
                    errCode = m_ErrCode;
                    MCESigTrace.error(m_className, methodName, 20, String.Format("<Error Code = {0}>", errCode.ToString()));
                    return null;
                }

                // This Reference is added after the content Reference, so the content stays first,
                // which VerifyXML depends on.
                signedXml.AddReference(aReference);
            }

            //署名鍵の設定
            MCESigTrace.trace(m_className, methodName, 0, "SigningKey setting.");
            // The key is read before KeyInfo is built; a missing or failing key ends the method
            // with the code that GetSigningKey set.
            AsymmetricAlgorithm signingKey = GetSigningKey(xmlInfo.Certificate);
            if (signingKey == null)
            {
                errCode = m_ErrCode;
                MCESigTrace.error(m_className, methodName, 21, String.Format("<Error Code = {0}>", errCode.ToString()));
                return null;
            }
            // The key must be set before ComputeSignature, which signs SignedInfo with it.
            signedXml.SigningKey = signingKey;

            //証明書から復元したキーを持つKeyInfoクラスを作成
            MCESigTrace.trace(m_className, methodName, 0, "KeyInfo setting.");
            KeyInfo keyInfo = null;
            // Certificate cannot be null here because CheckXmlInfo rejects that case, so KeyInfo
            // always carries the X509 certificate.
            if (xmlInfo.Certificate != null)
            {
                keyInfo = CreateKeyInfo(xmlInfo.Certificate);
            }
            signedXml.KeyInfo = keyInfo;

            //署名の計算
            MCESigTrace.trace(m_className, methodName, 0, "Compute Signature.");
            // rsa-sha1 で計算する（SHA256/384/512 は後で書き換える）
            signedXml.SignedInfo.SignatureMethod = URI_SIGNATURE_ALGORITHM_RSA_SHA1;
            // ComputeSignature digests every Reference in the order added and then signs
            // SignedInfo with RSA-SHA1.
            try
            {
                signedXml.ComputeSignature();
            }
            catch (CryptographicException e)
            {
                errCode = MCESigException.SIG_E_XML_UNKNOWN;
                MCESigTrace.error(m_className, methodName, 22, String.Format("<Error Code = {0}>CryptographicException:{1}", errCode.ToString(), e.Message));
                return null;
            }
            catch (Exception e)
            {
                errCode = MCESigException.SIG_E_XML_UNKNOWN;
                MCESigTrace.error(m_className, methodName, 22, String.Format("<Error Code = {0}>CryptographicException:{1}", errCode.ToString(), e.Message));
                return null;
            }

            MCESigTrace.trace(m_className, methodName, 0, "Get SignatureData.");
            // GetXml returns the finished Signature element, which may still be changed below
            // before it is serialized.
            XmlElement xmlSignature = signedXml.GetXml();

            //アルゴリズムをSHA256，384，512で書き換えるための、小細工
            if (((xmlInfo.Signature == SIGNATURE_ALGORITHM_SHA256_RSA) ||
                (xmlInfo.Signature == SIGNATURE_ALGORITHM_SHA384_RSA) || (xmlInfo.Signature == SIGNATURE_ALGORITHM_SHA512_RSA)))
            {
                // For example, SIGNATURE_ALGORITHM_SHA256_RSA keeps the digests already computed,
                // but SignedInfo gets the rsa-sha256 method and a new SignatureValue; any other
                // Signature value keeps the RSA-SHA1 result.
                if (overwriteXmlSignature(xmlSignature, xmlInfo, signingKey, out errCode) != true)
                {
                    errCode = MCESigException.SIG_E_XML_UNKNOWN;
                    MCESigTrace.error(m_className, methodName, 23, String.Format("<Error Code = {0}>", errCode.ToString()));
                    return null;
                }
            }

            //書き換えたXMLSignature要素を元のXMLDocumentに追加する
            if (xmlInfo.SignatureFormat == ESigXmlInfoData.SIGNATURE_FORMAT.ENVELOPED)
            {
                // For enveloped signatures the signature element is imported and appended as the
                // last child of the content root, and the whole document is returned; the other
                // formats return only the Signature element.
                contentDoc.DocumentElement.AppendChild(contentDoc.ImportNode(xmlSignature, true));
                // The imported copy becomes the last child of the content root, and the bytes are
                // the UTF-8 text of the whole document.
                bytesSignedInfo = Encoding.UTF8.GetBytes(contentDoc.OuterXml);
            }
            else
            {
                // For detached and enveloping signatures only the Signature element is returned;
                // in the enveloping case it carries the content in its Object.
                bytesSignedInfo = Encoding.UTF8.GetBytes(xmlSignature.OuterXml);
            }

            //署名を取得した秘密鍵を破棄の指示を出す。
            if (xmlInfo.Certificate.IsJPKI == true)
            {
                // Only a JPKI key is cleared after signing, which releases the provider's hold on
                // that key; keys from other containers are left as they are.
                signingKey.Clear();
            }

            MCESigTrace.trace(m_className, methodName, 0, "exit");

            // These bytes belong to the caller, and nothing of them is kept in the instance.
            return bytesSignedInfo;

        }

        /// <summary>
        /// XML要素を上書きします。
        /// </summary>
        /// <param name="xmlSignature">XML要素。</param>
        /// <param name="xmlInfo">XML署名情報。</param>
        /// <param name="privateKey">秘密鍵。</param>
        /// <param name="errCode">エラーコード。</param>
        /// <returns>true=成功/false=失敗。</returns>
        bool overwriteXmlSignature(XmlElement xmlSignature, ESigXmlInfoData xmlInfo, AsymmetricAlgorithm privateKey, out long errCode)
        {
            // Changes the SignatureMethod of an already computed signature and signs SignedInfo
            // again: the new algorithm URI is written, SignedInfo is canonicalized with the method
            // it names, the bytes are signed with the requested hash, and SignatureValue is
            // replaced. Reference digests are not touched.
            string methodName = "overwriteXmlSignature";
            errCode = 0;

            // HASHオブジェクト取得
            object hash;
            string uri;
            // The hash object and the algorithm URI are chosen as a pair, so SHA-384 with RSA
            // gives HASH_SHA384 and URI_SIGNATURE_ALGORITHM_RSA_SHA384.
            if (xmlInfo.Signature == SIGNATURE_ALGORITHM_SHA256_RSA)
            {
                hash = HASH_SHA256;
                uri = URI_SIGNATURE_ALGORITHM_RSA_SHA256;
            }
            else if (xmlInfo.Signature == SIGNATURE_ALGORITHM_SHA384_RSA)
            {
                hash = HASH_SHA384;
                uri = URI_SIGNATURE_ALGORITHM_RSA_SHA384;
            }
            else if (xmlInfo.Signature == SIGNATURE_ALGORITHM_SHA512_RSA)
            {
                hash = HASH_SHA512;
                uri = URI_SIGNATURE_ALGORITHM_RSA_SHA512;
            }
            else
            {
                // SignXML calls this method only for the three values above, so from there this
                // branch is not reached.
                errCode = MCESigException.SIG_E_SIGNATURE;
                MCESigTrace.error(m_className, methodName, 1, String.Format("<Error Code = {0}>", m_ErrCode.ToString()));
                return false;
            }

            //アルゴリズム値の変更
            var element = (XmlElement)((XmlElement)xmlSignature.GetElementsByTagName(ELEMENT_SIGNEDINFO_NAME).Item(0)).GetElementsByTagName(ELEMENT_SIGNATUREMETHOD_NAME).Item(0);
            // Changing Algorithm makes the RSA-SHA1 SignatureValue no longer match SignedInfo,
            // which is why SignedInfo is signed again below.
            element.SetAttribute(ATTRIBUTE_ALGORITHM_NAME, uri);

            // Signatureで利用している CanonicalizationMethodを取得し、
            // 同じCanonicalizationで正規化を実施
            byte[] bSignedData = null;
            // SignedInfo is read after the Algorithm change, so the new method URI is part of the
            // bytes that get signed.
            var element2 = (XmlElement)xmlSignature.GetElementsByTagName(ELEMENT_SIGNEDINFO_NAME).Item(0);

            byte[] bPreparedSignedData = null;
            var memoryStream = new MemoryStream(Encoding.UTF8.GetBytes(element2.OuterXml));
            // SignedInfo is re-canonicalized with the same method named in the signature, because
            // a verifier canonicalizes with that method and the bytes signed here must match what
            // it computes.
            string cermeth = ((XmlElement)element2.GetElementsByTagName("CanonicalizationMethod").Item(0)).GetAttribute("Algorithm");

            if (cermeth == null || cermeth.Length == 0)
            {
                memoryStream.Read(bPreparedSignedData, 0, bPreparedSignedData.Length);

            }
            else
            {

                // The canonicalization URI is read from the signature itself rather than assumed.
                MCESigTrace.trace(m_className, methodName, 0, "正規化アルゴリズム : " + cermeth);
                // Only inclusive Canonical XML without comments is accepted; any other
                // canonicalization method fails with MCESigException.SIG_E_NO_TRANSFORM_MS_OR_ORA.
                if ("http://www.w3.org/TR/2001/REC-xml-c14n-20010315".Equals(cermeth))
                {
                    // XmlDsigC14NTransform performs inclusive canonicalization without comments,
                    // which matches the URI checked above.
                    var c14nTransform = new XmlDsigC14NTransform();
                    if (c14nTransform == null)
                    {
                        errCode = 1879052331;
                        MCESigTrace.error(m_className, methodName, 2, String.Format("<Error Code = {0}>", m_ErrCode.ToString()));
                        return false;
                    }

                    // The transform parses the serialized SignedInfo and writes its canonical form
                    // to the output stream read below.
                    c14nTransform.LoadInput(memoryStream);
                    var outputStream = (System.IO.Stream)c14nTransform.GetOutput(typeof(System.IO.Stream));
                    // The canonical output is read whole into a buffer sized from the stream
                    // length, so the full canonical SignedInfo is what gets signed.
                    bPreparedSignedData = new byte[outputStream.Length];
                    outputStream.Read(bPreparedSignedData, 0, bPreparedSignedData.Length);
                }
                else
                {
                    // Any other method, such as exclusive canonicalization or the with-comments
                    // variant, ends the rewrite with this code.
                    errCode = MCESigException.SIG_E_NO_TRANSFORM_MS_OR_ORA;
                    MCESigTrace.error(m_className, methodName, 3, String.Format("<Error Code = {0}>", m_ErrCode.ToString()));
                    return false;
                }
            }

            //署名値を算出
            // ハッシュオブジェクトは実行時に取得
            bSignedData = ((RSACryptoServiceProvider)privateKey).SignData(bPreparedSignedData, hash);

            //署名値の変更
            String signedDataBase64 = System.Convert.ToBase64String(bSignedData, 0, bSignedData.Length);
            ((XmlElement)xmlSignature.GetElementsByTagName(ELEMENT_SIGNATUREVALUE_NAME).Item(0)).InnerText = signedDataBase64;
            // The SignatureValue text is replaced with the Base64 of the new signature, and true
            // tells SignXML the rewrite succeeded.
            return true;
        }

        /// <summary>
        /// 署名情報のチェック処理を行います。
        /// </summary>
        /// <param name="xmlInfo">署名情報。</param>
        /// <returns>true=成功/false=失敗(m_ErrCodeにエラーコードが格納される)。</returns>
        bool CheckXmlInfo(ESigXmlInfoData xmlInfo)
        {
            // The checks run in a fixed order and stop at the first failure, leaving its code in
            // m_ErrCode; the digest and signature algorithm names are checked later, in
            // CreateReference and SignXML.
            String methodName = "checkXmlInfo";
            MCESigTrace.trace(m_className, methodName, 0, "enter");

            //署名形式のチェック
            if (xmlInfo.SignatureFormat == ESigXmlInfoData.SIGNATURE_FORMAT.NONE)
            {
                // NONE is the only format value rejected here, so SignXML then handles one of the
                // three real forms.
                m_ErrCode = 1879052314;
                MCESigTrace.error(m_className, methodName, 1, String.Format("<Error Code = {0}>", m_ErrCode.ToString()));
                return false;
            }

            //署名対象データのチェック
            MCESigTrace.trace(m_className, methodName, 0, "Signature target data check.");
            // One content source is enough here; which one is read depends on SignatureFormat, so
            // a format paired with a missing source fails further on.
            if (xmlInfo.ContentFile == null && xmlInfo.ContentData == null && xmlInfo.ContentElement == null)
            {
                m_ErrCode = MCESigException.SIG_E_WRONG_INPUT;
                MCESigTrace.error(m_className, methodName, 2, String.Format("<Error Code = {0}>", m_ErrCode.ToString()));
                return false;
            }

            //証明書をチェック
            MCESigTrace.trace(m_className, methodName, 0, "Certificate check.");
            if (xmlInfo.Certificate == null)
            {
                // A certificate is required in every form, because both the signing key and
                // KeyInfo come from it.
                m_ErrCode = MCESigException.SIG_E_NO_CERT;
                MCESigTrace.error(m_className, methodName, 3, String.Format("<Error Code = {0}>", m_ErrCode.ToString()));
                return false;
            }

            //Transformsのチェック
            MCESigTrace.trace(m_className, methodName, 0, "Transforms check.");
            // A null transform array is accepted and means that only implied transforms are used.
            ESigTransformData[] transforms = xmlInfo.Transforms;
            if (transforms != null)
            {
                for (int i = 0; i < transforms.Length; i++)
                {
                    // XPath and XSLT transforms need a parameter (the expression or the stylesheet
                    // source); null is rejected before any signing work is done.
                    if (transforms[i].Algorithm == ESigTransformData.TRANSFORM.XPATH)
                    {
                        if (transforms[i].AlgorithmParameter == null)
                        {
                            // Both XPath and XSLT use the same code for a missing parameter.
                            m_ErrCode = 1879052291;
                            MCESigTrace.error(m_className, methodName, 4, String.Format("<Error Code = {0}>", m_ErrCode.ToString()));
                            return false;
                        }
                    }
                    if (transforms[i].Algorithm == ESigTransformData.TRANSFORM.XSLT)
                    {
                        if (transforms[i].AlgorithmParameter == null)
                        {
                            m_ErrCode = 1879052291;
                            MCESigTrace.error(m_className, methodName, 5, String.Format("<Error Code = {0}>", m_ErrCode.ToString()));
                            return false;
                        }
                    }
                }
            }
            MCESigTrace.trace(m_className, methodName, 0, "exit");

            // Passing here does not ensure that the content source matching the format is present.
            return true;
        }

        /// <summary>
        /// 参照情報クラスを作成します。
        /// </summary>
        /// <param name="uri">URI情報</param>
        /// <param name="transforms">Transform情報</param>
        /// <param name="doc">XMLデータ</param>
        /// <param name="digest">ダイジェスト情報</param>
        /// <returns></returns>
        Reference CreateReference(String uri, ESigTransformData[] transforms, XmlDocument doc, String digest)
        {
            // The URI picks the kind of Reference: an empty one means the enveloped document, a
            // "#id" one an Object of this signature, and anything else an outside resource that is
            // opened here with XmlUrlResolver and read as a stream. Null is returned with
            // m_ErrCode set when the digest name is unknown or a transform needs a DOM that is
            // missing.
            String methodName = "CreateReference";
            MCESigTrace.trace(m_className, methodName, 0, "enter");

            //参照情報の作成（外部参照は SignedXml が解決しないため、内容を読んで渡す）
            Reference reference = (uri.Length == 0 || uri[0] == '#') ? new Reference()
                : new Reference((Stream)new XmlUrlResolver().GetEntity(new Uri(uri), null, typeof(Stream)));

            // 1) URI設定
            MCESigTrace.trace(m_className, methodName, 0, String.Format("URI setting. URI={0}", uri));
            // For a stream Reference the URI is still set, so the written Reference carries the
            // address that VerifyXML later reads.
            reference.Uri = uri;

            // 引数で指定された署名ダイジェストアルゴリズムを設定
            if (digest.Equals(DIGEST_ALGORITHM_SHA1))
            {
                // Digest names are matched by exact string equality, so DIGEST_ALGORITHM_SHA256
                // gives URI_DIGEST_ALGORITHM_SHA256 and any other spelling fails.
                reference.DigestMethod = URI_DIGEST_ALGORITHM_SHA1;
            }
            else if (digest.Equals(DIGEST_ALGORITHM_SHA256))
            {
                reference.DigestMethod = URI_DIGEST_ALGORITHM_SHA256;
            }
            else if (digest.Equals(DIGEST_ALGORITHM_SHA384))
            {
                reference.DigestMethod = URI_DIGEST_ALGORITHM_SHA384;
            }
            else if (digest.Equals(DIGEST_ALGORITHM_SHA512))
            {
                reference.DigestMethod = URI_DIGEST_ALGORITHM_SHA512;
            }
            else
            {
                // 引数で指定されたDigestが正しくない場合
                m_ErrCode = MCESigException.SIG_E_DIGEST;
                // An unknown digest name returns null without an error trace, and the caller
                // traces m_ErrCode instead.
                return null;
            }

            // 2) Transform設定
            MCESigTrace.trace(m_className, methodName, 0, "Transform setting.");
            // 2.1) 暗黙の設定（URIが空の場合は文書自身を対象としたXML電子署名と想定されるため、
            //                  Enveloped Signatureを設定）
            if (uri == "")
            {
                // The enveloped transform is added before any explicit transforms, so it runs
                // first.
                reference.AddTransform(new XmlDsigEnvelopedSignatureTransform());
            }

            // 2.2-2.7) 明示的な設定（配列で渡されたTransformを取得して設定）
            if (transforms != null)
            {
                // Transforms are added in the order they appear in the array, and that order is
                // the one the digest is computed with.
                for (int i = 0, count = transforms.Length; i < count; i++)
                {
                    // Each entry adds at most one transform, and an unknown value adds nothing.
                    ESigTransformData.TRANSFORM aTransform = transforms[i].Algorithm;
                    if (aTransform == ESigTransformData.TRANSFORM.CANONICALXML)
                    {
                        MCESigTrace.trace(m_className, methodName, 0, String.Format("Transform setting.(CanonicalXML.)"));

                        if (doc == null)
                        {
                            m_ErrCode = MCESigException.SIG_E_MULTI_NO_XML;
                            return null;
                        }
                        // Canonicalization needs parsed XML, so without a content DOM the whole
                        // Reference is rejected.
                        reference.AddTransform(new XmlDsigC14NTransform());
                    }
                    else if (aTransform == ESigTransformData.TRANSFORM.CANONICALXML_WITH_COMMENTS)
                    {
                        MCESigTrace.trace(m_className, methodName, 0, String.Format("Transform setting.(CanonicalXML with Comments.)"));

                        if (doc == null)
                        {
                            m_ErrCode = MCESigException.SIG_E_MULTI_NO_XML;
                            return null;
                        }
                        // This variant keeps comments in the digested bytes, whereas the one above
                        // removes them.
                        reference.AddTransform(new XmlDsigC14NWithCommentsTransform());
                    }
                    else if (aTransform == ESigTransformData.TRANSFORM.BASE64)
                    {
                        MCESigTrace.trace(m_className, methodName, 0, String.Format("Transform setting.(Base64.)"));

                        // Base64 decoding has no DOM check because it acts on text or octets
                        // rather than on an XML tree.
                        reference.AddTransform(new XmlDsigBase64Transform());
                    }
                    else if (aTransform == ESigTransformData.TRANSFORM.XPATH)
                    {
                        MCESigTrace.trace(m_className, methodName, 0, String.Format("Transform setting.(XPath.)"));

                        if (doc == null)
                        {
                            m_ErrCode = MCESigException.SIG_E_MULTI_NO_XML;
                            return null;
                        }
                        // A scratch document is needed only to create the XPath element that
                        // carries the expression.
                        XmlDocument aDoc = new XmlDocument();

                        // The expression is wrapped in an XPath element and loaded as the
                        // transform's inner XML, so it gets no namespace declarations of its own.
                        XmlElement xpathElement = aDoc.CreateElement("XPath");
                        xpathElement.InnerText = transforms[i].AlgorithmParameter;
                        XmlDsigXPathTransform xpathTransform = new XmlDsigXPathTransform();
                        // SelectNodes(".") yields a list holding just the XPath element, which is
                        // the form LoadInnerXml reads the expression from.
                        xpathTransform.LoadInnerXml(xpathElement.SelectNodes("."));
                        reference.AddTransform(xpathTransform);
                    }
                    else if (aTransform == ESigTransformData.TRANSFORM.XSLT)
                    {
                        MCESigTrace.trace(m_className, methodName, 0, String.Format("Transform setting.(XSLT.)"));

                        if (doc == null)
                        {
                            m_ErrCode = MCESigException.SIG_E_MULTI_NO_XML;
                            return null;
                        }
                        // The stylesheet is parsed into its own document before being handed to
                        // the transform.
                        XmlDocument aDoc = new XmlDocument();
                        XmlTextReader xmlReader = null;
                        try
                        {
                            try
                            {
                                // For XSLT the parameter is treated as a URI or path and loaded
                                // with its resolver disabled, so the stylesheet cannot pull in
                                // external resources.
                                xmlReader = new XmlTextReader(transforms[i].AlgorithmParameter);
                                xmlReader.XmlResolver = null;
                                aDoc.Load(xmlReader);
                            }
                            catch (XmlException e)
                            {
                                // Read and parse failures of the stylesheet share one code with a
                                // load failure of the transform below.
                                m_ErrCode = 1879052303;
                                MCESigTrace.error(m_className, methodName, 1, String.Format("<Error Code = {0}>XmlException:{1}", m_ErrCode.ToString(), e.Message));
                                return null;
                            }
                            catch (Exception e)
                            {
                                m_ErrCode = 1879052303;
                                MCESigTrace.error(m_className, methodName, 2, String.Format("<Error Code = {0}>XmlException:{1}", m_ErrCode.ToString(), e.Message));
                                return null;
                            }

                            XmlDsigXsltTransform xsltTransform = new XmlDsigXsltTransform();
                            try
                            {
                                // All top-level nodes of the stylesheet document are passed, with
                                // the stylesheet root among them.
                                xsltTransform.LoadInnerXml(aDoc.ChildNodes);
                            }
                            catch (CryptographicException e)
                            {
                                m_ErrCode = 1879052303;
                                MCESigTrace.error(m_className, methodName, 3, String.Format("<Error Code = {0}>CryptographicException:{1}", m_ErrCode.ToString(), e.Message));
                                return null;
                            }
                            // The XSLT transform takes its place in array order, the same as the
                            // other explicit transforms.
                            reference.AddTransform(xsltTransform);
                        }
                        finally
                        {
                            //リーダは利用できなくなります。
                            if (xmlReader != null)
                                xmlReader.Close();
                        }
                    }
                    else if (aTransform == ESigTransformData.TRANSFORM.ENVELOPED)
                    {
                        // Transformの自動追加で対応するため、指定があった場合は処理をスキップする
                        MCESigTrace.trace(m_className, methodName, 0, "Transform setting.(Enveloepd.)");
                    }
                }//End of ForEach(Loop)
            }//End of apply Transforms

            // The returned Reference has no DigestValue yet; that is computed later in
            // ComputeSignature.
            MCESigTrace.trace(m_className, methodName, 0, "exit");

            return reference;
        }

        /// <summary>
        /// 署名鍵を取得します。
        /// </summary>
        /// <param name="cert">署名鍵を取得する証明書情報。</param>
        /// <returns>Null参照=失敗/Null参照以外=成功。</returns>
        AsymmetricAlgorithm GetSigningKey(ESigCertData cert)
        {
            // Builds provider parameters from the certificate and opens its key container; null is
            // returned on failure, with m_ErrCode set when the provider throws.
            String methodName = "GetSigningKey";
            MCESigTrace.trace(m_className, methodName, 0, "enter");

            AsymmetricAlgorithm signingKey = null;

            MCESigTrace.trace(m_className, methodName, 0, "CSP Parameters setting.");
            // Each call creates new parameters, so no provider setting is carried between calls.
            CspParameters cspParam = new CspParameters();

            // National identity card keys always come from the default container of the card
            // provider as an RSA signature key; no container name from the certificate is used.
            if (cert.IsJPKI == true)
            {
                cspParam.KeyContainerName = null;
                cspParam.ProviderName = JPKI_PROV_NAME;
                cspParam.ProviderType = PROV_RSA_FULL;
                // The JPKI key is opened as the signature key of a full RSA provider.
                cspParam.KeyNumber = AT_SIGNATURE;
                cspParam.Flags = CspProviderFlags.UseDefaultKeyContainer;

                MCESigTrace.trace(m_className, methodName, 0, "(JPKI)Key algorithm is RSA.");
                try
                {
                    // Opening the provider can fail when the card provider or its key is
                    // unavailable, which gives the numeric code below.
                    signingKey = new RSACryptoServiceProvider(cspParam);
                }
                catch (CryptographicException e)
                {
                    m_ErrCode = 1879052307;
                    MCESigTrace.error(m_className, methodName, 1, String.Format("<Error Code = {0}>CryptographicException:{1}", m_ErrCode.ToString(), e.Message));

                    return null;
                }

            }
            else
            {
                // Other certificates name their own container, which is opened through the
                // enhanced RSA and AES provider.
                cspParam.KeyContainerName = cert.KeyContainerName;
                cspParam.ProviderName = MS_ENH_RSA_AES_PROV;
                cspParam.ProviderType = PROV_RSA_AES;
                // The key number comes from the certificate, so the same container can supply
                // either its signature or its exchange key.
                cspParam.KeyNumber = cert.KeySpec;
                // Without the machine-key flag the key container is looked up in the user key
                // store.
                if (cert.IsMachineKeyset == true)
                {
                    // Setting Flags here replaces any other flags, so only the machine store flag
                    // is set.
                    cspParam.Flags = CspProviderFlags.UseMachineKeyStore;
                }
                // Any key algorithm other than RSA or DSA leaves signingKey null with m_ErrCode
                // unchanged, so SignXML reports whatever code was stored last.
                if (cert.GetKeyAlgorithm() == OID_RSA)
                {
                    // The key algorithm is compared as a string with the RSA identifier.
                    MCESigTrace.trace(m_className, methodName, 0, "Key algorithm is RSA.");
                    try
                    {
                        signingKey = new System.Security.Cryptography.RSACryptoServiceProvider(cspParam);
                    }
                    catch (CryptographicException e)
                    {
                        m_ErrCode = 1879052307;
                        MCESigTrace.error(m_className, methodName, 1, String.Format("<Error Code = {0}>CryptographicException:{1}", m_ErrCode.ToString(), e.Message));
                        return null;
                    }
                }
                else if (cert.GetKeyAlgorithm() == OID_DSA)
                {
                    MCESigTrace.trace(m_className, methodName, 0, "Key algorithm is DSA.");
                    try
                    {
                        // Every exception from opening a DSA provider is caught, whereas the RSA
                        // branch catches only CryptographicException.
                        signingKey = new System.Security.Cryptography.DSACryptoServiceProvider(cspParam);
                    }
                    catch (Exception e)
                    {
                        m_ErrCode = 1879052307;
                        MCESigTrace.error(m_className, methodName, 2, String.Format("<Error Code = {0}>Exception:{1}", m_ErrCode.ToString(), e.Message));
                        return null;
                    }
                }
            }

            MCESigTrace.trace(m_className, methodName, 0, "exit");
            // The caller owns the returned provider and decides whether to clear it.
            return signingKey;

        }

        /// <summary>
        /// 証明書からKeyInfoを作成します。
        /// </summary>
        /// <param name="cert">KeyInfoに設定する証明書情報。</param>
        /// <returns>KeyInfo。</returns>
        KeyInfo CreateKeyInfo(ESigCertData cert)
        {
            // KeyInfo is built from the certificate's raw bytes, so the signature carries the
            // certificate alongside the signature value.
            String methodName = "CreateKeyInfo";
            MCESigTrace.trace(m_className, methodName, 0, "enter");

            KeyInfo keyInfo = new KeyInfo();

            // Only the certificate itself goes into KeyInfo; no chain is added.
            X509Certificate cert509 = new X509Certificate(cert.GetRawCertData());
            // KeyInfoX509Data writes the certificate in X509Data form, which VerifyXML later uses
            // to match a certificate to a key.
            keyInfo.AddClause(new KeyInfoX509Data(cert509));

            MCESigTrace.trace(m_className, methodName, 0, "exit");
            return keyInfo;
        }

        /// <summary>
        /// 重複しないId属性値を作成します。
        /// </summary>
        /// <param name="idValue">XMLのId属性に付加したい値。</param>
        /// <param name="doc">XML要素。</param>
        /// <returns>付与する値。</returns>
        string CreateIDValue(string idValue, XmlDocument doc)
        {
            // Returns idValue, or idValue with a number appended, so that no Id attribute in doc
            // already holds it; null means the analysis failed and m_ErrCode holds the reason.
            String methodName = "CreateIDValue";
            MCESigTrace.trace(m_className, methodName, 0, "enter");

            //変数の定義
            String id = idValue;
            // Numbering starts at 1, so the first value tried after the bare base name is base
            // plus "1".
            int addID = 1;

            // With no document there is nothing to compare against, so the base value is returned
            // as it is.
            if (doc == null)
            {
                return id;
            }

            ESigXmlAnalyzer analyzer = null;
            try
            {
                // The analyzer is built over the whole document so that Id attributes anywhere in
                // it are compared.
                analyzer = new ESigXmlAnalyzer(doc);
            }
            catch (XmlException e)
            {
                m_ErrCode = 1879052315;
                MCESigTrace.error(m_className, methodName, 1, String.Format("<Error Code = {0}>XmlException:{1}", m_ErrCode.ToString(), e.Message));
                return null;
            }

            //Miss衝突をさけるため、既存の属性と照合して重複が
            //なければ使用し、重複があった場合は番号を加えて使用する。
            try
            {
                // The ID gets the next number until it is unique: "object", then "object1",
                // "object2", and so on, checked against the Id attributes already in the document.
                while (analyzer.CheckAttributeID(id))
                {
                    // Each try starts again from the base name, so the values go "object1",
                    // "object2" and never become "object12" by piling up numbers.
                    id = idValue + addID.ToString();
                    addID += 1;
                }
            }
            catch (NullReferenceException e)
            {
                // A null reference during the check is turned into SIG_OTHER rather than passed to
                // the caller.
                m_ErrCode = MCESigException.SIG_OTHER;
                MCESigTrace.error(m_className, methodName, 2, String.Format("<Error Code = {0}>NullReferenceException:{1}", m_ErrCode.ToString(), e.Message));
                return null;
            }

            MCESigTrace.trace(m_className, methodName, 0, "exit");
            // The value is only checked, not reserved: two calls on an unchanged document return
            // the same Id.
            return id;
        }

        /// <summary>
        /// DataObject要素を作成します。
        /// </summary>
        /// <param name="doc">XML要素。</param>
        /// <param name="id">DataObjectのId。</param>
        /// <returns>DataObject要素。</returns>
        DataObject CreateObject(XmlDocument doc, String id)
        {
            // Wraps a document's nodes in a DataObject that SignXML adds to the signature as an
            // Object element.
            String methodName = "CreateObject";
            MCESigTrace.trace(m_className, methodName, 0, "enter");

            DataObject dataObject = new DataObject();
            // The Object holds the document's top-level nodes, which for a loaded content document
            // means the root element along with any comments or processing instructions at top
            // level.
            dataObject.Data = doc.ChildNodes;
            // This Id is what the "#id" URI of the matching Reference points to, so the two must
            // agree.
            dataObject.Id = id;
            MCESigTrace.trace(m_className, methodName, 0, "exit");

            return dataObject;
        }

        /// <summary>
        /// 指定された条件を基に XML の検証処理を実行し、署名関連情報を返します。
        /// </summary>
        /// <param name="signatureFile">署名ファイル絶対パス文字列。</param>
        /// <param name="orderNum">同一ファイルに署名が複数存在する際の署名順。</param>
        /// <param name="cert">署名に使用した証明書。</param>
        /// <param name="errCode">エラーコード。</param>
        /// <returns>署名情報。</returns>
        public ESigXmlInfoData VerifyXML(String signatureFile, int orderNum, out MCESigCert cert, out long errCode)
        {
            // Reads the signature file, picks the signature at orderNum, checks it, and returns
            // what it signed together with the certificate; on any failure null is returned, cert
            // stays null and errCode holds the reason.
            String methodName = "VerifyXML";
            MCESigTrace.trace(m_className, methodName, 0, "enter");

            //変数の初期化
            errCode = 0;
            // cert is set only at the end, so every early return leaves it null.
            cert = null;
            ESigXmlInfoData retInfo = null;

            //署名ファイルチェック
            if (signatureFile == null)
            {
                // A null path gets the same code as an invalid path below.
                errCode = MCESigException.SIG_E_NO_SIGXML_FILE;
                MCESigTrace.error(m_className, methodName, 1, String.Format("<Error Code = {0}>", errCode.ToString()));
                return null;
            }

            //署名データの読込
            MCESigTrace.trace(m_className, methodName, 0, "Signature Data Reading.");
            FileStream fs = null;
            XmlDocument doc;
            ESigSignedXml signedXmlHelper;
            XmlNode signatureElement;
            Boolean res = false;

            try
            {
                // The file is opened read-only, and each failure to open it maps to its own code.
                fs = new FileStream(signatureFile, FileMode.Open, FileAccess.Read);
            }
            catch (ArgumentException e)
            {
                errCode = MCESigException.SIG_E_NO_SIGXML_FILE;
                MCESigTrace.error(m_className, methodName, 2, String.Format("<Error Code = {0}>ArgumentException:{1}", errCode.ToString(), e.Message));
                return null;
            }
            catch (SecurityException e)
            {
                errCode = MCESigException.SIG_E_NO_ACCESS_SIGXML_FILE;
                MCESigTrace.error(m_className, methodName, 3, String.Format("<Error Code = {0}>SecurityException:{1}", errCode.ToString(), e.Message));
                return null;
            }
            catch (FileNotFoundException e)
            {
                // A missing file gets its own code, while a missing directory shares the code used
                // for a bad path.
                errCode = MCESigException.SIG_E_SIGXML_FILE_NON_EXIST;
                MCESigTrace.error(m_className, methodName, 4, String.Format("<Error Code = {0}>FileNotFoundException:{1}", errCode.ToString(), e.Message));
                return null;
            }
            catch (DirectoryNotFoundException e)
            {
                errCode = MCESigException.SIG_E_NO_SIGXML_FILE;
                MCESigTrace.error(m_className, methodName, 5, String.Format("<Error Code = {0}>DirectoryNotFoundException:{1}", errCode.ToString(), e.Message));
                return null;
            }
            catch (PathTooLongException e)
            {
                errCode = MCESigException.SIG_E_PATH_LONG_SIGXML_FILE;
                MCESigTrace.error(m_className, methodName, 6, String.Format("<Error Code = {0}>PathTooLongException:{1}", errCode.ToString(), e.Message));
                return null;
            }

            // Whitespace is kept because it is part of the signed content, and dropping it would
            // change the bytes that are digested and canonicalized.
            doc = new XmlDocument();
            //空白、改行を保持する
            doc.PreserveWhitespace = true;
            // With no resolver on the document, loading does not fetch external DTDs or entities.
            doc.XmlResolver = null;
            try
            {
                //署名ファイルのあるディレクトリ(絶対パス)を指定して、そのディレクトリ
                //内のXML署名ファイルを検証できるようにしてみた。
                var str = Path.GetDirectoryName(signatureFile);
                if (str != null)
                {
                    MCESigTrace.info(m_className, methodName, 99, "<current_dir = " + str + ">");
                    //XML読込時にこのディレクトリからの相対パスで
                    //記述されたURIをもったXMLも取り込むことが出来るようにする。
                    XmlReader reader = XmlReader.Create(fs, null, str);
                    doc.Load(reader);
                }
                else
                {
                    MCESigTrace.info(m_className, methodName, 99, "<current_dir = null>");
                    // Without a directory the file is loaded directly and gets no base URI.
                    doc.Load(fs);
                }
            }
            catch (XmlException e)
            {
                errCode = 1879052308;
                MCESigTrace.error(m_className, methodName, 7, String.Format("<Error Code = {0}>XmlException:{1}", errCode.ToString(), e.Message));
                // The stream is closed on this failure path too, before returning.
                fs.Close();
                return null;
            }
            try
            {
                // Closing after a successful load can still fail, and that gets its own code.
                fs.Close();
            }
            catch (IOException e)
            {
                errCode = 1879052317;
                MCESigTrace.error(m_className, methodName, 8, String.Format("<Error Code = {0}>IOException:{1}", errCode.ToString(), e.Message));
                return null;
            }

            //署名検証用のクラスにデータを読み込ませる
            signedXmlHelper = new ESigSignedXml(doc);
            //対象署名情報の取得
            MCESigTrace.trace(m_className, methodName, 0, "Get Signature Element.");
            // orderNum counts from 1 in document order; 0 or a value past the last signature gives
            // null and error 1879052309.
            signatureElement = doc.GetElementsByTagName(ELEMENT_SIGNATURE_NAME, NAMESPACE_SIGNATURE).Item(orderNum - 1);
            if (signatureElement == null)
            {
                errCode = 1879052309;
                MCESigTrace.error(m_className, methodName, 9, String.Format("<Error Code = {0}>", errCode.ToString()));
                return null;
            }
            try
            {
                // LoadXml parses the chosen Signature element into the helper; a structure it
                // cannot read gives a cryptographic error with its own code.
                signedXmlHelper.LoadXml((XmlElement)signatureElement);
            }
            catch (CryptographicException e)
            {
                errCode = 1879052310;
                MCESigTrace.error(m_className, methodName, 10, String.Format("<Error Code = {0}>XmlException:{1}", errCode.ToString(), e.Message));
                return null;
            }
            catch (Exception e)
            {
                errCode = MCESigException.SIG_OTHER;
                MCESigTrace.error(m_className, methodName, 11, String.Format("<Error Code = {0}>Exception:{1}", errCode.ToString(), e.Message));
                return null;
            }

            //全キーを対象に検証を行なう
            MCESigTrace.trace(m_className, methodName, 0, "Check Signature.");
            res = false;
            AsymmetricAlgorithm[] keyList = null;
            try
            {
                // The public keys come from the signature's KeyInfo, and a failure there passes
                // the exception's own message code on.
                keyList = signedXmlHelper.GetPublicKeys();
            }
            catch (ESigSignException e)
            {
                errCode = e.MessageCode;
                MCESigTrace.error(m_className, methodName, 12, String.Format("<Error Code = {0}>Exception:{1}", errCode.ToString(), e.Message));
                return null;
            }
            // The key that verifies is kept, so the returned certificate can be matched to it
            // later.
            AsymmetricAlgorithm signaturePublicKey = null;
            String exceptionMessage = null;

            // Verification is done once for each public key found, stopping at the first success;
            // the key that succeeded is later used to pick the returned certificate.
            foreach (AsymmetricAlgorithm key in keyList)
            {
                try
                {
                    ESigCertData retCert = null;

                    // A signature value failure returns right away rather than trying the next
                    // key; only a CryptographicException lets the loop go on to the next key.
                    res = VerifySignatureValue(signedXmlHelper, orderNum, out errCode, out retCert);
                    if (res == false)
                    {
                        // A signature value failure ends the call at once, and any other failed
                        // check becomes a reference failure.
                        if (errCode == MCESigException.SIG_E_SIR_VERIFY_SIGNATURE)
                        {
                            MCESigTrace.error(m_className, methodName, 20, String.Format("<Error Code = {0}>", errCode.ToString()));
                            return null;

                        }
                        else
                        {
                            errCode = MCESigException.SIG_E_SIR_VERIFY_REFERENCE;
                            MCESigTrace.error(m_className, methodName, 21, String.Format("<Error Code = {0}>", errCode.ToString()));
                            return null;
                        }
                    }

                    // 署名対象のデータが《外部ファイル》（検証元ファイルのパスが必要）
                    // 署名対象のデータが《**内包**ファイル》かつ《外部参照》
                    String signPath = Path.GetDirectoryName(signatureFile);
                    ESigContentData[] retContents = null;
                    // References are checked against paths relative to the signature file's
                    // directory, for detached content and for outside references.
                    res = VerifyReference(doc, signedXmlHelper, signPath, orderNum, out errCode, out retContents);
                }
                catch (CryptographicException e)
                {
                    // 例外情報を保持しておく
                    errCode = MCESigException.SIG_E_SIR_VERIFY_SIGNATURE;
                    // Only the message of the last cryptographic exception is kept for the trace.
                    exceptionMessage = e.Message;
                    res = false;
                }

                if (res == true)
                {// true=成功=処理を抜ける
                    // The loop ends at the first key for which both checks succeed.
                    signaturePublicKey = key;
                    break;
                }
            }
            // After every key has failed, a cryptographic exception is reported with its message;
            // any other failure becomes MCESigException.SIG_E_SIR_VERIFY_REFERENCE.
            if (res == false)
            {// false=失敗
                if (errCode == MCESigException.SIG_E_SIR_VERIFY_SIGNATURE)
                {
                    MCESigTrace.error(m_className, methodName, 13, String.Format("<Error Code = {0}>CryptographicException:{1}", errCode.ToString(), exceptionMessage));
                    return null;
                }
                else
                {
                    errCode = MCESigException.SIG_E_SIR_VERIFY_REFERENCE;
                    MCESigTrace.error(m_className, methodName, 14, String.Format("<Error Code = {0}>", errCode.ToString()));
                    return null;
                }
            }

            //署名データ情報の取得
            //署名内容処理部分
            MCESigTrace.trace(m_className, methodName, 0, "Get Signature Data Information (Content Data).");
            // From here on the signature has verified, and the result is built only for reporting.
            retInfo = new ESigXmlInfoData();
            //XPath関連の操作を行うため、ESigXmlAnalyzer クラスで署名要素を解析する
            ESigXmlAnalyzer signatureAnalyzer = null;
            try
            {
                // The analyzer works over this signature's XML only, so references and properties
                // of other signatures in the file are not read.
                signatureAnalyzer = new ESigXmlAnalyzer(signedXmlHelper.GetXml());
            }
            catch (XmlException e)
            {
                errCode = MCESigException.SIG_E_DIGITAL_SIG_SYNTAX;
                MCESigTrace.error(m_className, methodName, 15, String.Format("<Error Code = {0}>XmlException:{1}", errCode.ToString(), e.Message));
                return null;
            }
            // The values come in document order, so uri[0] is the content Reference that SignXML
            // adds first.
            String[] uri = signatureAnalyzer.GetAttributeValue(ELEMENT_REFERENCE_NAME, NAMESPACE_SIGNATURE, ATTRIBUTE_URI_NAME);
            // Only the first Reference decides the content kind: empty means enveloped, a fragment
            // means an Object inside the signature, and anything else is taken as a detached URI.
            String signUri = uri[0];
            if (signUri.Equals(""))
            {
                // 署名対象データが署名を内包するXML文書
                XmlDocument valueDoc = (XmlDocument)doc.Clone();
                // The same orderNum selects the same Signature element in the clone as in the
                // original.
                XmlNode deleteSignatureNode = valueDoc.GetElementsByTagName(ELEMENT_SIGNATURE_NAME, NAMESPACE_SIGNATURE).Item(orderNum - 1);
                if (deleteSignatureNode == null)
                {
                    errCode = 1879052309;
                    MCESigTrace.error(m_className, methodName, 9, String.Format("<Error Code = {0}>", errCode.ToString()));
                    return null;
                }

                try
                {
                    // With the signature removed, the returned bytes are the content as it was
                    // before signing, serialized again from the DOM.
                    deleteSignatureNode.ParentNode.RemoveChild(deleteSignatureNode);
                }
                catch (ArgumentException e)
                {
                    errCode = 1879052312;
                    MCESigTrace.error(m_className, methodName, 16, String.Format("<Error Code = {0}>ArgumentException:{1}", errCode.ToString(), e.Message));
                    return null;
                }
                // The UTF-8 text of the content is returned as enveloped data.
                retInfo.SetEnvelopedInfo(Encoding.UTF8.GetBytes(valueDoc.OuterXml), null, null);

            }
            else if (signUri.IndexOf("#") != -1)
            {
                // 署名対象データが《内包ファイル》かつ《自機内参照》
                String targetID = signUri.Substring(signUri.IndexOf("#") + 1);

                // The Object is searched among this signature's elements by its Id attribute.
                XmlElement[] contentElement = signatureAnalyzer.GetElementByAttriValue(OBJECT_ELEMENT_NAME, NAMESPACE_SIGNATURE, ATTRIBUTE_ID, targetID);
                if (contentElement == null)
                {
                    errCode = 1879052312;
                    MCESigTrace.error(m_className, methodName, 17, String.Format("<Error Code = {0}>", errCode.ToString()));
                    return null;
                }

                // The enveloped element is taken as the Object's first child element; a comment or
                // other node before it is skipped.
                XmlElement valueElement = contentElement[0].SelectSingleNode("*") as XmlElement;
                if (valueElement == null)
                {
                    errCode = 1879052312;
                    MCESigTrace.error(m_className, methodName, 17, String.Format("<Error Code = {0}>", errCode.ToString()));
                    return null;
                }
                // The returned element comes from the signature document, not a separate copy.
                retInfo.SetEnvelopingInfo(valueElement, null, null);

            }
            else
            {

                // 署名対象データが《外部ファイル》
                retInfo.SetDetachedInfo(signUri, null, null);
            }

            MCESigTrace.trace(m_className, methodName, 0, "Get Signature Data Information (Signature Properties).");
            XmlNodeList signaturePropertiesCollection;
            // Properties are read from every SignatureProperties element in this signature,
            // whether or not one of its References covers them.
            signaturePropertiesCollection = signatureAnalyzer.GetElementsByTagName(SIGPROS_ELEMENT_NAME, NAMESPACE_SIGNATURE);
            if ((!(signaturePropertiesCollection == null)) && signaturePropertiesCollection.Count > 0)
            {
                ESigSignaturePropertiesData signatureProperties = new ESigSignaturePropertiesData();
                // The properties of every SignatureProperties element in the signature are merged
                // in document order into one flat list.
                for (int i = 0; i < signaturePropertiesCollection.Count; i++)
                {
                    // GetElementsByTagName searches all descendants, so nested SignatureProperty
                    // elements are found as well.
                    XmlNodeList signaturePropertyCollection = ((XmlElement)signaturePropertiesCollection.Item(i)).GetElementsByTagName(SIGPRO_ELEMENT_NAME, NAMESPACE_SIGNATURE);
                    if ((!(signaturePropertyCollection == null)) && signaturePropertyCollection.Count > 0)
                    {
                        for (int k = 0; k < signaturePropertyCollection.Count; k++)
                        {
                            // Only the direct children of each SignatureProperty are taken as
                            // property elements.
                            XmlNodeList signaturePropertyElementCollection = signaturePropertyCollection.Item(k).ChildNodes;
                            if ((!(signaturePropertyElementCollection == null)) && signaturePropertyElementCollection.Count > 0)
                            {
                                for (int j = 0; j < signaturePropertyElementCollection.Count; j++)
                                {
                                    // Only element children of a SignatureProperty are taken;
                                    // comments and other nodes among them are skipped.
                                    XmlElement element = signaturePropertyElementCollection.Item(j) as XmlElement;
                                    if (element != null)
                                        signatureProperties.AddElement(element);
                                }
                            }
                        }
                    }
                }
                // SignatureProperties is set only when at least one SignatureProperties element
                // was found, and otherwise it is left as it was.
                retInfo.SignatureProperties = signatureProperties;
            }

            //署名データ情報の取得(証明書)
            MCESigTrace.trace(m_className, methodName, 0, "Get Signature Data Information (Certificate).");
            X509Certificate tempCert = null;
            try
            {
                // The certificate that is returned is the one matching the key that verified the
                // signature, not simply the first one in KeyInfo.
                tempCert = signedXmlHelper.GetCertificateDataByKey(signaturePublicKey);
            }
            catch (ESigSignException e)
            {
                errCode = e.MessageCode;
                MCESigTrace.error(m_className, methodName, 18, String.Format("<Error Code = {0}>", errCode.ToString()));
                return null;
            }
            if (tempCert == null)
            {
                // No matching certificate gives its own code even though the signature verified.
                errCode = 1879052313;
                MCESigTrace.error(m_className, methodName, 19, String.Format("<Error Code = {0}>", errCode.ToString()));
                return null;
            }
            MCESigCert aCert = new MCESigCert();
            // The certificate is handed over as its raw encoded bytes together with their length.
            aCert.setData(tempCert.GetRawCertData(), tempCert.GetRawCertData().Length);
            cert = aCert;

        MCESigTrace.trace(m_className, methodName, 0, "exit");
            // On success errCode still holds the value set by the last check in the key loop.
            return retInfo;
        }
    }
}
