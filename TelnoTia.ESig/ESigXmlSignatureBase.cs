/*
 * Verifies XML signatures held in an ESigSignedXml. VerifySignatureValue canonicalizes the
 * SignedInfo element, hashes it with the algorithm named by SignatureMethod, and tries each public
 * key in turn with RSA PKCS#1 until one verifies; it then returns that key's certificate.
 * VerifyReference walks each Reference and rebuilds the referenced bytes: the whole document minus
 * the Signature for an empty URI, an element found by Id for a fragment URI, or a file or web
 * resource otherwise. It runs those bytes through the TransformXMLData overloads and compares
 * their digest with the stored DigestValue, collecting content descriptions as it goes. GetFile
 * and SearchElement serve that reference path, and the methods report failure through a false or
 * null return plus a numeric errCode, tracing through MCESigTrace under trace_classname.
 */
using System;
using System.Xml;
using System.IO;
using System.Net;
using System.Security;
using System.Text;
using System.Collections;
using System.Web;
using System.Security.Cryptography;
using System.Security.Cryptography.Xml;
using System.Security.Cryptography.X509Certificates;
using eSiglib;

namespace TelnoTia.ESig
{

    // 電子署名XMLのXML署名の基底クラス
    public class ESigXmlSignatureBase
    {

        // CSP(Cryptographic Service Provider)プロバイダタイプの宣言
        public static int	PROV_RSA_FULL = 1;
        /// <summary>
        /// These are CryptoAPI provider-type values (PROV_RSA_FULL is 1, PROV_RSA_AES is 24); like
        /// the provider names below, they are public static and not readonly, so any caller can
        /// reassign them.
        /// </summary>
        public static int	PROV_RSA_AES = 24;

        // プロパイダ名の宣言
        public static string JPKI_PROV_NAME = "JPKI Crypto Service Provider";
        /// <summary>
        /// CryptoAPI provider name string for the enhanced RSA and AES provider; nothing in this
        /// class reads it.
        /// </summary>
        public static string	MS_ENH_RSA_AES_PROV = "Microsoft Enhanced RSA and AES Cryptographic Provider";

        // ハッシュアルゴリズム(フォーマット型)の宣言
        static protected string HASH_SHA1 = "SHA1";
        /// <summary>
        /// These short names, together with HASH_SHA1 above, are what VerifySignatureValue passes
        /// to RSAPKCS1SignatureDeformatter.SetHashAlgorithm, which resolves them by name to the
        /// hash OID.
        /// </summary>
        static protected string HASH_SHA256 = "SHA256";
        static protected string HASH_SHA384 = "SHA384";
        static protected string HASH_SHA512 = "SHA512";

        // ハッシュアルゴリズム(URL型)の宣言
        static protected string DIGEST_ALGORITHM_SHA1 = HASH_SHA1;
        /// <summary>
        /// Each DIGEST_ALGORITHM_* field is initialized from the matching HASH_* field, so it holds
        /// a short name such as "SHA256", not a URI. Static initializers run in text order, so
        /// these must stay below the HASH_* fields or they would be null; the digest URIs
        /// themselves are the URI_DIGEST_ALGORITHM_* fields.
        /// </summary>
        static protected string DIGEST_ALGORITHM_SHA256 = HASH_SHA256;
        static protected string DIGEST_ALGORITHM_SHA384 = HASH_SHA384;
        static protected string DIGEST_ALGORITHM_SHA512 = HASH_SHA512;

        // 秘密鍵暗号アルゴリズムの宣言
        static protected string SIGNATURE_ALGORITHM_SHA1_RSA = "SHA1withRSA";
        /// <summary>
        /// These names use the "HASHwithRSA" form; signature checks in this class compare only
        /// against the URI_SIGNATURE_ALGORITHM_* values and a literal.
        /// </summary>
        static protected string SIGNATURE_ALGORITHM_SHA256_RSA = "SHA256withRSA";
        static protected string SIGNATURE_ALGORITHM_SHA384_RSA = "SHA384withRSA";
        static protected string SIGNATURE_ALGORITHM_SHA512_RSA = "SHA512withRSA";

        // XML属性要素名文字列の宣言
        static protected string ATTRIBUTE_NAMESPACE_NAME 	= "xmlns";
        /// <summary>
        /// SearchElement does its own Id match against four spellings and does not read
        /// ATTRIBUTE_ID.
        /// </summary>
        static protected string ATTRIBUTE_ID 				= "Id";
        static protected string ATTRIBUTE_URI_NAME 			= "URI";
        static protected string ATTRIBUTE_ALGORITHM_NAME 	= "Algorithm";

        // XML署名要素名文字列の宣言
        static protected string ELEMENT_SIGNATURE_NAME 			= "Signature";
        /// <summary>
        /// VerifyReference pairs this namespace with ELEMENT_SIGNATURE_NAME to find the Signature
        /// element to strip for an empty URI; a Signature element in any other namespace is not
        /// counted.
        /// </summary>
        static protected string NAMESPACE_SIGNATURE				= "http://www.w3.org/2000/09/xmldsig#";
        static protected string ELEMENT_SIGNATUREVALUE_NAME 	= "SignatureValue";
        static protected string ELEMENT_REFERENCE_NAME 			= "Reference";
        static protected string ELEMENT_TRANSFORMS_NAME 		= "Transforms";
        static protected string ELEMENT_TRANSFORM_NAME 			= "Transform";
        static protected string ELEMENT_DIGESTMETHOD_NAME 		= "DigestMethod";
        static protected string ELEMENT_DIGESTVALUE_NAME 		= "DigestValue";
        static protected string ELEMENT_SIGNEDINFO_NAME 		= "SignedInfo";
        static protected string ELEMENT_CANONICALIZATIONMETHOD_NAME 	= "CanonicalizationMethod";
        static protected string ELEMENT_SIGNATUREMETHOD_NAME 			= "SignatureMethod";
        static protected string ELEMENT_KEYINFO_NAME 					= "KeyInfo";
        static protected string ELEMENT_KEYVALUE_NAME 					= "KeyValue";
        static protected string ELEMENT_RSA_KEYVALUE_NAME 	= "RSAKeyValue";
        static protected string ELEMENT_MODULUS_NAME 		= "Modulus";
        static protected string ELEMENT_EXPONENT_NAME 		= "Exponent";
        static protected string ELEMENT_X509DATA_NAME 		= "X509Data";
        static protected string ELEMENT_X509CERTIFICATE_NAME 	= "X509Certificate";

