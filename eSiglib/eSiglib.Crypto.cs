/*
 * Provides symmetric and RSA keys, PKCS#7 signing and enveloping, and the engine's key generation,
 * encryption, decryption and hashing, built on the .NET cryptography classes. MCESigKey keeps raw
 * key bytes or a CAPI key blob and builds an algorithm object from them on demand. MCESigPKCS7Info
 * carries content, certificates and algorithm codes into signPKCS7 and back out of verifyPKCS7.
 * Signing takes the signer's private key from the card or from the key container that MCESigCert
 * maintains. Decryption tries candidate certificates from the session, the MY store and the
 * persisted list. Each public engine method runs its work through m_st.Run, with null given as the
 * second argument.
 */
using System;
using System.IO;
using System.Security.Cryptography;
using System.Security.Cryptography.Pkcs;
using System.Security.Cryptography.X509Certificates;
using System.Security.Cryptography.Xml;
using eSignature.Exception;

namespace eSiglib
{
    public partial class MCESigKey
    {
        private CESigStatus m_st = new CESigStatus();
        // 1:RC2 2:DES 3:3DES 4:RSA 公開鍵 5:RSA 秘密鍵
        private int m_algorithm;
        // 共通鍵はそのまま、RSA 鍵は CAPI の鍵 BLOB
        private byte[] m_key;
        internal CspParameters m_container;

        internal MCESigKey(int algorithm, byte[] key)
        {
            unsafe
            {
                m_CESigKey = Module1.New<CESigKey>(this);
                // The key kind follows the algorithm code: 4 is public, 5 is private, and every
                // other code is secret.
                m_CESigKey->m_iKeyKind = (int)(algorithm == 4 ? enum_eSigKeyKind.SIG_KEY_KIND_PUBLIC
                    : algorithm == 5 ? enum_eSigKeyKind.SIG_KEY_KIND_PRIVATE : enum_eSigKeyKind.SIG_KEY_KIND_SECRET);
            }
            m_algorithm = algorithm;
            // The array is kept as given, not copied.
            m_key = key;
        }

        public int getStatus() { return m_st.m_status; }
        public int getErrCode() { return m_st.m_errCode; }
        public String getErrMessage() { return m_st.m_errMessage; }

        public int getAlgorithm()
        {
            return m_algorithm;
        }

        public MCESigData getData()
        {
            // Wraps the same array, not a copy.
            return new MCESigData(m_key);
        }

        // 共通鍵アルゴリズム（CBC、PKCS#7 パディング）
        internal SymmetricAlgorithm symmetric()
        {
            // RSA codes 4 and 5, and any unknown code, give null. encrypt and decrypt take that as
            // the cue to use rsa() instead.
            SymmetricAlgorithm alg = m_algorithm == 1 ? (SymmetricAlgorithm)RC2.Create()
                : m_algorithm == 2 ? (SymmetricAlgorithm)DES.Create()
                : m_algorithm == 3 ? (SymmetricAlgorithm)TripleDES.Create() : null;
            if (alg == null)
            {
                return null;
            }
            if (m_algorithm == 1)
            {
                // RC2 accepts several key sizes, so KeySize is made to match the key before Key is
                // assigned; a 16-byte key gives 128 bits.
                alg.KeySize = m_key.Length * 8;
            }
            // An unusable key makes this assignment throw. genKey builds the algorithm once so
            // that this happens at creation time.
            alg.Key = m_key;
            alg.Mode = CipherMode.CBC;
            alg.Padding = PaddingMode.PKCS7;
            return alg;
        }

        internal RSACryptoServiceProvider rsa()
        {
            // The caller owns and disposes the provider. m_key must be a CAPI blob, which holds
            // only for codes 4 and 5.
            RSACryptoServiceProvider r = new RSACryptoServiceProvider();
            r.ImportCspBlob(m_key);
            return r;
        }
    }

