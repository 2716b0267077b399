// Stand-in for the IC card (JPKI card, My Number card) and its reader middleware.
// The "card" is a software token: a PKCS#12 file holding the card's keys and certificates,
// protected by the card PIN. The file is $ICCARD_TOKEN, or ~/.iccard/jpki.p12 (JPKI card) and
// ~/.iccard/mynumber.p12 (My Number card); the PIN is $ICCARD_PIN. No file means no card.
// Opened with the PIN, the card's signing key is served in the card provider's default key container
// (Mono's key-pair store), where XML signing (SignXML) reads it.
using System;
using System.IO;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using Mono.Security.Cryptography;
using Mono.Security.X509;

namespace ICCard
{
    /// <summary>カード操作の失敗（カードなし・PIN 不一致・鍵なし）</summary>
    public class ICCardException : Exception
    {
        public ICCardException(bool pinError, string message) : base(message)
        {
            PinError = pinError;
        }

        public bool PinError { get; private set; }
    }

    /// <summary>差し込まれた IC カード 1 枚</summary>
    public sealed class ICCardToken : IDisposable
    {
        private PKCS12 m_contents;

        private ICCardToken(PKCS12 contents)
        {
            m_contents = contents;
        }

        /// <summary>カードの種類（3:JPKI 5:マイナンバー）のトークンファイル</summary>
        public static string TokenFile(int kind)
        {
            string path = Environment.GetEnvironmentVariable("ICCARD_TOKEN");
            if (!string.IsNullOrEmpty(path))
            {
                return path;
            }
            string home = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile);
            return Path.Combine(Path.Combine(home, ".iccard"), kind == 5 ? "mynumber.p12" : "jpki.p12");
        }

        /// <summary>カードを開き PIN を照合する</summary>
        public static ICCardToken Open(int kind)
        {
            string file = TokenFile(kind);
            if (!File.Exists(file))
            {
                throw new ICCardException(false, "No IC card: " + file);
            }
            ICCardToken token;
            try
            {
                token = new ICCardToken(new PKCS12(File.ReadAllBytes(file), Environment.GetEnvironmentVariable("ICCARD_PIN")));
            }
            catch (CryptographicException)
            {
                throw new ICCardException(true, "PIN mismatch");
            }
            token.ServeSigningKey();
            return token;
        }

        // 鍵を持つ最初の証明書の鍵を、カードの CSP の既定の鍵コンテナ（署名鍵）として鍵ペアストアに置く
        private void ServeSigningKey()
        {
            X509Certificate2Collection certs = Certificates(true);
            if (certs.Count > 0)
            {
                CspParameters csp = new CspParameters(1, "JPKI Crypto Service Provider");
                csp.KeyNumber = 2;
                csp.Flags = CspProviderFlags.UseDefaultKeyContainer;
                new KeyPairPersistence(csp, Key(certs[0]).ToXmlString(true)).Save();
            }
        }

        /// <summary>カード上の証明書。withKey が真なら鍵を持つもの、偽ならそれ以外。</summary>
        public X509Certificate2Collection Certificates(bool withKey)
        {
            X509Certificate2Collection ret = new X509Certificate2Collection();
            foreach (Mono.Security.X509.X509Certificate c in m_contents.Certificates)
            {
                X509Certificate2 cert = new X509Certificate2(c.RawData);
                if ((KeyOf(cert) != null) == withKey)
                {
                    ret.Add(cert);
                }
            }
            return ret;
        }

        /// <summary>証明書に対応するカード上の鍵で、ハッシュ値に RSA (PKCS#1 v1.5) 署名する</summary>
        public byte[] SignHash(X509Certificate2 cert, byte[] hash)
        {
            string name = hash.Length == 16 ? "MD5" : hash.Length == 20 ? "SHA1" : hash.Length == 32 ? "SHA256" : hash.Length == 48 ? "SHA384" : "SHA512";
            return Key(cert).SignHash(hash, CryptoConfig.MapNameToOID(name));
        }

        /// <summary>カード内で鍵と結び付いた証明書（CMS 署名用）</summary>
        public X509Certificate2 KeyedCertificate(X509Certificate2 cert)
        {
            PKCS12 p = new PKCS12();
            p.Password = cert.Thumbprint;
            p.AddCertificate(new Mono.Security.X509.X509Certificate(cert.RawData));
            p.AddPkcs8ShroudedKeyBag(Key(cert));
            return new X509Certificate2(p.GetBytes(), cert.Thumbprint, X509KeyStorageFlags.Exportable);
        }

        private RSACryptoServiceProvider Key(X509Certificate2 cert)
        {
            RSACryptoServiceProvider key = KeyOf(cert);
            if (key == null)
            {
                throw new ICCardException(false, "The card holds no key for " + cert.Subject);
            }
            return key;
        }

        private RSACryptoServiceProvider KeyOf(X509Certificate2 cert)
        {
            string modulus = Convert.ToBase64String(((RSA)cert.PublicKey.Key).ExportParameters(false).Modulus);
            foreach (object key in m_contents.Keys)
            {
                RSACryptoServiceProvider rsa = key as RSACryptoServiceProvider;
                if (rsa != null && Convert.ToBase64String(rsa.ExportParameters(false).Modulus) == modulus)
                {
                    return rsa;
                }
            }
            return null;
        }

        public void Dispose()
        {
            m_contents = null;
        }
    }
}