        // 変換アルゴリズムURI文字列の宣言
        static protected string URI_ENVELOPED_TRANSFORM 	= "http://www.w3.org/2000/09/xmldsig#enveloped-signature";
        /// <summary>
        /// Inclusive C14N without comments. VerifySignatureValue accepts only this exact string as
        /// CanonicalizationMethod, so any other non-empty method, such as C14N with comments, ends
        /// with SIG_E_NO_TRANSFORM_MS_OR_ORA.
        /// </summary>
        static protected string URI_CANONICAL_TRANSFORM 	= "http://www.w3.org/TR/2001/REC-xml-c14n-20010315";

        // ダイジェストアルゴリズムURI文字列の宣言
        static protected string URI_DIGEST_ALGORITHM_SHA1 = "http://www.w3.org/2000/09/xmldsig#sha1";
        /// <summary>
        /// VerifyReference matches DigestMethod by exact string equality against these three fields
        /// and against a literal equal to URI_DIGEST_ALGORITHM_SHA1.
        /// </summary>
        static protected string URI_DIGEST_ALGORITHM_SHA256 = "http://www.w3.org/2001/04/xmlenc#sha256";
        static protected string URI_DIGEST_ALGORITHM_SHA384 = "http://www.w3.org/2001/04/xmldsig-more#sha384";
        static protected string URI_DIGEST_ALGORITHM_SHA512 = "http://www.w3.org/2001/04/xmlenc#sha512";

        // 署名アルゴリズムURI文字列の宣言
        static protected string URI_SIGNATURE_ALGORITHM_RSA_SHA1 = "http://www.w3.org/2000/09/xmldsig#rsa-sha1";
        /// <summary>
        /// The SHA1 case is matched against a literal equal to URI_SIGNATURE_ALGORITHM_RSA_SHA1, so
        /// changing that field alone does not change which URIs VerifySignatureValue accepts.
        /// </summary>
        static protected string URI_SIGNATURE_ALGORITHM_RSA_SHA256 = "http://www.w3.org/2001/04/xmldsig-more#rsa-sha256";
        static protected string URI_SIGNATURE_ALGORITHM_RSA_SHA384 = "http://www.w3.org/2001/04/xmldsig-more#rsa-sha384";
        static protected string URI_SIGNATURE_ALGORITHM_RSA_SHA512 = "http://www.w3.org/2001/04/xmldsig-more#rsa-sha512";

        // トレース出力用のクラス名
        protected string            trace_classname = "";

        /**
         * コンストラクタ
         */
        public ESigXmlSignatureBase() {}

