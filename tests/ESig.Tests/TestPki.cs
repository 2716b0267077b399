using System;
using System.Collections;
using System.IO;
using System.Security.Cryptography;
using Mono.Security.X509;

namespace ESig.Tests
{
    /// <summary>Test certificates made at test time: a CA, end-entity certificates, PKCS#12 files.</summary>
    public sealed class TestPki
    {
        public readonly RSA CaKey = new RSACryptoServiceProvider(1024);
        public readonly byte[] CaCert;
        private int m_serial = 1;

        public TestPki()
        {
            CaCert = Issue("CN=ESig Test CA", CaKey, "CN=ESig Test CA", CaKey, DateTime.Now.AddDays(-1), DateTime.Now.AddYears(1));
        }

        /// <summary>A certificate for subject and key, signed by issuer's key.</summary>
        public byte[] Issue(string subject, RSA key, string issuer, RSA issuerKey, DateTime from, DateTime to)
        {
            X509CertificateBuilder b = new X509CertificateBuilder(3);
            b.SerialNumber = new byte[] { (byte)m_serial++, 0x11 };
            b.IssuerName = issuer;
            b.SubjectName = subject;
            b.NotBefore = from.ToUniversalTime();
            b.NotAfter = to.ToUniversalTime();
            b.SubjectPublicKey = key;
            b.Hash = "SHA256";
            return b.Sign(issuerKey);
        }

        /// <summary>An end-entity certificate issued by the CA, valid now.</summary>
        public byte[] Issue(string subject, RSA key)
        {
            return Issue(subject, key, "CN=ESig Test CA", CaKey, DateTime.Now.AddDays(-1), DateTime.Now.AddYears(1));
        }

        /// <summary>Writes a PKCS#12 file holding each (certificate, key) pair; a null key adds the certificate alone.</summary>
        public static string WritePkcs12(string path, string password, params object[] certAndKey)
        {
            PKCS12 p12 = new PKCS12();
            p12.Password = password;
            for (int i = 0; i < certAndKey.Length; i += 2)
            {
                Hashtable attrs = new Hashtable();
                attrs.Add(PKCS9.localKeyId, new ArrayList { new byte[] { (byte)i, 1 } });
                p12.AddCertificate(new X509Certificate((byte[])certAndKey[i]), attrs);
                if (certAndKey[i + 1] != null)
                {
                    p12.AddPkcs8ShroudedKeyBag((RSA)certAndKey[i + 1], attrs);
                }
            }
            File.WriteAllBytes(path, p12.GetBytes());
            return path;
        }
    }
}