    public partial class MCESigKeyPair
    {
        private CESigStatus m_st = new CESigStatus();
        private MCESigKey m_public;
        private MCESigKey m_private;

        internal MCESigKeyPair(MCESigKey pub, MCESigKey priv)
        {
            unsafe { m_CESigKeyPair = Module1.New<CESigKeyPair>(this); }
            m_public = pub;
            m_private = priv;
        }

        public int getStatus() { return m_st.m_status; }
        public int getErrCode() { return m_st.m_errCode; }
        public String getErrMessage() { return m_st.m_errMessage; }

        public MCESigKey getPublic()
        {
            return m_public;
        }

        public MCESigKey getPrivate()
        {
            return m_private;
        }
    }

    public partial class MCESigPKCS7Info
    {
        // 1:SignedData 2:EnvelopedData
        private int m_type;
        private MCESigData m_content;
        private MCESigCert m_signer;
        private MCESigCert m_recipient;
        /// <summary>
        /// Uses the codes of setSignatureAlgorithm, which differ from digest()'s codes: here 3 is
        /// SHA1withDSA and 4 is SHA256withRSA.
        /// </summary>
        private int m_signatureAlgorithm;
        private int m_encryptAlgorithm;
        private int m_keyLength;

        public MCESigPKCS7Info()
        {
            unsafe { m_CESigPKCS7Info = Module1.New<CESigPKCS7Info>(this); }
        }

        public int setSigned(MCESigData content, MCESigCert signer)
        {
            // setSigned and setEnveloped overwrite the type and content but not each other's
            // certificate, so a recipient set earlier stays after setSigned.
            m_type = 1;
            m_content = content;
            m_signer = signer;
            return 1;
        }

        /// <summary>1:MD5withRSA 2:SHA1withRSA 3:SHA1withDSA 4:SHA256withRSA 5:SHA384withRSA 6:SHA512withRSA</summary>
        public int setSignatureAlgorithm(int algorithm)
        {
            m_signatureAlgorithm = algorithm;
            return 1;
        }

        public int setEnveloped(MCESigData content, MCESigCert recipient)
        {
            m_type = 2;
            m_content = content;
            m_recipient = recipient;
            return 1;
        }

        /// <summary>1:RC2 2:DES 3:3DES と鍵長（ビット）</summary>
        public int setEncryptAlgorithm(int algorithm, int keyLength)
        {
            // Stored unchecked. signPKCS7 rejects codes outside 1 to 3 and uses keyLength only for
            // RC2.
            m_encryptAlgorithm = algorithm;
            m_keyLength = keyLength;
            return 1;
        }

        public MCESigData getContentData() { return m_content; }
        public int getType() { return m_type; }
        public MCESigCert getSignerCert() { return m_signer; }
        public MCESigCert getRecipientCert() { return m_recipient; }

        internal int SignatureAlgorithm { get { return m_signatureAlgorithm; } }
        internal int EncryptAlgorithm { get { return m_encryptAlgorithm; } }
        internal int KeyLength { get { return m_keyLength; } }
    }

    public partial class MCESignatureX
    {
        /// <summary>
        /// Indexed by digest()'s codes 1 to 5; slot 0 is null so that each index equals its code.
        /// </summary>
        private static readonly string[] DIGEST_NAMES = { null, "MD5", "SHA1", "SHA256", "SHA384", "SHA512" };