        /**
         * XML署名値正当性検証処理
         * 
         * @param signedXml XML署名クラス
         * @param orderNum 署名の順番番号
         * @param errCode エラーコード
         * @param cert 署名者の電子証明書情報
         * @return boolean 検証結果(true:成功、false:失敗)
         */
        protected bool VerifySignatureValue(ESigSignedXml signedXml, int orderNum, out long errCode, out ESigCertData cert)
        {
            string methodName = "VerifySignatureValue";
            
            MCESigTrace.trace(trace_classname, methodName, 0, "enter");
            // Both out parameters are assigned before any return. Early exits therefore leave cert
            // null and carry only the errCode set at that exit.
            errCode = 0;
            bool result = false;
            cert = null;
            try {                
                MemoryStream ms = null;
                
                // The OuterXml of the SignedInfo element is what gets canonicalized and hashed. An
                // empty string stops here with the same code used by the other missing-input
                // checks below.
                string canonicalizedXml = signedXml.SignedInfo.GetXml().OuterXml;
                if (canonicalizedXml == null || canonicalizedXml.Length == 0) {
                    // 検証対象のバイト配列が空のため、例外
                    errCode = 1879052331L;
                    MCESigTrace.error(trace_classname, methodName, 1, "<Error Code = " + errCode + ">");
                    return false;
                }

                // バイト配列のストリーム化
                ms  = new MemoryStream(System.Text.UTF8Encoding.UTF8.GetBytes(canonicalizedXml));

                byte[] signatureValue = signedXml.SignatureValue;
                if (signatureValue == null || signatureValue.Length == 0) {
                    errCode = 1879052331L;
                    MCESigTrace.error(trace_classname, methodName, 2, "<Error Code = " + errCode + ">");
                    return false;
                }
                // 署名値取得
                string signatureMethod = signedXml.SignatureMethod;
                // SignatureMethod holds the algorithm URI; here it is checked only for presence,
                // and later it is matched against four URIs.
                if (signatureMethod == null || signatureMethod.Length == 0) {
                    errCode = 1879052331L;
                    MCESigTrace.error(trace_classname, methodName, 3, "<Error Code = " + errCode + ">");
                    return false;
                }
                MCESigTrace.trace(trace_classname, methodName, 0, "署名アルゴリズム : " + signatureMethod);
                
                // XMLの正規化
                byte[] dataToVerify = null;
                // Only a method equal to URI_CANONICAL_TRANSFORM is processed; any other non-empty
                // value returns false with SIG_E_NO_TRANSFORM_MS_OR_ORA.
                string canonicalMethod = signedXml.SignedInfo.CanonicalizationMethod;
                if (canonicalMethod == null || canonicalMethod.Length == 0) {
                    ms.Read(dataToVerify, 0, dataToVerify.Length);
                } else {
                    MCESigTrace.trace(trace_classname, methodName, 0, "正規化アルゴリズム : " + canonicalMethod);
                    // C14N正規化
                    if (canonicalMethod.Equals(URI_CANONICAL_TRANSFORM)) {
                        // CanonicalizationMethodObject supplies the Transform for that URI.
                        // LoadInput must come before GetOutput(typeof(Stream)), which yields the
                        // canonical bytes; these are read into dataToVerify, sized by the output
                        // stream's Length.
                        Transform canonicalizationObject = signedXml.SignedInfo.CanonicalizationMethodObject;
                        if( canonicalizationObject == null ) {
                            errCode = 1879052331L;
                            MCESigTrace.error(trace_classname, methodName, 4, "<Error Code = " + errCode + ">");
                            return false;
                        }
                        canonicalizationObject.LoadInput(ms);
                        Stream hashedStream = (Stream)canonicalizationObject.GetOutput(typeof(Stream));
                        dataToVerify = new byte[hashedStream.Length];
                        hashedStream.Read(dataToVerify, 0, dataToVerify.Length);
                    } else {
                        errCode = MCESigException.SIG_E_NO_TRANSFORM_MS_OR_ORA;
                        MCESigTrace.error(trace_classname, methodName, 5, "<Error Code = " + errCode + ">");
                        return false;
                    }
                }
                // 署名アルゴリズムが"RSA-SHA1"か"RSA-SHA256"
                if (signatureMethod.Equals("http://www.w3.org/2000/09/xmldsig#rsa-sha1") ||
                        signatureMethod.Equals(URI_SIGNATURE_ALGORITHM_RSA_SHA256) ||
                        signatureMethod.Equals(URI_SIGNATURE_ALGORITHM_RSA_SHA384) || 
                        signatureMethod.Equals(URI_SIGNATURE_ALGORITHM_RSA_SHA512)) {
                    // The outer check admits four URIs. Any other value skips the key loop and
                    // goes to the else branch with its own code. If GetPublicKeys throws
                    // ESigSignException, that exception's MessageCode becomes errCode.
                    AsymmetricAlgorithm[] keys = null;
                    try {
                        keys = signedXml.GetPublicKeys();
                    } catch(ESigSignException exp) {
                        errCode = exp.MessageCode;
                        String msg = exp.Message;
                        MCESigTrace.error(trace_classname, methodName, 6, "<Error Code = " + errCode.ToString() + ">");
                        MCESigTrace.error(trace_classname, methodName, 6, msg);
                        MCESigTrace.error(trace_classname, methodName, 6, exp.StackTrace);
                        return false;
                    }
                    // 各公開鍵で検証処理を実行するためのループ
                    foreach (AsymmetricAlgorithm key in keys) {

                        // Keys are tried in order. A key that fails at any step records an errCode
                        // and continues, so when no key verifies, the method returns false with
                        // the errCode of the last failing key. The hash is chosen again per key
                        // from the same URI, so the final else here cannot be reached after the
                        // outer check.
                        try {
                            HashAlgorithm hash;
                            String hashAlgorithm = "";
                            // アルゴリズムが"RSA-SHA1"
                            if (signatureMethod.Equals("http://www.w3.org/2000/09/xmldsig#rsa-sha1")) {
                                hash = new SHA1Managed();
                                hashAlgorithm = HASH_SHA1;
                            } else if (signatureMethod.Equals(URI_SIGNATURE_ALGORITHM_RSA_SHA256)) {
                                hash = new SHA256Managed();
                                hashAlgorithm = HASH_SHA256;
                            }else if (signatureMethod.Equals(URI_SIGNATURE_ALGORITHM_RSA_SHA384)) {
                                hash = new SHA384Managed();
                                hashAlgorithm = HASH_SHA384;
                            }else if (signatureMethod.Equals(URI_SIGNATURE_ALGORITHM_RSA_SHA512)) {
                                hash = new SHA512Managed();
                                hashAlgorithm = HASH_SHA512;
                            }else {
                                errCode = MCESigException.SIG_E_SIGNATURE;
                                string msg = "Signature Algorithm is not correct.";
                                MCESigTrace.error(trace_classname, methodName, 13, "<Error Code = " + errCode.ToString() + ">");
                                MCESigTrace.error(trace_classname, methodName, 13, msg);
                                continue;
                            }

                            
                            // SetHashAlgorithm must come before VerifySignature because it selects
                            // the hash OID the PKCS#1 v1.5 padding must carry. VerifySignature
                            // then checks signatureValue against the hash of the canonical
                            // SignedInfo bytes using this key.
                            byte[] hashValue = hash.ComputeHash(dataToVerify,0,dataToVerify.Length);
                            RSAPKCS1SignatureDeformatter verifier = new RSAPKCS1SignatureDeformatter(key);
                            verifier.SetHashAlgorithm(hashAlgorithm);
                            result = verifier.VerifySignature(hashValue,signatureValue);

                            // A mismatch does not end the method; the next key gets its chance.
                            if (result == false) {
                                errCode = MCESigException.SIG_E_SIR_VERIFY_SIGNATURE;
                                string msg = "Signature element is not correct.";
                                MCESigTrace.error(trace_classname, methodName, 7, "<Error Code = " + errCode.ToString() + ">");
                                MCESigTrace.error(trace_classname, methodName, 7, msg);
                                continue;
                            }
                        } catch (CryptographicException exp) {
                            // A CryptographicException counts as a failed attempt with this key
                            // only, not as a failure of the whole method.
                            errCode = MCESigException.SIG_E_SIR_VERIFY_SIGNATURE;
                            String msg = exp.Message;
                            MCESigTrace.error(trace_classname, methodName, 8, "<Error Code = " + errCode.ToString() + ">");
                            MCESigTrace.error(trace_classname, methodName, 8, msg);
                            MCESigTrace.error(trace_classname, methodName, 8, exp.StackTrace);
                            continue;
                        }

                        // 証取取得

                        if (result == true) {
                            // After a key verifies, result is reset to false and errCode cleared,
                            // so the method returns true only if the certificate is also found.
                            // Failing to find the certificate moves on to the next key.
                            errCode = 0;
                            result = false;
                            MCESigTrace.trace(trace_classname, methodName, 0, "Get Signature Data Information (Certificate).");
                            X509Certificate x509 = null;
                            try {
                                // GetCertificateDataByKey maps the verifying key to its
                                // certificate; a null result gets its own code, separate from a
                                // thrown ESigSignException.
                                x509 = signedXml.GetCertificateDataByKey(key);
                            } catch (ESigSignException ex) {
                                errCode = ex.MessageCode;
                                MCESigTrace.error(trace_classname, methodName, 9, "<Error Code = " + errCode.ToString() + ">");
                                continue;
                            }
                            if (x509 == null) {
                                errCode = 1879052313L;
                                string msg = "Certificate data acquisition failed.";
                                MCESigTrace.error(trace_classname, methodName, 10, "<Error Code = " + errCode.ToString() + ">");
                                MCESigTrace.error(trace_classname, methodName, 10, msg);
                                continue;
                            }
                            // The raw DER bytes go both into an MCESigCert, through setData with
                            // their length, and into the ESigCertData handed back through cert,
                            // which also keeps that MCESigCert.
                            MCESigCert cert0 = new MCESigCert();
                            cert0.setData(x509.GetRawCertData(), x509.GetRawCertData().Length);
                            ESigCertData certData = new ESigCertData(x509.GetRawCertData());

                            cert = certData;
                            cert.MCESigCert = cert0;

                            // break stops at the first key whose signature and certificate both
                            // succeed, so later keys are not tried.
                            result = true;
                            break;
                        }
                    }
                } else {
                    // Reached when SignatureMethod is none of the four supported RSA URIs.
                    errCode = 1879052319L;
                    MCESigTrace.error(trace_classname, methodName, 11, "<Error Code = " + errCode.ToString() + ">");
                    return false;
                }
            } catch(Exception ex) {
                // Any other exception maps to SIG_OTHER and false, and cert stays null unless a
                // key had already been accepted.
                errCode = MCESigException.SIG_OTHER;
                MCESigTrace.error(trace_classname, methodName, 12, "<Error Code = " + errCode.ToString() + ">");
                MCESigTrace.error(trace_classname, methodName, 12, ex.Message);
                MCESigTrace.error(trace_classname, methodName, 12, ex.StackTrace);
                return false;
            } finally {
                MCESigTrace.trace(trace_classname, methodName, 0, "exit");
            }
            // result is true only when the loop broke on success. An empty key array leaves it
            // false with errCode still 0.
            return result;
        }

