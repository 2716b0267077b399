/*
 * Implements the signature session object. init or initCard chooses where certificates and keys
 * come from: the current user's certificate stores, a PKCS#12 blob loaded into memory, or an IC
 * card session. Later calls read that choice from m_card and m_p12. getCertList filters candidates
 * by a condition and prepares each certificate's key. computeSignature signs a precomputed hash
 * either on the card or with the certificate's key. verifyCert walks issuer links to a trust point
 * and checks each signature with a small DER reader. Every public operation runs inside m_st.Run,
 * so failures come back as a status, read through getStatus, getErrCode and getErrMessage,
 * together with 0 or null.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using eSignature.Exception;
using ICCard;
using PKCS12 = Mono.Security.X509.PKCS12;

namespace eSiglib
{
    public partial class MCESignatureX
    {
        private CESigStatus m_st = new CESigStatus();
        private int m_pki;
        private int m_place;
        /// <summary>
        /// Certificates from the PKCS#12 blob, set only by importPkcs12. A non-null value marks a
        /// PKCS#12 session for candidates and privateKeyOf.
        /// </summary>
        private X509Certificate2Collection m_p12;
        /// <summary>
        /// RSA keys from the blob, keyed by the thumbprint of the certificate each one matches. A
        /// certificate with no matching key has no entry.
        /// </summary>
        private Dictionary<string, RSA> m_p12Keys;
        /// <summary>
        /// Open card session. When non-null it takes priority over PKCS#12 and the stores in
        /// candidates, privateKeyOf and computeSignature.
        /// </summary>
        private ICCardToken m_card;

        public MCESignatureX()
        {
            // Registers this object as owner of a native handle so Module1.Owner can map the
            // handle back to it. ReleaseNative frees the handle.
            unsafe { m_CESignatureX = Module1.New<CESignatureX>(this); }
        }

        public int getStatus() { return m_st.m_status; }
        public int getErrCode() { return m_st.m_errCode; }
        public String getErrMessage() { return m_st.m_errMessage; }

        /// <summary>
        /// エンジンを初期化する。pki 1:SMEE 2:MSCRYPTO、place 1:ストア 2:ICカード 3:JPKI カード
        /// 4:PKCS#12（p12 とパスワード） 5:マイナンバーカード。成功で 1、失敗で 0。
        /// </summary>
        public int init(int pki, String password, int place, MCESigData p12)
        {
            // m_pki and m_place are stored before the switch, so they keep the new values even
            // when opening fails. m_initStatus becomes 1 only on success. Place 1 needs no setup
            // because store certificates are read on each search. Unlisted values throw
            // E_NOT_SUPPORTED.
            return m_st.Run(() =>
            {
                m_pki = pki;
                m_place = place;
                switch (place)
                {
                    case 1:
                        break;
                    case 3:
                    case 5:
                        openCard(place);
                        break;
                    case 4:
                        if (p12 == null)
                        {
                            throw new ESigEngineException(ErrorCode.E_ARGUMENT);
                        }
                        importPkcs12(p12.Bytes, password);
                        break;
                    default:
                        throw new ESigEngineException(ErrorCode.E_NOT_SUPPORTED);
                }
                m_initStatus = 1;
                return 1;
            }, 0);
        }

        // PKCS#12 の証明書と、それぞれに対応する秘密鍵を読み込む
        private void importPkcs12(byte[] data, String password)
        {
            PKCS12 p;
            try
            {
                // Any failure to parse, such as a wrong password, is reported as E_PKCS12 without
                // the inner detail.
                p = new PKCS12(data, password);
            }
            catch (Exception)
            {
                throw new ESigEngineException(ErrorCode.E_PKCS12);
            }
            // Replaces any earlier PKCS#12 contents instead of merging with them.
            m_p12 = new X509Certificate2Collection();
            m_p12Keys = new Dictionary<string, RSA>();
            foreach (Mono.Security.X509.X509Certificate mc in p.Certificates)
            {
                // Each certificate is rebuilt from its DER bytes as an X509Certificate2, so the
                // rest of the class works with a single type.
                X509Certificate2 c = new X509Certificate2(mc.RawData);
                m_p12.Add(c);
                // Every key is tested against every certificate. If two keys match the same
                // certificate, the later key wins. Keys that are not RSA are ignored.
                foreach (object key in p.Keys)
                {
                    if (key is RSA && MCESigCert.isKeyOf((RSA)key, c))
                    {
                        m_p12Keys[c.Thumbprint] = (RSA)key;
                    }
                }
            }
        }

        // 証明書の秘密鍵（PKCS#12 またはストア）。ICカードの鍵はカードの外に出さない。
        private RSA privateKeyOf(X509Certificate2 c)
        {
            RSA key = null;
            // PKCS#12 sessions use only the dictionary, even when the certificate itself reports a
            // private key. A missing entry leaves null.
            if (m_card == null && m_p12Keys != null)
            {
                m_p12Keys.TryGetValue(c.Thumbprint, out key);
            }
            else if (m_card == null && c.HasPrivateKey)
            {
                // Store certificates use their own key. A key that is not RSA gives null.
                key = c.PrivateKey as RSA;
            }
            // With a card open, both branches are skipped and the result is null.
            return key;
        }

        // Module1.SignatureXInit から: ICカードを開く（証明書の条件は検索ごとに getCertList が受け取る）
        internal int initCard(int iStore, MCESigCertCond cond)
        {
            return m_st.Run(() =>
            {
                // Only places 3 and 5 are card places here. The store and PKCS#12 places go
                // through init.
                if (iStore != 3 && iStore != 5)
                {
                    throw new ESigEngineException(ErrorCode.E_NOT_SUPPORTED);
                }
                // m_place changes only after the card has opened.
                openCard(iStore);
                m_place = iStore;
                m_initStatus = 1;
                return 1;
            }, 0);
        }

        private void openCard(int kind)
        {
            try
            {
                m_card = ICCardToken.Open(kind);
            }
            catch (ICCardException e)
            {
                // A PIN failure maps to E_CARD_PIN. Every other card error maps to
                // E_CARD_NOT_FOUND.
                throw new ESigEngineException(e.PinError ? ErrorCode.E_CARD_PIN : ErrorCode.E_CARD_NOT_FOUND);
            }
        }

        public int terminate()
        {
            // Closes the card if one is open and clears the initialized flag. PKCS#12 contents
            // stay loaded. The method always returns 1.
            if (m_card != null)
            {
                m_card.Dispose();
                m_card = null;
            }
            m_initStatus = 0;
            return 1;
        }

        public void ReleaseNative()
        {
            terminate();
            unsafe
            {
                // fixed pins this object so the addresses of its pointer fields can be passed.
                // SafeDelete nulls each field, so a second ReleaseNative frees nothing again.
                fixed (sbyte** pClassName = &m_className)
                {
                    fixed (CESignatureX** pX = &m_CESignatureX)
                    {
                        Module1.SafeDelete((void**)pClassName);
                        Module1.SafeDelete((void**)pX);
                    }
                }
            }
        }

        /// <summary>
        /// 条件に合う証明書の一覧。秘密鍵を持つ証明書は、署名の前にその鍵を鍵コンテナへ保存する。
        /// </summary>
        public MCESigCertList getCertList(MCESigCertCond cond)
        {
            return m_st.Run(() =>
            {
                // Store, PKCS#12 and card searches all require a successful init or initCard
                // first.
                if (m_initStatus == 0)
                {
                    throw new ESigEngineException(ErrorCode.E_NOT_INITIALIZED);
                }
                MCESigCertList list = new MCESigCertList();
                // cond.m_owner chooses the candidate set (see candidates), and cond.matches then
                // filters it. A null cond throws NullReferenceException, which Run does not catch.
                foreach (X509Certificate2 c in candidates(cond.m_owner))
                {
                    if (!cond.matches(c))
                    {
                        continue;
                    }
                    MCESigCert mc = new MCESigCert(c);
                    if (m_card != null)
                    {
                        // Card keys stay on the card, so nothing is persisted. computeSignature
                        // signs on the card instead.
                        mc.m_onCard = true;
                    }
                    else
                    {
                        mc.persistPrivateKey(privateKeyOf(c));
                        // 以前に保存した鍵コンテナがあればそれを使う（ストアの証明書など）
                        if (mc.m_keyContainer == null)
                        {
                            // This fallback applies when persistPrivateKey set no container, for
                            // example when privateKeyOf returned null.
                            mc.m_keyContainer = MCESigCert.keyContainer(c);
                        }
                    }
                    list.m_certs.Add(mc);
                }
                return list;
            }, null);
        }

        // 格納場所と所有者（1:MY 2:CA 3:その他）ごとの候補
        private X509Certificate2Collection candidates(int owner)
        {
            X509Certificate2Collection ret = new X509Certificate2Collection();
            if (m_card != null)
            {
                // The card decides by a single flag: owner 1 asks for its own certificates, and
                // owners 2 and 3 ask for the rest.
                return m_card.Certificates(owner == 1);
            }
            if (m_p12 != null)
            {
                foreach (X509Certificate2 c in m_p12)
                {
                    // Owner 3 takes every certificate, owner 1 those with a matched key, and owner
                    // 2 those without one. For example, a blob holding a user certificate with its
                    // key and one CA certificate gives the user certificate for 1 and the CA
                    // certificate for 2.
                    if (owner == 3 || m_p12Keys.ContainsKey(c.Thumbprint) == (owner == 1))
                    {
                        ret.Add(c);
                    }
                }
                return ret;
            }
            // Any owner value other than 1 or 2 maps to the AddressBook store.
            return storeCerts(owner == 1 ? StoreName.My : owner == 2 ? StoreName.CertificateAuthority : StoreName.AddressBook);
        }

        private static X509Certificate2Collection storeCerts(StoreName name)
        {
            X509Store store = new X509Store(name, StoreLocation.CurrentUser);
            try
            {
                // OpenExistingOnly makes a missing store throw instead of being created. That
                // exception yields an empty collection.
                store.Open(OpenFlags.ReadOnly | OpenFlags.OpenExistingOnly);
                // Close で中身が消えるので写しを返す
                return new X509Certificate2Collection(store.Certificates);
            }
            catch (CryptographicException)
            {
                return new X509Certificate2Collection();
            }
            finally
            {
                store.Close();
            }
        }

        public void freeCertList(MCESigCertList list)
        {
            if (list != null)
            {
                // Only empties the list, and key containers are left as they are. A null list is
                // ignored.
                list.m_certs.Clear();
            }
        }

        /// <summary>
        /// 証明書を検証する（有効期間・署名・信頼点までのパス）。失効は確認しない。有効で 1、無効で 0。
        /// </summary>
        public int verifyCert(MCESigData cert, MCESigVerifyOption option)
        {
            return m_st.Run(() =>
            {
                X509Certificate2 c = parseCert(cert.Bytes);
                // The pool starts with the caller's anchors. Mode 0 adds the current user's CA and
                // root stores, and mode 1 uses the anchors alone.
                List<X509Certificate2> pool = new List<X509Certificate2>(option.m_anchors);
                if (option.m_trustAnchorMode == 0)
                {
                    pool.AddRange(storeCerts(StoreName.CertificateAuthority).Cast<X509Certificate2>());
                    pool.AddRange(storeCerts(StoreName.Root).Cast<X509Certificate2>());
                }
                DateTime now = DateTime.Now;
                // Each pass checks one certificate, starting with the leaf and moving on to its
                // issuer. After 16 passes without reaching a trust point, the path is rejected
                // with E_CERT_CHAIN.
                for (int depth = 0; depth < 16; depth++)
                {
                    // Every certificate on the path, anchors included, is checked against the
                    // local time.
                    if (now < c.NotBefore || c.NotAfter < now)
                    {
                        throw new ESigEngineException(ErrorCode.E_CERT_VALIDITY);
                    }
                    // Mode 1 stops at the first certificate whose thumbprint equals an anchor's,
                    // and this can be the leaf itself.
                    if (option.m_trustAnchorMode == 1 && option.m_anchors.Exists(a => a.Thumbprint == c.Thumbprint))
                    {
                        return 1;
                    }
                    // Mode 0 accepts any certificate on the path, leaf included, that names itself
                    // as issuer and verifies with its own key.
                    if (option.m_trustAnchorMode == 0 && c.Subject == c.Issuer && signedBy(c, c))
                    {
                        return 1;
                    }
                    // Issuers are matched first by exact Subject string and then by signature.
                    // Among several certificates with the same name, such as a renewed CA, the one
                    // whose key verifies is chosen. No name match gives E_CERT_CHAIN, and name
                    // matches without a verifying key give E_CERT_SIGNATURE.
                    List<X509Certificate2> named = pool.FindAll(i => i.Subject == c.Issuer);
                    X509Certificate2 issuer = named.Find(i => signedBy(c, i));
                    if (issuer == null)
                    {
                        throw new ESigEngineException(named.Count == 0 ? ErrorCode.E_CERT_CHAIN : ErrorCode.E_CERT_SIGNATURE);
                    }
                    c = issuer;
                }
                throw new ESigEngineException(ErrorCode.E_CERT_CHAIN);
            }, 0);
        }

        /// <summary>
        /// ハッシュ値（長さでアルゴリズムを決める）に証明書の秘密鍵で RSA 署名する。
        /// ICカードのセッションではカードが署名する。
        /// </summary>
        public MCESigData computeSignature(int keySpec, MCESigCert cert, MCESigData hash)
        {
            return m_st.Run(() =>
            {
                byte[] h = hash.Bytes;
                // In a card session the card computes the signature, and any card error is
                // reported as E_NO_PRIVATE_KEY.
                if (m_card != null)
                {
                    try
                    {
                        return new MCESigData(m_card.SignHash(cert.m_x509, h));
                    }
                    catch (ICCardException)
                    {
                        throw new ESigEngineException(ErrorCode.E_NO_PRIVATE_KEY);
                    }
                }
                // Otherwise the certificate's key is opened and the digest is chosen by hash
                // length. For example, 32 bytes gives SHA256, and its OID is passed to SignHash.
                using (RSACryptoServiceProvider rsa = cert.openPrivateKey())
                {
                    return new MCESigData(rsa.SignHash(h, CryptoConfig.MapNameToOID(hashName(h.Length))));
                }
            }, null);
        }

        /// <summary>
        /// Only the five listed lengths are accepted; any other, such as 28, throws
        /// E_NOT_SUPPORTED. Length alone decides, so a 32-byte value is always treated as SHA-256.
        /// </summary>
        internal static string hashName(int hashLength)
        {
            switch (hashLength)
            {
                case 16: return "MD5";
                case 20: return "SHA1";
                case 32: return "SHA256";
                case 48: return "SHA384";
                case 64: return "SHA512";
            }
            throw new ESigEngineException(ErrorCode.E_NOT_SUPPORTED);
        }

        internal static X509Certificate2 parseCert(byte[] der)
        {
            // DER that cannot be read raises CryptographicException, which becomes E_CERT_DATA.
            try
            {
                return new X509Certificate2(der);
            }
            catch (CryptographicException)
            {
                throw new ESigEngineException(ErrorCode.E_CERT_DATA);
            }
        }

        // c の署名が issuer の公開鍵（RSA）で検証できるか
        private static bool signedBy(X509Certificate2 c, X509Certificate2 issuer)
        {
            string hash;
            // Only RSA signatures with MD5, SHA-1, SHA-256, SHA-384 or SHA-512 are recognized. Any
            // other algorithm counts as not signed by this issuer.
            switch (c.SignatureAlgorithm.Value)
            {
                case "1.2.840.113549.1.1.4": hash = "MD5"; break;
                case "1.2.840.113549.1.1.5": hash = "SHA1"; break;
                case "1.2.840.113549.1.1.11": hash = "SHA256"; break;
                case "1.2.840.113549.1.1.12": hash = "SHA384"; break;
                case "1.2.840.113549.1.1.13": hash = "SHA512"; break;
                default: return false;
            }
            // An issuer whose key is not an RSACryptoServiceProvider also counts as not signing.
            RSACryptoServiceProvider rsa = issuer.PublicKey.Key as RSACryptoServiceProvider;
            if (rsa == null)
            {
                return false;
            }
            // Certificate ::= SEQUENCE { tbsCertificate, signatureAlgorithm, signatureValue BIT STRING }
            byte[] der = c.RawData;
            int pos = 0;
            // Skips the outer SEQUENCE header, which leaves pos on the tbsCertificate tag.
            derHeader(der, ref pos);
            int tbsStart = pos;
            int tbsLen = derHeader(der, ref pos);
            pos += tbsLen;
            // The signed bytes are the whole tbsCertificate, header included, from its tag to the
            // end of its content.
            byte[] tbs = new byte[pos - tbsStart];
            Array.Copy(der, tbsStart, tbs, 0, tbs.Length);
            // Skips over signatureAlgorithm.
            int algLen = derHeader(der, ref pos);
            pos += algLen;
            // The first content byte of the BIT STRING counts unused bits, so it is left out. For
            // example, a header 03 82 01 01 gives 257 content bytes and a 256-byte signature that
            // starts one byte later.
            int sigLen = derHeader(der, ref pos) - 1;
            byte[] sig = new byte[sigLen];
            Array.Copy(der, pos + 1, sig, 0, sigLen);
            using (HashAlgorithm h = HashAlgorithm.Create(hash))
            {
                // The hash of the tbs bytes is checked against the signature with the issuer's
                // public key.
                return rsa.VerifyHash(h.ComputeHash(tbs), CryptoConfig.MapNameToOID(hash), sig);
            }
        }

        // DER のタグと長さを読み、内容の長さを返す（pos は内容の先頭へ進む）
        private static int derHeader(byte[] der, ref int pos)
        {
            // Steps over the tag byte, then reads the length. In short form the byte itself is the
            // length (0x0D gives 13). In long form the low 7 bits give how many big-endian length
            // bytes follow, so 82 03 E8 gives 1000.
            pos++;
            int len = der[pos++];
            if (len > 0x80)
            {
                int n = len & 0x7F;
                len = 0;
                while (n-- > 0) len = (len << 8) | der[pos++];
            }
            return len;
        }
    }
}