        /// <summary>PKCS#7 SignedData（内容を含む、IssuerAndSerial、署名者証明書つき）または EnvelopedData を作る</summary>
        public MCESigData signPKCS7(MCESigPKCS7Info info)
        {
            return m_st.Run(() =>
            {
                // Content is required for both types; missing info or content gives E_ARGUMENT.
                if (info == null || info.getContentData() == null)
                {
                    throw new ESigEngineException(ErrorCode.E_ARGUMENT);
                }
                ContentInfo content = new ContentInfo(info.getContentData().Bytes);
                if (info.getType() == 1)
                {
                    // Indexed by SignatureAlgorithm. Slot 3 is null, so SHA1withDSA and an unset
                    // code 0 both end in E_NOT_SUPPORTED. Code 4 maps to "SHA256", which
                    // CryptoConfig turns into its OID.
                    string[] digests = { null, "MD5", "SHA1", null, "SHA256", "SHA384", "SHA512" };
                    // DSA 鍵は鍵コンテナに保存しないので SHA1withDSA は扱えない
                    if (info.SignatureAlgorithm < 1 || info.SignatureAlgorithm > 6 || digests[info.SignatureAlgorithm] == null)
                    {
                        throw new ESigEngineException(ErrorCode.E_NOT_SUPPORTED);
                    }
                    // keyedCert supplies the signer certificate with its private key attached, and
                    // the signer is identified by issuer and serial number.
                    CmsSigner signer = new CmsSigner(SubjectIdentifierType.IssuerAndSerialNumber, keyedCert(info.getSignerCert()));
                    signer.DigestAlgorithm = new Oid(CryptoConfig.MapNameToOID(digests[info.SignatureAlgorithm]));
                    // Only the signer's own certificate is embedded, which is what verifyPKCS7
                    // reads to find the signer.
                    signer.IncludeOption = X509IncludeOption.EndCertOnly;
                    // false means not detached, so the content is encoded inside the SignedData.
                    SignedCms cms = new SignedCms(content, false);
                    cms.ComputeSignature(signer);
                    return new MCESigData(cms.Encode());
                }
                if (info.getType() == 2 && info.getRecipientCert() != null)
                {
                    // Indexed by EncryptAlgorithm 1 to 3; slot 0 is unused.
                    string[] oids = { null, "1.2.840.113549.3.2", "1.3.14.3.2.7", "1.2.840.113549.3.7" };
                    if (info.EncryptAlgorithm < 1 || info.EncryptAlgorithm > 3)
                    {
                        throw new ESigEngineException(ErrorCode.E_NOT_SUPPORTED);
                    }
                    // 鍵長を選べるのは RC2 だけ（DES・3DES は固定）
                    AlgorithmIdentifier alg = info.EncryptAlgorithm == 1
                        ? new AlgorithmIdentifier(new Oid(oids[1]), info.KeyLength)
                        : new AlgorithmIdentifier(new Oid(oids[info.EncryptAlgorithm]));
                    EnvelopedCms env = new EnvelopedCms(content, alg);
                    // The recipient certificate is rebuilt from raw bytes, so only its public key
                    // takes part.
                    env.Encrypt(new CmsRecipient(SubjectIdentifierType.IssuerAndSerialNumber, new X509Certificate2(info.getRecipientCert().m_x509.RawData)));
                    return new MCESigData(env.Encode());
                }
                // Any other type, or an enveloped request with no recipient, is an argument error.
                throw new ESigEngineException(ErrorCode.E_ARGUMENT);
            }, null);
        }

        // 署名者証明書に秘密鍵（ICカードまたは鍵コンテナ）を結び付ける
        private X509Certificate2 keyedCert(MCESigCert cert)
        {
            if (cert == null)
            {
                throw new ESigEngineException(ErrorCode.E_ARGUMENT);
            }
            // When a card is present it is the only source tried: a card failure becomes
            // E_NO_PRIVATE_KEY without falling back to the key container.
            if (m_card != null)
            {
                try
                {
                    return m_card.KeyedCertificate(cert.m_x509);
                }
                catch (ICCard.ICCardException)
                {
                    throw new ESigEngineException(ErrorCode.E_NO_PRIVATE_KEY);
                }
            }
            // openPrivateKey throws E_NO_PRIVATE_KEY when no container is known. The container key
            // is disposed once withKey has put it into the PKCS#12, because the returned
            // certificate carries its own key.
            using (RSACryptoServiceProvider key = cert.openPrivateKey())
            {
                return MCESigCert.withKey(cert.m_x509, key);
            }
        }