        /**
         * データリクエスト処理
         * 
         * @param doc XML文書のオブジェクト
         * @param signedXml XML署名クラス
         * @param currentDir カレントディレクトリ
         * @param orderNum 署名の順番番号
         * @param errCode エラーコード
         * @param contents 署名対象データの詳細情報
         * @return boolean 検証結果(true:成功、false:失敗)
         */
        protected bool VerifyReference(XmlDocument doc, ESigSignedXml signedXml, string currentDir, int orderNum, out long errCode, out ESigContentData[] contents)
        {
            string methodName = "VerifyReference";

            MCESigTrace.trace(trace_classname, methodName, 0, "enter");
            errCode = 0;
            contents = null;
            ArrayList contentsList = null;
            // envelopedContent and referenceDocs are created together on the first same-document
            // reference (empty or '#' URI) and shared by later ones. One ENVELOPED entry thus
            // collects every such URI, while each external URI adds its own DETACHED entry.
            ESigContentData envelopedContent = null;
            Hashtable referenceDocs = null;
            try {
                // Referenceのリスト（ArrayList型）取得
                ArrayList referenceNodes = signedXml.SignedInfo.References;
                if (referenceNodes == null || referenceNodes.Count == 0) {
                    errCode = 1879052327L;
                    MCESigTrace.error(trace_classname, methodName, 0, "<Error Code = " + errCode.ToString() + ">");
                    return false;
                }
                contentsList = new ArrayList();

                // 各Referenceの検証
                foreach (Reference reference in referenceNodes) {
                    string uri = reference.Uri;
                    // A null Uri fails without a trace line, reusing the code from the empty-list
                    // check.
                    if (uri == null) {
                        errCode = 1879052327L;
                        return false;
                    }
                    // URIをデコード
                    uri = HttpUtility.UrlDecode(uri);
                    MCESigTrace.trace(trace_classname, methodName, 0, "検証中URI : " + uri);
                    byte[] data = null;


                    //「URI=""」のとき
                    if (uri.Equals("")) {
                        // The whole document is cloned and the Signature being verified is removed
                        // from the copy, leaving doc untouched. orderNum is 1-based: orderNum 2
                        // takes Item(1), the second Signature element in document order.
                        XmlDocument newDocument = (XmlDocument)doc.Clone();
                        XmlNode signatureNode = newDocument.GetElementsByTagName(ELEMENT_SIGNATURE_NAME, NAMESPACE_SIGNATURE).Item(orderNum - 1);
                        if (signatureNode == null) {
                            errCode = 1879052309L;
                            MCESigTrace.error(trace_classname, methodName, 0, "<Error Code = " + errCode.ToString() + ">");
                            return false;
                        }
                        try {
                            signatureNode.ParentNode.RemoveChild(signatureNode);
                        } catch (ArgumentException aex) {
                            errCode = 1879052312L;
                            MCESigTrace.error(trace_classname, methodName, 0, "<Error Code = " + errCode.ToString() + ">");
                            MCESigTrace.error(trace_classname, methodName, 0, aex.Message);
                            return false;
                        }
                        // With no transforms, the UTF-8 OuterXml of the stripped copy is hashed as
                        // is; otherwise the node overload runs the chain on that copy.
                        TransformChain transformChain = reference.TransformChain;
                        if (transformChain == null || transformChain.Count == 0) {
                            string xml = newDocument.OuterXml;
                            data = System.Text.Encoding.UTF8.GetBytes(xml);
                        } else {
                            data = TransformXMLData(transformChain, newDocument, out errCode);
                            if (data == null || data.Length == 0) {
                                MCESigTrace.error(trace_classname, methodName, 0, "<Error Code = " + errCode.ToString() + ">");
                                return false;
                            }
                        }
                        if (envelopedContent == null) {
                            envelopedContent = new ESigContentData();
                            envelopedContent.ContentDoc = newDocument;
                            envelopedContent.Format = ESigContentData.SIGNATURE_FORMAT.ENVELOPED;
                            referenceDocs = new Hashtable();
                        }
                        // Keys are URIs, so a repeated empty URI keeps the first copy stored.
                        if (!referenceDocs.Contains(uri)) {
                            referenceDocs.Add(uri, newDocument);
                        }

                    //「URI="#..."」のとき
                    } else if (uri.IndexOf("#") != -1) {
                        // Everything after the first '#' is the Id, looked up in this document.
                        // "doc.xml#a" is searched as "a" here, not in doc.xml. The Signature
                        // element is not removed in this branch.
                        string id = uri.Substring(uri.IndexOf("#") + 1);
                        XmlDocument newDocument = (XmlDocument)doc.Clone();
                        // SearchElement sets errCode itself, and a match must be an element.
                        XmlNode node = SearchElement(newDocument, id, out errCode);
                        if (node == null || node.NodeType != System.Xml.XmlNodeType.Element) {
                            MCESigTrace.error(trace_classname, methodName, 0, "<Error Code = " + errCode.ToString() + ">");
                            return false;
                        }
                        // A null chain hashes the element's OuterXml directly. An empty chain gets
                        // an inclusive C14N transform added, so the element is canonicalized
                        // before hashing.
                        TransformChain transformChain = reference.TransformChain;
                        if (transformChain == null) {
                            string xml = node.OuterXml;
                            data = System.Text.Encoding.UTF8.GetBytes(xml);

                        } else if (transformChain.Count == 0) {
                            transformChain.Add(new XmlDsigC14NTransform());
                        }
                        if (transformChain != null && transformChain.Count > 0) {
                            data = TransformXMLData(transformChain, node, out errCode);
                            if (data == null || data.Length == 0) {
                                MCESigTrace.error(trace_classname, methodName, 0, "<Error Code = " + errCode.ToString() + ">");
                                return false;
                            }
                        }
                        if (envelopedContent == null) {
                            envelopedContent = new ESigContentData();
                            envelopedContent.ContentDoc = newDocument;
                            envelopedContent.Format = ESigContentData.SIGNATURE_FORMAT.ENVELOPED;
                            referenceDocs = new Hashtable();
                        }
                        if (!referenceDocs.Contains(uri)) {
                            // The table keeps a separate document loaded from just the element's
                            // OuterXml, with whitespace preserved. ContentDoc keeps the full clone
                            // made by the first same-document reference.
                            XmlDocument newXMLDocument = new XmlDocument();
                            newXMLDocument.PreserveWhitespace = true;
                            newXMLDocument.LoadXml(node.OuterXml);
                            referenceDocs.Add(uri, newXMLDocument);
                        }

                    //「URIの有効な値セット」のどれにも当てはまらないとき
                    } else {
                        // Other URIs are external. An absolute URI is used as given. If parsing
                        // throws and currentDir is set, the path is combined with currentDir and
                        // parsed again, so "data.xml" with currentDir "C:\work" becomes
                        // "C:\work\data.xml", which Uri accepts as a file URI.
                        string targetURI = uri;
                        //Reference-URIがURIとして正しくなければ、カレントディレクトリとをパスをCombine
                        Uri tempUri = null;
                        try {
                            tempUri = new Uri(targetURI);
                        } catch (Exception) {
                            if (currentDir != null) {
                                targetURI = Path.Combine(currentDir, uri);
                                try {
                                    tempUri = new Uri(targetURI);
                                } catch (Exception aex) {
                                    errCode = MCESigException.SIG_E_URI_FORMAT_FAIL;
                                    MCESigTrace.error(trace_classname, methodName, 0, "<Error Code = " + errCode.ToString() + ">");
                                    MCESigTrace.error(trace_classname, methodName, 0, aex.Message);
                                    return false;
                                }
                            }
                        }
                        // URIからファイルを取り出す
                        byte[] rawData = null;
                        try {
                            // GetFile catches its own errors and returns null with errCode set
                            // rather than throwing.
                            rawData = GetFile(tempUri, out errCode);
                        } catch (Exception aex) {
                            errCode = 1879052312L;
                            MCESigTrace.error(trace_classname, methodName, 0, "<Error Code = " + errCode.ToString() + ">");
                            MCESigTrace.error(trace_classname, methodName, 0, aex.Message);
                            return false;
                        }
                        // External bytes are hashed unchanged when there are no transforms;
                        // otherwise the byte overload applies the chain.
                        TransformChain transformChain = reference.TransformChain;
                        if (transformChain == null || transformChain.Count == 0) {
                            data = rawData;
                        } else {
                            data = TransformXMLData(transformChain, rawData, out errCode);
                            if (data == null || data.Length == 0) {
                                MCESigTrace.error(trace_classname, methodName, 0, "<Error Code = " + errCode.ToString() + ">");
                                return false;
                            }
                        }
                        // Each external reference adds a DETACHED entry holding the resolved
                        // targetURI, in Reference order. The shared ENVELOPED entry is appended
                        // only after the loop.
                        ESigContentData detachedContent = new ESigContentData();
                        detachedContent.ContentUri = new string[] { targetURI };
                        detachedContent.Format = ESigContentData.SIGNATURE_FORMAT.DETACHED;
                        contentsList.Add(detachedContent);
                    }

                    // The digest URI must be one of four; any other ends with its own code.
                    string digestMethod = reference.DigestMethod;
                    if (digestMethod.Equals("http://www.w3.org/2000/09/xmldsig#sha1") ||
                            digestMethod.Equals(URI_DIGEST_ALGORITHM_SHA256) ||
                            digestMethod.Equals(URI_DIGEST_ALGORITHM_SHA384) ||
                            digestMethod.Equals(URI_DIGEST_ALGORITHM_SHA512)) {
                        MCESigTrace.trace(trace_classname, methodName, 0, "ダイジェストアルゴリズム : " + "http://www.w3.org/2000/09/xmldsig#sha1");

                        // ダイジェスト値文字列を取得
                        byte[] dValue = reference.DigestValue;
                        if (dValue == null) {
                            errCode = 1879052327L;
                            return false;
                        }
                        // Both the stored and the computed digest are converted to Base64 and
                        // compared as strings. Since Base64 maps distinct byte arrays to distinct
                        // strings, this is an exact byte comparison.
                        String digestValue = Convert.ToBase64String(dValue);

                        //並べ替えた内容をハッシュ
                        HashAlgorithm hashAlgo;
                        if (digestMethod.Equals("http://www.w3.org/2000/09/xmldsig#sha1")) {
                            hashAlgo = new SHA1Managed();
                        } else if (digestMethod.Equals(URI_DIGEST_ALGORITHM_SHA256)) {
                            hashAlgo = new SHA256Managed();
                        } else if (digestMethod.Equals(URI_DIGEST_ALGORITHM_SHA384)) {
                            hashAlgo = new SHA384Managed();
                        } else if (digestMethod.Equals(URI_DIGEST_ALGORITHM_SHA512)) {
                            hashAlgo = new SHA512Managed();
                        } else {
                            errCode = MCESigException.SIG_E_DIGEST;
                            MCESigTrace.error(trace_classname, methodName, 0, "<Error Code = " + errCode.ToString() + ">");
                            return false;
                        }
                        // data is the transformed or raw content prepared in whichever branch
                        // above matched this URI.
                        byte[] hashValue = hashAlgo.ComputeHash(data,0,data.Length);
                        if (hashValue == null || hashValue.Length == 0) {
                            errCode = MCESigException.SIG_E_SIR_VERIFY_REFERENCE;
                            MCESigTrace.error(trace_classname, methodName, 0, "<Error Code = " + errCode.ToString() + ">");
                            return false;
                        }
                        String computedDigest = Convert.ToBase64String(hashValue);
                        // カノニカル化した内容のハッシュ値と、ダイジェスト値を比較
                        if (digestValue.Equals(computedDigest)) {
                        } else {
                            errCode = MCESigException.SIG_E_SIR_VERIFY_REFERENCE;
                            MCESigTrace.error(trace_classname, methodName, 0, "<Error Code = " + errCode.ToString() + ">");
                            return false;
                        }
                    } else {
                        errCode = 1879052320L;
                        MCESigTrace.error(trace_classname, methodName, 0, "<Error Code = " + errCode.ToString() + ">");
                        return false;
                    }
                }
                // Once all references pass, the ENVELOPED entry gets the URI-to-document table and
                // its keys as ContentUri. Hashtable enumeration order is unspecified, so
                // ContentUri need not follow Reference order.
                if (envelopedContent != null) {
                    if (referenceDocs != null) {
                        envelopedContent.ReferenceDocs = referenceDocs;
                        IEnumerator ienum = referenceDocs.Keys.GetEnumerator();
                        ArrayList uriList = new ArrayList();
                        while (ienum.MoveNext()) {
                            string strUri = (string)ienum.Current;
                            uriList.Add(strUri);
                        }
                        envelopedContent.ContentUri = (string[])uriList.ToArray(typeof(string));
                    }
                    contentsList.Add(envelopedContent);
                }
                if (contentsList != null || contentsList.Count != 0) {
                    // The resulting array lists the DETACHED entries first, in Reference order,
                    // then at most one ENVELOPED entry.
                    contents = (ESigContentData[])contentsList.ToArray(typeof(ESigContentData));
                }
            } catch (Exception ex) {
                // Any exception, including one from hashing or parsing, maps to SIG_OTHER and
                // false.
                errCode = MCESigException.SIG_OTHER;
                MCESigTrace.error(trace_classname, methodName, 0, "<Error Code = " + errCode.ToString() + ">");
                MCESigTrace.error(trace_classname, methodName, 0, ex.Message);
                MCESigTrace.error(trace_classname, methodName, 0, ex.StackTrace);
                return false;
            } finally {
                MCESigTrace.trace(trace_classname, methodName, 0, "exit");
            }
            return true;
        }

