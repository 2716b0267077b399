/*
 * Holds the objects the engine passes around: byte data, certificates, certificate search
 * conditions, certificate lists, public-key blobs and verify options. MCESigData owns a byte array
 * that the other classes wrap and unwrap through Bytes. MCESigCert parses DER into an
 * X509Certificate2 and caches its text fields. It also ties the certificate to an RSA key
 * container named from its thumbprint. persistPrivateKey writes a key into that container and
 * records the certificate in a process-wide list, and keyContainer and openPrivateKey find the key
 * there later. Methods returning int mostly use 1 for success and 0 for failure, either directly
 * or through a CESigStatus.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using eSignature.Exception;

namespace eSiglib
{
    public partial class MCESigData
    {
        /// <summary>
        /// Starts as an empty array, so before any setData getSize returns 0 and getData copies
        /// nothing.
        /// </summary>
        private byte[] m_data = new byte[0];

        public MCESigData()
        {
            unsafe { m_CESigData = Module1.New<CESigData>(this); }
        }

        internal MCESigData(byte[] data) : this()
        {
            // Keeps the caller's array itself rather than a copy, so later changes to that array
            // show through Bytes.
            m_data = data;
        }

        /// <summary>先頭 len バイトを複写して保持する</summary>
        public int setData(byte[] data, int len)
        {
            // Replaces any earlier content with a fresh array of len bytes, so later changes to
            // data do not reach this object; len must not exceed data.Length for the copy to
            // succeed.
            m_data = new byte[len];
            Array.Copy(data, m_data, len);
            return 1;
        }

        public int getSize()
        {
            return m_data.Length;
        }

        /// <summary>保持するデータを buf に複写する</summary>
        public int getData(byte[] buf)
        {
            // Copies min(buf.Length, size) bytes. With 10 bytes held and a 4-byte buf only the
            // first 4 are written, and with a larger buf the rest of buf is left as it was. It
            // returns 1 even when truncating, so callers size buf with getSize first.
            Array.Copy(m_data, buf, Math.Min(buf.Length, m_data.Length));
            return 1;
        }

        /// <summary>
        /// Lets the other classes in this library read the bytes without copying them.
        /// </summary>
        internal byte[] Bytes
        {
            get { return m_data; }
        }
    }

    public partial class MCESigCert
    {
        /// <summary>
        /// The parsed certificate, set by setData or by the internal constructor.
        /// </summary>
        internal X509Certificate2 m_x509;
        /// <summary>
        /// Where this certificate's private key sits; null when no container was found, which
        /// openPrivateKey turns into E_NO_PRIVATE_KEY.
        /// </summary>
        internal CspParameters m_keyContainer;
        /// <summary>
        /// Read here only by getKeySpec.
        /// </summary>
        internal bool m_onCard;

        // 鍵コンテナの CSP（Microsoft Enhanced RSA and AES Cryptographic Provider）
        internal const string KEY_PROVIDER = "Microsoft Enhanced RSA and AES Cryptographic Provider";
        internal const int KEY_PROVIDER_TYPE = 24;
        internal const int AT_KEYEXCHANGE = 1;
        internal const int AT_SIGNATURE = 2;

        public MCESigCert()
        {
            unsafe { m_CESigCert = Module1.New<CESigCert>(this); }
        }

        internal MCESigCert(X509Certificate2 cert) : this()
        {
            setData(cert.RawData, cert.RawData.Length);
            // Overrides the copy that setData parsed, so the caller's own certificate object, with
            // whatever key it carries, is the one used later.
            m_x509 = cert;
        }

        /// <summary>DER の証明書を設定する。証明書として読めなければ 0。</summary>
        public int setData(byte[] data, int len)
        {
            // The bytes are copied into a fresh MCESigData first, so the stored certificate data
            // does not share the caller's array.
            MCESigData d = new MCESigData();
            d.setData(data, len);
            try
            {
                // If parsing throws, 0 is returned before any field is assigned, so the object
                // keeps its previous certificate and cached fields.
                m_x509 = new X509Certificate2(d.Bytes);
            }
            catch (CryptographicException)
            {
                return 0;
            }
            m_certData = d;
            m_lpSerialNumber = m_x509.SerialNumber;
            // A DSA public key (the same OID as OID_DSA in MCESigCertGetKey) gives 2; anything
            // else, RSA included, gives 1.
            m_iAlgorithm = m_x509.PublicKey.Oid.Value == "1.2.840.10040.4.1" ? 2 : 1;
            // Validity is stored as 14-digit yyyyMMddHHmmss text taken from X509Certificate2's
            // local-time values.
            m_lpNotBefore = m_x509.NotBefore.ToString("yyyyMMddHHmmss");
            m_lpNotAfter = m_x509.NotAfter.ToString("yyyyMMddHHmmss");
            m_lpIssuerDN = m_x509.Issuer;
            m_lpSubjectDN = m_x509.Subject;
            m_lpNickName = m_x509.FriendlyName;
            return 1;
        }

        public MCESigData getData()
        {
            return m_certData;
        }

        public String getKeyContainerName()
        {
            return m_keyContainer == null ? null : m_keyContainer.KeyContainerName;
        }

        public String getProviderName()
        {
            return m_keyContainer == null ? null : m_keyContainer.ProviderName;
        }

        public int getProviderType()
        {
            return m_keyContainer == null ? 0 : m_keyContainer.ProviderType;
        }

        public int getKeySpec()
        {
            // Without a container, a card-held key reports AT_SIGNATURE and any other certificate
            // 0. With a container, KeyNumber is returned, which containerFor sets to
            // AT_KEYEXCHANGE.
            return m_keyContainer == null ? (m_onCard ? AT_SIGNATURE : 0) : m_keyContainer.KeyNumber;
        }

        public int getIsMachineKeyset()
        {
            // Containers found by keyContainer carry only UseExistingKey in Flags, so they report
            // 0 here.
            return m_keyContainer != null && (m_keyContainer.Flags & CspProviderFlags.UseMachineKeyStore) != 0 ? 1 : 0;
        }

        // 鍵を鍵コンテナに保存した証明書（プロセス内）
        internal static readonly List<X509Certificate2> s_persisted = new List<X509Certificate2>();

        // 証明書の鍵コンテナ（種類 24、KeyNumber = 鍵仕様）
        private static CspParameters containerFor(X509Certificate2 c)
        {
            // The name is "eSiglib-" plus the thumbprint, so every MCESigCert for the same
            // certificate reaches the same container in this process or a later one.
            CspParameters csp = new CspParameters(KEY_PROVIDER_TYPE, KEY_PROVIDER, "eSiglib-" + c.Thumbprint);
            csp.KeyNumber = AT_KEYEXCHANGE;
            return csp;
        }

        /// <summary>証明書の鍵コンテナが既にあればその場所、なければ null</summary>
        internal static CspParameters keyContainer(X509Certificate2 c)
        {
            CspParameters csp = containerFor(c);
            // UseExistingKey makes the RSACryptoServiceProvider constructor throw
            // CryptographicException when the container is absent, so opening and disposing it is
            // a probe that never creates a key. The returned parameters keep that flag, so
            // openPrivateKey also fails instead of creating an empty key.
            csp.Flags = CspProviderFlags.UseExistingKey;
            try
            {
                new RSACryptoServiceProvider(csp).Dispose();
                return csp;
            }
            catch (CryptographicException)
            {
                return null;
            }
        }

        /// <summary>
        /// 秘密鍵を鍵コンテナに保存し、その場所を覚える。同じ名前のコンテナが既にあれば置き換える。
        /// </summary>
        internal void persistPrivateKey(RSA rsa)
        {
            // A null key is ignored and m_keyContainer stays as it was; otherwise m_x509 must be
            // set, because containerFor reads its thumbprint.
            if (rsa == null)
            {
                return;
            }
            // The private part is needed, and a public-only key throws here before the container
            // is touched.
            RSAParameters p = rsa.ExportParameters(true);
            CspParameters csp = containerFor(m_x509);
            // Opening without UseExistingKey creates the container if needed. Turning persistence
            // off and calling Clear then deletes it, so the import below starts from an empty
            // container instead of mixing with an older key.
            using (RSACryptoServiceProvider old = new RSACryptoServiceProvider(csp))
            {
                old.PersistKeyInCsp = false;
                old.Clear();
            }
            using (RSACryptoServiceProvider key = new RSACryptoServiceProvider(csp))
            {
                key.ImportParameters(p);
                // Keeps the imported key in the container after the provider is disposed.
                key.PersistKeyInCsp = true;
            }
            // Re-probing records the container with UseExistingKey, the form openPrivateKey
            // expects.
            m_keyContainer = keyContainer(m_x509);
            lock (s_persisted)
            {
                // Removing by thumbprint first keeps one entry per certificate however often a key
                // is persisted. The entry added is a new copy built from raw bytes, so the shared
                // list holds no key and does not follow later changes to m_x509.
                s_persisted.RemoveAll(c => c.Thumbprint == m_x509.Thumbprint);
                s_persisted.Add(new X509Certificate2(m_x509.RawData));
            }
        }

        /// <summary>key が証明書 c の公開鍵と対になるか</summary>
        internal static bool isKeyOf(RSA key, X509Certificate2 c)
        {
            // Only the moduli are compared, as Base64 strings; the exponent is not. A certificate
            // whose public key is not RSA gives false.
            RSA pub = c.PublicKey.Key as RSA;
            return pub != null && Convert.ToBase64String(pub.ExportParameters(false).Modulus) == Convert.ToBase64String(key.ExportParameters(false).Modulus);
        }

        /// <summary>秘密鍵を結び付けた証明書（CMS の署名・復号用）を作る</summary>
        internal static X509Certificate2 withKey(X509Certificate2 c, AsymmetricAlgorithm key)
        {
            // Builds an in-memory PKCS#12 holding the certificate and key, with the thumbprint as
            // password, then loads it back so the result carries the private key. Exportable lets
            // that key be exported again from the loaded certificate.
            Mono.Security.X509.PKCS12 p = new Mono.Security.X509.PKCS12();
            p.Password = c.Thumbprint;
            p.AddCertificate(new Mono.Security.X509.X509Certificate(c.RawData));
            p.AddPkcs8ShroudedKeyBag(key);
            return new X509Certificate2(p.GetBytes(), c.Thumbprint, X509KeyStorageFlags.Exportable);
        }

        /// <summary>鍵コンテナの秘密鍵を開く。鍵がなければエンジン例外。</summary>
        internal RSACryptoServiceProvider openPrivateKey()
        {
            // Callers own and dispose the returned provider.
            if (m_keyContainer == null)
            {
                throw new ESigEngineException(ErrorCode.E_NO_PRIVATE_KEY);
            }
            return new RSACryptoServiceProvider(m_keyContainer);
        }
    }

    public partial class MCESigCertCond
    {
        /// <summary>
        /// Starts at 1, the first code in setOwner's range.
        /// </summary>
        internal int m_owner = 1;
        internal string m_issuer;
        internal string m_subject;
        internal DateTime? m_validity;

        public MCESigCertCond()
        {
            unsafe { m_CESigCertCond = Module1.New<CESigCertCond>(this); }
        }

        /// <summary>所有者 1:MY 2:CA 3:その他。範囲外は 0。</summary>
        public int setOwner(int owner)
        {
            // An out-of-range value returns 0 and keeps the previous owner.
            if (owner < 1 || owner > 3)
            {
                return 0;
            }
            m_owner = owner;
            return 1;
        }

        /// <summary>発行者名（部分一致）。null は条件なし。</summary>
        public int setIssuer(String issuer)
        {
            m_issuer = issuer;
            return 1;
        }

        /// <summary>主体者名（部分一致）。null は条件なし。</summary>
        public int setSubject(String subject)
        {
            m_subject = subject;
            return 1;
        }

        /// <summary>有効日（yyyyMMdd、yyyyMMddHHmmss または日付文字列）。null は条件なし、読めなければ 0。</summary>
        public int setValidityDate(String date)
        {
            DateTime d;
            if (date == null)
            {
                m_validity = null;
                return 1;
            }
            // The two fixed formats are tried with the invariant culture first, then a general
            // parse with the current culture; "yyyyMMdd" gives midnight of that day. On failure 0
            // is returned and the previous date stays.
            if (!DateTime.TryParseExact(date, new string[] { "yyyyMMdd", "yyyyMMddHHmmss" }, CultureInfo.InvariantCulture, DateTimeStyles.None, out d)
                && !DateTime.TryParse(date, out d))
            {
                return 0;
            }
            m_validity = d;
            return 1;
        }

        unsafe internal CESigCertCond* getCESigCertCond()
        {
            return m_CESigCertCond;
        }

        /// <summary>証明書がこの条件（発行者・主体者・有効日）に合うか</summary>
        internal bool matches(X509Certificate2 c)
        {
            // Issuer and subject match as case-insensitive substrings, so "test" matches "CN=Test
            // CA", and the validity check is inclusive at both ends. Null fields are skipped, so a
            // fresh condition matches every certificate.
            return (m_issuer == null || c.Issuer.IndexOf(m_issuer, StringComparison.OrdinalIgnoreCase) >= 0)
                && (m_subject == null || c.Subject.IndexOf(m_subject, StringComparison.OrdinalIgnoreCase) >= 0)
                && (m_validity == null || (c.NotBefore <= m_validity.Value && m_validity.Value <= c.NotAfter));
        }
    }

    public partial class MCESigCertList
    {
        internal List<MCESigCert> m_certs = new List<MCESigCert>();

        public MCESigCertList()
        {
            unsafe { m_CESigCertList = Module1.New<CESigCertList>(this); }
        }

        public int getNum()
        {
            return m_certs.Count;
        }

        /// <summary>index 番目の証明書。範囲外は null。</summary>
        public MCESigCert getCert(int index)
        {
            // A negative or too-large index gives null instead of throwing.
            return index >= 0 && index < m_certs.Count ? m_certs[index] : null;
        }
    }

    public partial class MCESigCertGetKey
    {
        private CESigStatus m_st = new CESigStatus();
        private const string OID_DSA = "1.2.840.10040.4.1";

        public MCESigCertGetKey()
        {
            unsafe { m_CESigCertGetKey = Module1.New<CESigCertGetKey>(this); }
        }

        public int getStatus() { return m_st.m_status; }
        public int getErrCode() { return m_st.m_errCode; }
        public String getErrMessage() { return m_st.m_errMessage; }

        /// <summary>
        /// 証明書（DER）から公開鍵 BLOB（CAPI 形式）を取り出す。isDsa は DSA 鍵なら 1、RSA なら 0。
        /// </summary>
        public int publicKeyBlobFromCertificateRawData(MCESigData certData, ref MCESigData publicKey, ref IntPtr isDsa)
        {
            MCESigData blob = null;
            bool dsa = false;
            // publicKey and isDsa are assigned even when Run returns 0: publicKey becomes null,
            // and isDsa is 1 only if the key was read as DSA before the failure.
            int ret = m_st.Run(() =>
            {
                X509Certificate2 c = MCESignatureX.parseCert(certData.Bytes);
                dsa = c.PublicKey.Oid.Value == OID_DSA;
                AsymmetricAlgorithm key = c.PublicKey.Key;
                // The key is cast to its CAPI provider type to reach ExportCspBlob; false exports
                // the public part only.
                blob = new MCESigData(dsa ? ((DSACryptoServiceProvider)key).ExportCspBlob(false) : ((RSACryptoServiceProvider)key).ExportCspBlob(false));
                return 1;
            }, 0);
            publicKey = blob;
            isDsa = new IntPtr(dsa ? 1 : 0);
            return ret;
        }

        /// <summary>RSA 公開鍵 BLOB を指数（整数）と法（ビッグエンディアン）に展開する</summary>
        public int importPublicKeyBlob(MCESigData publicKey, ref IntPtr exponent, ref MCESigData modulus)
        {
            RSAParameters p = new RSAParameters();
            int ret = m_st.Run(() =>
            {
                using (RSACryptoServiceProvider rsa = new RSACryptoServiceProvider())
                {
                    rsa.ImportCspBlob(publicKey.Bytes);
                    p = rsa.ExportParameters(false);
                }
                return 1;
            }, 0);
            // The outputs are written only when Run returns nonzero, so on failure the caller's
            // ref values stay as they were.
            if (ret != 0)
            {
                int e = 0;
                // The exponent bytes are big-endian and are folded into an int. For example, bytes
                // 01 00 01 give ((1 << 8 | 0) << 8) | 1 = 65537, and any bytes beyond four are
                // shifted out.
                foreach (byte b in p.Exponent) e = (e << 8) | b;
                exponent = new IntPtr(e);
                modulus = new MCESigData(p.Modulus);
            }
            return ret;
        }

        /// <summary>DSA 公開鍵 BLOB を P, Q, G, Y, J, Seed に展開する。algorithm には Counter を返す。</summary>
        public int importPublicKeyBlob(MCESigData publicKey, ref MCESigData p, ref MCESigData q, ref MCESigData g,
            ref MCESigData y, ref MCESigData j, ref MCESigData seed, ref IntPtr algorithm)
        {
            DSAParameters d = new DSAParameters();
            int ret = m_st.Run(() =>
            {
                using (DSACryptoServiceProvider dsa = new DSACryptoServiceProvider())
                {
                    dsa.ImportCspBlob(publicKey.Bytes);
                    d = dsa.ExportParameters(false);
                }
                return 1;
            }, 0);
            if (ret != 0)
            {
                p = new MCESigData(d.P);
                q = new MCESigData(d.Q);
                g = new MCESigData(d.G);
                y = new MCESigData(d.Y);
                // J and Seed may be absent from the blob; they become empty data rather than null.
                j = new MCESigData(d.J ?? new byte[0]);
                seed = new MCESigData(d.Seed ?? new byte[0]);
                // Counter comes back through the parameter named algorithm.
                algorithm = new IntPtr(d.Counter);
            }
            return ret;
        }
    }

    public partial class MCESigVerifyOption
    {
        private CESigStatus m_st = new CESigStatus();
        internal int m_trustAnchorMode;
        internal List<X509Certificate2> m_anchors = new List<X509Certificate2>();

        public MCESigVerifyOption()
        {
            unsafe { m_CESigVerifyOption = Module1.New<CESigVerifyOption>(this); }
        }

        public int getStatus() { return m_st.m_status; }

        /// <summary>信頼点の種別 0:自己署名ルート 1:指定の信頼点</summary>
        public int setTrustAnchorMode(int mode)
        {
            // Any int is stored; no range check is made here.
            m_trustAnchorMode = mode;
            return 1;
        }

        /// <summary>信頼点の証明書（DER）を追加する</summary>
        public int addTrustAnchor(MCESigData cert)
        {
            // The certificate is appended only if parseCert returns inside Run without throwing.
            return m_st.Run(() =>
            {
                m_anchors.Add(MCESignatureX.parseCert(cert.Bytes));
                return 1;
            }, 0);
        }
    }
}