        /// <summary>
        /// PKCS#7 を検証（SignedData）または復号（EnvelopedData）する。復号の鍵は、このセッションと
        /// ストアの証明書、鍵コンテナに保存した証明書から受信者に合うものを探す。
        /// </summary>
        public MCESigPKCS7Info verifyPKCS7(MCESigData data)
        {
            return m_st.Run(() =>
            {
                MCESigPKCS7Info info = new MCESigPKCS7Info();
                string type;
                try
                {
                    // Only the outer content type is read here; bytes that are not a ContentInfo
                    // give E_PKCS7_FORMAT.
                    type = ContentInfo.GetContentType(data.Bytes).Value;
                }
                catch (CryptographicException)
                {
                    throw new ESigEngineException(ErrorCode.E_PKCS7_FORMAT);
                }
                if (type == "1.2.840.113549.1.7.2")
                {
                    SignedCms cms = new SignedCms();
                    cms.Decode(data.Bytes);
                    // Only the first signer is examined, and its certificate must be embedded, as
                    // signPKCS7 does with EndCertOnly.
                    if (cms.SignerInfos.Count == 0 || cms.SignerInfos[0].Certificate == null)
                    {
                        throw new ESigEngineException(ErrorCode.E_PKCS7_SIGNER);
                    }
                    try
                    {
                        // true checks the signatures only and builds no certificate chain, so a
                        // valid signature passes however its certificate is trusted.
                        cms.CheckSignature(true);
                    }
                    catch (CryptographicException)
                    {
                        throw new ESigEngineException(ErrorCode.E_PKCS7_SIGNATURE);
                    }
                    // The signer comes back as a new MCESigCert with no key container.
                    info.setSigned(new MCESigData(cms.ContentInfo.Content), new MCESigCert(cms.SignerInfos[0].Certificate));
                    return info;
                }
                if (type == "1.2.840.113549.1.7.3")
                {
                    EnvelopedCms env = new EnvelopedCms();
                    env.Decode(data.Bytes);
                    foreach (RecipientInfo ri in env.RecipientInfos)
                    {
                        // A recipient identified in another way gets an empty identifier whose
                        // serial is null, so no candidate can match it.
                        X509IssuerSerial id = ri.RecipientIdentifier.Value is X509IssuerSerial ? (X509IssuerSerial)ri.RecipientIdentifier.Value : new X509IssuerSerial();
                        foreach (X509Certificate2 c in recipientCandidates())
                        {
                            // Candidates match on serial number alone, ignoring case. The issuer
                            // is not compared, so a wrong match only fails at Decrypt and the loop
                            // moves on.
                            if (!string.Equals(c.SerialNumber, id.SerialNumber, StringComparison.OrdinalIgnoreCase))
                            {
                                continue;
                            }
                            MCESigCert mc = new MCESigCert(c);
                            mc.m_keyContainer = MCESigCert.keyContainer(c);
                            // A key from privateKeyOf is preferred. Otherwise the key container is
                            // used through keyedCert, which goes to the card first when one is
                            // set, and with neither the candidate is skipped. An exception from
                            // keyedCert is not caught here and ends the search.
                            RSA key = privateKeyOf(c);
                            X509Certificate2 keyed = key != null ? MCESigCert.withKey(c, key) : mc.m_keyContainer != null ? keyedCert(mc) : null;
                            if (keyed == null)
                            {
                                continue;
                            }
                            try
                            {
                                // A failed decryption moves on to the next candidate; the first
                                // success returns mc together with its container.
                                env.Decrypt(ri, new X509Certificate2Collection(keyed));
                            }
                            catch (CryptographicException)
                            {
                                continue;
                            }
                            info.setEnveloped(new MCESigData(env.ContentInfo.Content), mc);
                            return info;
                        }
                    }
                    // No recipient and candidate pair decrypted the content.
                    throw new ESigEngineException(ErrorCode.E_PKCS7_NO_KEY);
                }
                throw new ESigEngineException(ErrorCode.E_PKCS7_FORMAT);
            }, null);
        }