        /**
         * 指定したURIから指定したオブジェクトをバイト配列として取得。
         * 
         * @param uri 対象データのURI
         * @param errCode エラーコード
         * @return byte[] 取得したデータのバイト配列
         */
        protected byte[] GetFile(Uri uri, out long errCode) {
            string methodName = "GetFile";

            MCESigTrace.trace(trace_classname, methodName, 0, "enter");
            errCode = 0;
            byte[] buf = null;
            try {
                //ファイルやＷｅｂの指定を取得:URL無しの場合はSystem.Net.FileWebRequest
                WebRequest webReq = WebRequest.Create(uri);
                WebResponse webRes=null;
                if (webReq != null) {
                    //データを返した応答要求を取得
                    webRes = webReq.GetResponse();
                    if (webRes == null) {
                        errCode = MCESigException.SIG_E_URI_FORMAT_FAIL;
                        MCESigTrace.error(trace_classname, methodName, 0, "<Error Code = " + errCode.ToString() + ">");
                        return null;
                    }

                    //データを読み込む
                    using (Stream stream = webRes.GetResponseStream()) {
                        MemoryStream buffer = new MemoryStream();
                        stream.CopyTo(buffer);
                        buf = buffer.ToArray();
                    }

                }
            } catch (Exception ex) {
                // Every failure, whether a missing file, a network error or a bad scheme, gives
                // the same code and a null result.
                errCode = MCESigException.SIG_E_URI_FORMAT_FAIL;
                MCESigTrace.error(trace_classname, methodName, 0, "<Error Code = " + errCode.ToString() + ">");
                MCESigTrace.error(trace_classname, methodName, 0, ex.Message);
                return null;
            } finally {
                MCESigTrace.trace(trace_classname, methodName, 0, "exit");
            }
            return buf;
        }

        /**
         * 指定した、Transform型のオブジェクトを用いて、XMLデータを変換
         * 
         * @param transform Transform型のオブジェクト
         * @param node 変換対象のノード
         * @param errCode エラーコード
         * @return 変換後のデータストリーム
         */
        protected Stream TransformXMLData(Transform transform, XmlNode node, out long errCode) {
            string methodName = "TransformXMLData";

            MCESigTrace.trace(trace_classname, methodName, 0, "enter");
            Stream stream = null;
            // The node is serialized as UTF-8 OuterXml and passed to the Stream overload. Only
            // this input stream is closed here; the returned stream is the transform's output.
            try {
                MemoryStream nodeStream = null;
                try {
                    nodeStream = new MemoryStream(System.Text.Encoding.UTF8.GetBytes(node.OuterXml));
                    stream = TransformXMLData(transform, nodeStream, out errCode);
                } finally {
                    if (nodeStream != null) {
                        nodeStream.Close();
                    }
                }
            } catch (Exception ex) {
                errCode = 1879052324L;
                string msg = ex.Message;
                MCESigTrace.error(trace_classname, methodName, 5, "<Error Code = " + errCode.ToString() + "> Exception:" + msg);
                return null;
            } finally {
                MCESigTrace.trace(trace_classname, methodName, 0, "exit");
            }
            return stream;
        }