        // 復号鍵を探す証明書: セッション（PKCS#12）、ストア（MY）、鍵コンテナに保存したもの
        private X509Certificate2Collection recipientCandidates()
        {
            // The order here is the trial order in verifyPKCS7: session PKCS#12 certificates, then
            // the MY store, then certificates persisted in this process. The same certificate may
            // appear more than once.
            X509Certificate2Collection ret = new X509Certificate2Collection();
            if (m_p12 != null)
            {
                ret.AddRange(m_p12);
            }
            ret.AddRange(storeCerts(StoreName.My));
            // Takes the same lock as persistPrivateKey, so the copy is not taken while the list is
            // being changed.
            lock (MCESigCert.s_persisted)
            {
                ret.AddRange(MCESigCert.s_persisted.ToArray());
            }
            return ret;
        }

        /// <summary>
        /// 鍵を作る。algorithm 1:RC2 2:DES 3:3DES（length ビット、keyData があればその値）、
        /// 4:RSA 公開鍵 5:RSA 秘密鍵（keyData は CAPI の鍵 BLOB、なければ length ビットで新規生成）。
        /// </summary>
        public MCESigKey genKey(int algorithm, int length, MCESigData keyData)
        {
            return m_st.Run(() =>
            {
                byte[] key;
                if (algorithm == 4 || algorithm == 5)
                {
                    // With keyData the blob is imported and length is ignored; without it, a new
                    // key of length bits is generated.
                    using (RSACryptoServiceProvider r = keyData != null ? new RSACryptoServiceProvider() : new RSACryptoServiceProvider(length))
                    {
                        if (keyData != null)
                        {
                            r.ImportCspBlob(keyData.Bytes);
                        }
                        // Code 5 exports the private blob and code 4 the public part only, so a
                        // code-4 key built from a private blob drops the private part.
                        key = r.ExportCspBlob(algorithm == 5);
                    }
                    return new MCESigKey(algorithm, key);
                }
                if (algorithm < 1 || algorithm > 3)
                {
                    throw new ESigEngineException(ErrorCode.E_NOT_SUPPORTED);
                }
                if (keyData != null)
                {
                    key = keyData.Bytes;
                }
                else
                {
                    // When length is not positive the defaults are 128 bits for RC2, 64 for DES
                    // and 192 for 3DES, so code 3 with length 0 gives 24 random bytes. length is
                    // divided by 8, so 100 gives 12 bytes.
                    key = new byte[(length > 0 ? length : algorithm == 1 ? 128 : algorithm == 2 ? 64 : 192) / 8];
                    using (RandomNumberGenerator rng = RandomNumberGenerator.Create())
                    {
                        rng.GetBytes(key);
                    }
                }
                MCESigKey ret = new MCESigKey(algorithm, key);
                // 鍵長・弱鍵をここで確かめる
                try
                {
                    // Builds the algorithm once to apply the key; an ArgumentException raised then
                    // is reported as E_ARGUMENT.
                    ret.symmetric().Dispose();
                }
                catch (ArgumentException)
                {
                    throw new ESigEngineException(ErrorCode.E_ARGUMENT);
                }
                return ret;
            }, null);
        }

        /// <summary>RSA の鍵ペアを作る（length ビット）</summary>
        public MCESigKeyPair genKeyPair(int algorithm, int length)
        {
            return m_st.Run(() =>
            {
                using (RSACryptoServiceProvider r = new RSACryptoServiceProvider(length))
                {
                    // Both keys come from one generated provider, so they form a matching pair:
                    // code 4 holds the public blob and code 5 the private blob.
                    return new MCESigKeyPair(new MCESigKey(4, r.ExportCspBlob(false)), new MCESigKey(5, r.ExportCspBlob(true)));
                }
            }, null);
        }