        /// <summary>
        /// Returns the transform's output cast to Stream. The XmlDsigC14NTransform used in this
        /// class yields a Stream from GetOutput(). Any exception gives null with the transform
        /// error code.
        /// </summary>
        protected Stream TransformXMLData(Transform transform, Stream stream, out long errCode) {
            string methodName = "TransformXMLData";

            MCESigTrace.trace(trace_classname, methodName, 0, "enter");
            Stream retStream = null;
            errCode = 0;
            try {
                // LoadInput must precede GetOutput, since the transform produces its output from
                // the loaded input.
                transform.LoadInput(stream);
                retStream = (Stream)transform.GetOutput();
            } catch (Exception ex) {
                errCode = 1879052324L;
                string msg = ex.Message;
                MCESigTrace.error(trace_classname, methodName, 5, "<Error Code = " + errCode.ToString() + "> Exception:" + msg);
                return null;
            } finally {
                MCESigTrace.trace(trace_classname, methodName, 0, "exit");
            }
            return retStream;
        }

        /**
         * 指定した、TransformChain型のオブジェクトを用いて、XMLデータを変換
         * 
         * @param transformChain TransformChain型のオブジェクト
         * @param node 変換対象のノード
         * @param errCode エラーコード
         * @return 変換後のデータのバイト配列
         */
        protected byte[] TransformXMLData(TransformChain transformChain, XmlNode node, out long errCode) {
            string methodName = "TransformXMLData";

            MCESigTrace.trace(trace_classname, methodName, 0, "enter");
            byte[] data = null;
            try {
                // The node is serialized and delegated to the byte overload, which sets errCode.
                string xml = node.OuterXml;
				byte[] bxml = System.Text.Encoding.UTF8.GetBytes(xml);
                data = TransformXMLData(transformChain, bxml, out errCode);
            } finally {
                MCESigTrace.trace(trace_classname, methodName, 0, "enter");
            }
            return data;
        }