        /// <summary>
        /// 暗号化する。共通鍵は CBC・PKCS#7 パディングで、乱数の IV を暗号文の先頭に置く。RSA は PKCS#1 v1.5。
        /// </summary>
        public MCESigData encrypt(MCESigKey key, MCESigData data)
        {
            return m_st.Run(() =>
            {
                using (SymmetricAlgorithm alg = key.symmetric())
                {
                    if (alg == null)
                    {
                        using (RSACryptoServiceProvider r = key.rsa())
                        {
                            // false selects PKCS#1 v1.5 padding, which limits the input to the key
                            // size in bytes minus 11, for example 117 bytes with a 1024-bit key.
                            return new MCESigData(r.Encrypt(data.Bytes, false));
                        }
                    }
                    // A fresh IV is made on every call and is prepended to the output, because
                    // decrypt reads it back from the front.
                    alg.GenerateIV();
                    using (ICryptoTransform t = alg.CreateEncryptor())
                    {
                        byte[] body = t.TransformFinalBlock(data.Bytes, 0, data.Bytes.Length);
                        // The output is the IV followed by the ciphertext. For example, 3DES with
                        // its 8-byte block and 5 bytes of input gives 8 + 8 = 16 bytes.
                        byte[] ret = new byte[alg.IV.Length + body.Length];
                        alg.IV.CopyTo(ret, 0);
                        body.CopyTo(ret, alg.IV.Length);
                        return new MCESigData(ret);
                    }
                }
            }, null);
        }

        /// <summary>encrypt の逆。RSA は秘密鍵が要る。</summary>
        public MCESigData decrypt(MCESigKey key, MCESigData data)
        {
            return m_st.Run(() =>
            {
                using (SymmetricAlgorithm alg = key.symmetric())
                {
                    if (alg == null)
                    {
                        using (RSACryptoServiceProvider r = key.rsa())
                        {
                            // A key made from a public blob cannot decrypt; this is reported as
                            // E_NO_PRIVATE_KEY rather than left to the CAPI call.
                            if (r.PublicOnly)
                            {
                                throw new ESigEngineException(ErrorCode.E_NO_PRIVATE_KEY);
                            }
                            return new MCESigData(r.Decrypt(data.Bytes, false));
                        }
                    }
                    // The IV length is the block size in bytes, 8 for RC2, DES and 3DES, which
                    // matches what encrypt prepended.
                    int ivLen = alg.BlockSize / 8;
                    if (data.Bytes.Length < ivLen)
                    {
                        throw new ESigEngineException(ErrorCode.E_ARGUMENT);
                    }
                    byte[] iv = new byte[ivLen];
                    Array.Copy(data.Bytes, iv, ivLen);
                    alg.IV = iv;
                    using (ICryptoTransform t = alg.CreateDecryptor())
                    {
                        // Everything after the IV is decrypted, and PKCS7 mode strips the padding.
                        return new MCESigData(t.TransformFinalBlock(data.Bytes, ivLen, data.Bytes.Length - ivLen));
                    }
                }
            }, null);
        }

        /// <summary>ハッシュ値 1:MD5 2:SHA1 3:SHA256 4:SHA384 5:SHA512</summary>
        public MCESigData digest(int algorithm, MCESigData data)
        {
            return m_st.Run(() =>
            {
                // These codes differ from the signature codes of MCESigPKCS7Info: here 1 to 5 are
                // MD5 to SHA512.
                if (algorithm < 1 || algorithm > 5)
                {
                    throw new ESigEngineException(ErrorCode.E_NOT_SUPPORTED);
                }
                using (HashAlgorithm h = HashAlgorithm.Create(DIGEST_NAMES[algorithm]))
                {
                    return new MCESigData(h.ComputeHash(data.Bytes));
                }
            }, null);
        }
    }
}