        /**
         * 指定した、TransformChain型のオブジェクトを用いて、XMLデータを変換
         * 
         * @param transformChain TransformChain型のオブジェクト
         * @param contentData 変換対象データ(バイト配列)
         * @param errCode エラーコード
         * @return 変換後のデータのバイト配列
         */
        protected byte[] TransformXMLData(TransformChain transformChain, byte[] contentData, out long errCode) {
            string methodName = "TransformXMLData";

            MCESigTrace.trace(trace_classname, methodName, 0, "enter");
            errCode = 0;
            byte[] retBuf = null;
            try {
                // A null or empty chain returns the input array itself, unchanged.
                if (transformChain == null || transformChain.Count == 0) {
                    retBuf = contentData;
                    return retBuf;
                }

                // 「C14N」「Base64」「XPath」「XSLT」「XPointer」以外のTransformを変換アルゴリズムにセットしているか判定（C14Nのみ可）
                IEnumerator e = transformChain.GetEnumerator();

                //コンストラクタで指定した配列以上の大きさに出来ないことに注意!!!
                Stream stream = new MemoryStream(contentData);
                // Transforms are applied in chain order. The enveloped-signature transform is
                // skipped here because, for the empty-URI case, VerifyReference has already
                // removed the Signature from the copy. Each C14N transform replaces stream with
                // its output and reads it fully into retBuf. Any other transform type fails with
                // SIG_E_NO_TRANSFORM_MS_OR_ORA, and only exact type matches count, not subclasses.
                try {
                    while (e.MoveNext()) {
                        Transform transform = (Transform)(e.Current);
                        // 署名トランスフォーム
                        if (transform.GetType() == typeof(XmlDsigEnvelopedSignatureTransform)) {
                        }
                        // C14N
                        else if (transform.GetType() == typeof(XmlDsigC14NTransform)) {
                            stream = TransformXMLData(transform, stream, out errCode);
                            retBuf = new byte[stream.Length];
                            stream.Read(retBuf, 0, retBuf.Length);
                            stream.Close();
                        } else {
                            errCode = MCESigException.SIG_E_NO_TRANSFORM_MS_OR_ORA;
                            MCESigTrace.error(trace_classname, methodName, 1, "<Error Code = " + errCode.ToString() + ">");
                            return null;
                        }
                    }
                    // Enveloped だけの場合は、署名時と同じく C14N で正規化した内容を返す
                    if (retBuf == null) {
                        // At this point stream is still the MemoryStream over contentData, so a
                        // chain holding only enveloped-signature transforms yields C14N bytes of
                        // the input rather than the raw bytes.
                        stream = TransformXMLData(new XmlDsigC14NTransform(), stream, out errCode);
                        retBuf = new byte[stream.Length];
                        stream.Read(retBuf, 0, retBuf.Length);
                    }
                } finally {
                    // This closes whichever stream is current, whether the input MemoryStream or
                    // the last transform output.
                    if (stream != null) {
                        stream.Close();
                    }
                }
            } finally {
                MCESigTrace.trace(trace_classname, methodName, 0, "enter");
            }
            return retBuf;
        }

        /**
         * 指定したXMLドキュメントから、指定したidのノードを探す
         * 
         * @param doc XMLドキュメント
         * @param id 取得したい要素のid
         * @param errCode エラーコード
         * @return XMLノード
         */
        protected XmlNode SearchElement(XmlDocument doc, string id, out long errCode) {
            string methodName = "SearchElement";

            MCESigTrace.trace(trace_classname, methodName, 0, "enter");
            // errCode starts as the not-found code and is cleared only when a match returns, so a
            // miss returns null with that code.
            errCode = 1879052312L;
            try {
                // "*" lists every element in document order, so the first element carrying a
                // matching Id wins and later duplicates are ignored.
                XmlNodeList nodeList = doc.GetElementsByTagName("*");
                if (nodeList == null || nodeList.Count == 0) {
                    return null;
                }
                for (int nodeCounter = 0; nodeCounter < nodeList.Count; nodeCounter++) {
                    XmlNode node = nodeList.Item(nodeCounter);
                    XmlAttributeCollection an = node.Attributes;
                    if (an != null) {
                        for (int attrCounter = 0; attrCounter < an.Count; attrCounter++) {
                            XmlNode tAttr = an.Item(attrCounter);
                            // Names are compared by full Name, prefix included, against four
                            // spellings; a prefixed attribute such as "wsu:Id" does not match. The
                            // value comparison with id is exact and case-sensitive.
                            if (tAttr.Name.Equals("ID") ||
                                tAttr.Name.Equals("Id") ||
                                tAttr.Name.Equals("iD") ||
                                tAttr.Name.Equals("id")) {
                                if (tAttr.Value == id) {
                                    errCode = 0;
                                    return node;
                                }
                            }
                        }
                    }
                }
            } catch (Exception aex) {
                // An exception during the scan replaces the not-found code with SIG_OTHER.
                errCode = MCESigException.SIG_OTHER;
                MCESigTrace.error(trace_classname, methodName, 1, "<Error Code = " + errCode.ToString() + ">" +
                        "Exception:" + aex.Message);
                return null;
            } finally {
                MCESigTrace.trace(trace_classname, methodName, 0, "exit");
            }
            return null;
        }

    }
}
