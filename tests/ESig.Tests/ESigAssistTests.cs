/*
 * ESigFixture builds a TestPki CA, issues two signer certificates and writes both with their keys
 * into one PKCS#12 file in a per-fixture temp folder. Through IClassFixture, xUnit shares one
 * fixture across the class while giving each test its own ESigAssistTests and so its own
 * ESigAssist. The tests find Taro's certificate through GetCertList, then sign with SignXML or
 * SignXMLEx and write the output with Write. The written path goes to VerifyXML or VerifyXMLEx,
 * and some tests edit the file between signing and verifying to check that tampering is caught.
 * Other tests cover certificate chain checks and the IC card token read through environment
 * variables.
 */
using System;
using System.IO;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Security.Cryptography.Xml;
using System.Text;
using System.Xml;
using TelnoTia.ESig;
using Xunit;

namespace ESig.Tests
{
    /// <summary>A CA, two signer certificates in one PKCS#12 file, and a scratch folder.</summary>
    public sealed class ESigFixture
    {
        /// <summary>
        /// Field initializers run in textual order before the constructor body, so the CA and
        /// Taro's key already exist when the constructor issues certificates.
        /// </summary>
        public readonly TestPki Pki = new TestPki();
        public readonly RSA TaroKey = new RSACryptoServiceProvider(1024);
        public readonly byte[] TaroCert;
        /// <summary>
        /// The "N" format gives 32 hex digits without hyphens, so each fixture writes into its own
        /// new folder.
        /// </summary>
        public readonly string Dir = Path.Combine(Path.GetTempPath(), "esig-" + Guid.NewGuid().ToString("N"));
        public readonly string P12;

        public ESigFixture()
        {
            Directory.CreateDirectory(Dir);
            TaroCert = Pki.Issue("CN=Taro Signer, O=Test Office", TaroKey);
            RSA other = new RSACryptoServiceProvider(1024);
            // The call takes (certificate, key) pairs, so this file holds Taro at index 0 and
            // Hanako at index 2, each pair tied by its own localKeyId. "pass1234" is the password
            // every lookup below must pass.
            P12 = TestPki.WritePkcs12(Path.Combine(Dir, "signers.p12"), "pass1234",
                TaroCert, TaroKey, Pki.Issue("CN=Hanako Other, O=Test Office", other), other);
        }

        /// <summary>Taro's certificate, found through GetCertList in the PKCS#12 file.</summary>
        public ESigCert Taro(ESigAssist assist)
        {
            // A new condition is built on each call, so one test's filter changes never leak into
            // another test.
            ESigCertCond cond = new ESigCertCond();
            cond.CertLocation = ESigCertCond.CERT_LOCATION.PKCS12_FILE;
            cond.SetPKCS12File(P12, "pass1234");
            // Only Taro's subject contains "Taro", so GetCert(0) below is Taro's certificate.
            cond.CertSubject = "Taro";
            return assist.GetCertList(cond).GetCert(0);
        }

        /// <summary>
        /// Returns the path because VerifyXML and VerifyXMLEx take a file name.
        /// </summary>
        public string Write(string name, byte[] data)
        {
            string path = Path.Combine(Dir, name);
            File.WriteAllBytes(path, data);
            return path;
        }
    }

    public class ESigAssistTests : IClassFixture<ESigFixture>
    {
        /// <summary>
        /// The office number "1234567890" and amount "1500" are the strings the tests search for or
        /// replace to detect content and tampering.
        /// </summary>
        private static readonly byte[] Invoice = Encoding.UTF8.GetBytes("<invoice><office>1234567890</office><amount>1500</amount></invoice>");
        private readonly ESigFixture f;
        private readonly ESigAssist assist = new ESigAssist();

        public ESigAssistTests(ESigFixture fixture)
        {
            f = fixture;
        }

        [Fact]
        public void CertListFromPkcs12IsFilteredBySubject()
        {
            ESigCertCond cond = new ESigCertCond();
            cond.CertLocation = ESigCertCond.CERT_LOCATION.PKCS12_FILE;
            cond.SetPKCS12File(f.P12, "pass1234");
            // With no subject filter, both certificates written by the fixture are listed.
            Assert.Equal(2, assist.GetCertList(cond).Count);

            cond.CertSubject = "Hanako";
            ESigCertList list = assist.GetCertList(cond);
            Assert.Equal(1, list.Count);
            Assert.Contains("CN=Hanako Other", list.GetCert(0).Subject);
            Assert.Equal(24, list.GetCert(0).GetProviderType());

            // Both certificates start one day before the test run, so a validity date years
            // earlier matches neither.
            cond.CertValidity = "19990101";
            Assert.Equal(0, assist.GetCertList(cond).Count);
        }

        [Fact]
        public void StoreCertificateUsesPersistedKeyAndChainsToStoreCa()
        {
            X509Store my = new X509Store(StoreName.My, StoreLocation.CurrentUser);
            my.Open(OpenFlags.ReadWrite);
            // Only the certificate bytes go into the store, with no private key.
            my.Add(new X509Certificate2(f.TaroCert));
            my.Close();
            X509Store ca = new X509Store(StoreName.CertificateAuthority, StoreLocation.CurrentUser);
            ca.Open(OpenFlags.ReadWrite);
            ca.Add(new X509Certificate2(f.Pki.CaCert));
            ca.Close();
            // The returned certificate is discarded. The test depends on Taro's PKCS#12 entry
            // having been looked up before the store lookup below, which expects a key container
            // for a store certificate that was added without a key.
            f.Taro(assist);

            // With CertLocation left at its default, the lookup has to find the certificate added
            // to the My store above.
            ESigCertCond cond = new ESigCertCond();
            cond.CertSubject = "Taro";
            ESigCert cert = assist.GetCertList(cond).GetCert(0);
            Assert.NotNull(cert.GetKeyContainerName());
            ESigXmlInfo info = new ESigXmlInfo();
            info.SetEnvelopedInfo(Invoice, cert, null,
                ESigConstants.DIGEST_ALGORITHM.SHA256, ESigConstants.SIGNATURE_ALGORITHM.SHA256withRSA);
            Assert.Contains("CN=Taro Signer", assist.VerifyXML(f.Write("store.xml", assist.SignXML(info))).Certificate.Subject);

            // The CA exists only in the user's CertificateAuthority store, so default options pass
            // only if chain building finds it there.
            Assert.True(assist.VerifyCert(f.TaroCert, new ESigVerifyCertOption()));
        }

        [Fact]
        public void CertListWithWrongPkcs12PasswordFails()
        {
            ESigCertCond cond = new ESigCertCond();
            cond.CertLocation = ESigCertCond.CERT_LOCATION.PKCS12_FILE;
            cond.SetPKCS12File(f.P12, "wrong");
            // A wrong password only has to raise some ESigException, while a missing file must
            // raise the particular message code checked next.
            Assert.Throws<ESigException>(() => assist.GetCertList(cond));
            cond.SetPKCS12File(Path.Combine(f.Dir, "missing.p12"), "pass1234");
            Assert.Equal(0x70003003L, Assert.Throws<ESigException>(() => assist.GetCertList(cond)).MessageCode);
        }

        [Fact]
        public void EnvelopedXmlSignsAndVerifies()
        {
            ESigXmlInfo info = new ESigXmlInfo();
            info.SetEnvelopedInfo(Invoice, f.Taro(assist), null,
                ESigConstants.DIGEST_ALGORITHM.SHA256, ESigConstants.SIGNATURE_ALGORITHM.SHA256withRSA);
            string signedFile = f.Write("enveloped.xml", assist.SignXML(info));

            ESigXmlInfo verified = assist.VerifyXML(signedFile);
            Assert.Contains("CN=Taro Signer", verified.Certificate.Subject);
            Assert.Contains("1234567890", Encoding.UTF8.GetString(verified.ContentData));
            // The signature method URI in the output has to match the SHA256withRSA requested
            // above.
            Assert.Contains("xmldsig-more#rsa-sha256", File.ReadAllText(signedFile));
        }

        [Fact]
        public void DetachedXmlWithSha1SignsAndVerifies()
        {
            string content = f.Write("content.xml", Invoice);
            ESigXmlInfo info = new ESigXmlInfo();
            info.SetDetachedInfo(content, f.Taro(assist), null,
                ESigConstants.DIGEST_ALGORITHM.SHA1, ESigConstants.SIGNATURE_ALGORITHM.SHA1withRSA);
            byte[] signature = assist.SignXML(info);
            Assert.Contains("xmldsig#rsa-sha1", Encoding.UTF8.GetString(signature));
            string signedFile = f.Write("detached.xml", signature);

            // A detached signature holds only a reference to content.xml, so that file must still
            // exist when verifying.
            Assert.Contains("CN=Taro Signer", assist.VerifyXML(signedFile, 1).Certificate.Subject);

            // The second round refers to the content by a file URI instead of a plain path, and
            // the three-argument form leaves the algorithms unset.
            info.SetDetachedInfo(new Uri(content).AbsoluteUri, f.Taro(assist), null);
            Assert.Contains("CN=Taro Signer", assist.VerifyXML(f.Write("detached-uri.xml", assist.SignXML(info)), 1).Certificate.Subject);
        }

        [Fact]
        public void EnvelopingXmlSignsItsPropertiesAndVerifies()
        {
            XmlDocument doc = new XmlDocument();
            doc.LoadXml(Encoding.UTF8.GetString(Invoice));
            // The element is created by the same document whose root is signed.
            XmlElement signedAt = doc.CreateElement("signedAt");
            signedAt.InnerText = "2026-12-15";
            ESigXmlInfo info = new ESigXmlInfo();
            info.SetEnvelopingInfo(doc.DocumentElement, f.Taro(assist), null,
                ESigConstants.DIGEST_ALGORITHM.SHA256, ESigConstants.SIGNATURE_ALGORITHM.SHA256withRSA);
            info.SignatureProperties = new ESigSignatureProperties();
            info.SignatureProperties.AddElement(signedAt);
            string signedFile = f.Write("enveloping.xml", assist.SignXML(info));

            ESigXmlInfo verified = assist.VerifyXML(signedFile);
            Assert.Contains("1234567890", verified.ContentElement.OuterXml);

            // The date text appears only inside the signature properties, so this edit touches
            // nothing else. Verification failing shows that the properties are covered by the
            // signature.
            File.WriteAllText(signedFile, File.ReadAllText(signedFile).Replace("2026-12-15", "2027-01-01"));
            Assert.Throws<ESigVerifyException>(() => assist.VerifyXML(signedFile));
        }

        [Fact]
        public void TamperedXmlFailsVerification()
        {
            ESigXmlInfo info = new ESigXmlInfo();
            info.SetEnvelopedInfo(Invoice, f.Taro(assist), null,
                ESigConstants.DIGEST_ALGORITHM.SHA256, ESigConstants.SIGNATURE_ALGORITHM.SHA256withRSA);
            // Changes the signed amount while leaving the digest and signature values as written.
            string signed = Encoding.UTF8.GetString(assist.SignXML(info)).Replace("1500", "9500");
            string signedFile = f.Write("tampered.xml", Encoding.UTF8.GetBytes(signed));

            ESigVerifyException e = Assert.Throws<ESigVerifyException>(() => assist.VerifyXML(signedFile));
            // Either of two message codes is accepted for this content change.
            Assert.True(e.MessageCode == 0x7000100C || e.MessageCode == 0x7000100D);
        }

        [Fact]
        public void CommentedEnvelopingSignatureVerifies()
        {
            XmlDocument doc = new XmlDocument();
            // The XML comments in both objects exercise reference processing. Under the XML-DSig
            // rules, a bare "#id" reference digests its target without comments, and the verifier
            // must do the same.
            doc.LoadXml("<Object xmlns=\"http://www.w3.org/2000/09/xmldsig#\" Id=\"content\"><!-- billing --><invoice><amount>1500</amount></invoice></Object>");
            DataObject content = new DataObject();
            content.LoadXml(doc.DocumentElement);
            doc.LoadXml("<Object xmlns=\"http://www.w3.org/2000/09/xmldsig#\" Id=\"props\"><SignatureProperties><SignatureProperty Target=\"#sig\">"
                + "<!-- time of signing --><signedAt>2026-12-15</signedAt></SignatureProperty></SignatureProperties></Object>");
            DataObject props = new DataObject();
            props.LoadXml(doc.DocumentElement);
            SignedXml signer = new SignedXml();
            signer.SigningKey = f.TaroKey;
            signer.SignedInfo.SignatureMethod = SignedXml.XmlDsigRSASHA256Url;
            // The Id "sig" is what the SignatureProperty's Target="#sig" points to.
            signer.Signature.Id = "sig";
            foreach (DataObject obj in new DataObject[] { content, props })
            {
                signer.AddObject(obj);
                // Each object is covered by its own same-document reference, so both the content
                // and the properties are signed.
                Reference reference = new Reference("#" + obj.Id);
                reference.DigestMethod = SignedXml.XmlDsigSHA256Url;
                signer.AddReference(reference);
            }
            // The certificate in KeyInfo is how VerifyXML learns the signer reported below.
            signer.KeyInfo.AddClause(new KeyInfoX509Data(new X509Certificate(f.TaroCert)));
            signer.ComputeSignature();
            string signedFile = f.Write("commented.xml", Encoding.UTF8.GetBytes(signer.GetXml().OuterXml));

            ESigXmlInfo verified = assist.VerifyXML(signedFile);
            Assert.Contains("1500", verified.ContentElement.OuterXml);
            Assert.Contains("CN=Taro Signer", verified.Certificate.Subject);
        }

        [Fact]
        public void ExtendedXmlSignsAndVerifies()
        {
            XmlDocument doc = new XmlDocument();
            doc.LoadXml(Encoding.UTF8.GetString(Invoice));
            ESigReference whole = new ESigReference();
            // In XML-DSig an empty URI refers to the whole enclosing document.
            whole.Uri = "";
            ESigContent content = new ESigContent();
            content.SetEnvelopedInfo(doc, new ESigReference[] { whole },
                new ESigTransform[] { new ESigTransform(ESigTransform.TRANSFORM.CANONICALXML, null) });
            ESigXmlInfoEx info = new ESigXmlInfoEx(content, f.Taro(assist), null);
            info.Digest = ESigConstants.DIGEST_ALGORITHM.SHA256;
            info.Signature = ESigConstants.SIGNATURE_ALGORITHM.SHA256withRSA;
            string signedFile = f.Write("extended.xml", assist.SignXMLEx(info));

            ESigXmlInfoEx verified = assist.VerifyXMLEx(signedFile, 1);
            Assert.Contains("CN=Taro Signer", verified.Certificate.Subject);
            // VerifyXMLEx has to report the layout that was signed, with one content in enveloped
            // form.
            Assert.Equal(ESigContent.SIGNATURE_FORMAT.ENVELOPED, verified.Contents[0].Format);

            File.WriteAllText(signedFile, File.ReadAllText(signedFile).Replace("1500", "9500"));
            Assert.Throws<ESigVerifyException>(() => assist.VerifyXMLEx(signedFile, 1));

            // This document has an XML declaration and an empty-element tag, so its text differs
            // from its canonical form. It is signed with no transforms and the default algorithms.
            doc.LoadXml("<?xml version=\"1.0\"?><invoice><memo/><amount>1500</amount></invoice>");
            content.SetEnvelopedInfo(doc, new ESigReference[] { whole }, null);
            signedFile = f.Write("extended-plain.xml", assist.SignXMLEx(new ESigXmlInfoEx(content, f.Taro(assist), null)));
            Assert.Contains("CN=Taro Signer", assist.VerifyXMLEx(signedFile, 1).Certificate.Subject);
        }

        [Fact]
        public void VerifyCertAcceptsAnchoredAndRefusesExpired()
        {
            ESigVerifyCertOption anchored = new ESigVerifyCertOption();
            anchored.CertChainEndLine = ESigVerifyCertOption.CERT_CHAIN_ENDLINE.TRUSTANCHOR;
            // The CA certificate is passed directly as the anchor, so this check does not depend
            // on the certificate stores.
            anchored.AddTrustAnchor(f.Pki.CaCert);
            Assert.True(assist.VerifyCert(f.TaroCert, anchored));

            ESigVerifyCertOption noAnchor = new ESigVerifyCertOption();
            noAnchor.CertChainEndLine = ESigVerifyCertOption.CERT_CHAIN_ENDLINE.TRUSTANCHOR;
            // With the trust-anchor end line and no anchor given, the chain cannot end anywhere
            // and is refused.
            Assert.Throws<ESigVerifyCertException>(() => assist.VerifyCert(f.TaroCert, noAnchor));

            // This certificate is issued by the CA but its validity ended one year ago.
            byte[] expired = f.Pki.Issue("CN=Expired", f.TaroKey, "CN=ESig Test CA", f.Pki.CaKey,
                DateTime.Now.AddYears(-2), DateTime.Now.AddYears(-1));
            Assert.Throws<ESigVerifyCertException>(() => assist.VerifyCert(expired, anchored));

            // The issuer name matches the CA, but the certificate is signed with Taro's key, so
            // its signature does not check against the CA key.
            byte[] forged = f.Pki.Issue("CN=Forged", f.TaroKey, "CN=ESig Test CA", f.TaroKey,
                DateTime.Now.AddDays(-1), DateTime.Now.AddDays(1));
            Assert.Throws<ESigVerifyCertException>(() => assist.VerifyCert(forged, anchored));

            ESigVerifyCertOption selfSigned = new ESigVerifyCertOption();
            selfSigned.CertChainEndLine = ESigVerifyCertOption.CERT_CHAIN_ENDLINE.SELF_SIGN;
            selfSigned.AddTrustAnchor(f.Pki.CaCert);
            Assert.True(assist.VerifyCert(f.TaroCert, selfSigned));
        }
    
        [Fact]
        public void JpkiCardListsSignsAndVerifies()
        {
            // The token file holds the card holder's certificate with its key and the CA
            // certificate with no key. Its password "1234" is what ICCardToken.Open receives as
            // the PIN.
            RSA cardKey = new RSACryptoServiceProvider(1024);
            string token = TestPki.WritePkcs12(Path.Combine(f.Dir, "jpki.p12"), "1234",
                f.Pki.Issue("CN=Card Holder", cardKey), cardKey, f.Pki.CaCert, null);
            // ICCardToken.TokenFile uses ICCARD_TOKEN before any default path, and Open reads
            // ICCARD_PIN.
            Environment.SetEnvironmentVariable("ICCARD_TOKEN", token);
            Environment.SetEnvironmentVariable("ICCARD_PIN", "1234");
            ESigCertCond cond = new ESigCertCond();
            cond.CertLocation = ESigCertCond.CERT_LOCATION.JPKI_CARD;
            cond.CertSubject = "Nobody";
            Assert.Equal(0, assist.GetCertList(cond).Count);
            cond.CertSubject = null;
            ESigCertList list = assist.GetCertList(cond);
            // The file holds two certificates, but the CA's certificate, stored without a key, is
            // not counted.
            Assert.Equal(1, list.Count);
            ESigCert cert = list.GetCert(0);
            Assert.True(cert.IsJPKI);

            ESigXmlInfo info = new ESigXmlInfo();
            info.SetEnvelopedInfo(Invoice, cert, null,
                ESigConstants.DIGEST_ALGORITHM.SHA256, ESigConstants.SIGNATURE_ALGORITHM.SHA256withRSA);
            Assert.Contains("CN=Card Holder", assist.VerifyXML(f.Write("card-enveloped.xml", assist.SignXML(info))).Certificate.Subject);

            XmlDocument doc = new XmlDocument();
            doc.LoadXml(Encoding.UTF8.GetString(Invoice));
            ESigReference whole = new ESigReference();
            whole.Uri = "";
            ESigContent content = new ESigContent();
            content.SetEnvelopedInfo(doc, new ESigReference[] { whole },
                new ESigTransform[] { new ESigTransform(ESigTransform.TRANSFORM.CANONICALXML, null) });
            string signedFile = f.Write("card.xml", assist.SignXMLEx(new ESigXmlInfoEx(content, cert, null)));
            Assert.Contains("CN=Card Holder", assist.VerifyXMLEx(signedFile, 1).Certificate.Subject);

            ESigPKCS7Info p7 = new ESigPKCS7Info();
            // No certificate is passed here; the signer comes from the card named by the
            // environment variables set above.
            p7.SetSignedUsingJPKI(Invoice);
            p7.SignatureAlgorithm = ESigConstants.SIGNATURE_ALGORITHM.SHA256withRSA;
            Assert.Contains("CN=Card Holder", assist.VerifyPKCS7(assist.SignPKCS7(p7)).SignerCert.Subject);

            // "9999" does not open the token's PKCS#12 file, which ICCardToken.Open reports as a
            // PIN mismatch.
            Environment.SetEnvironmentVariable("ICCARD_PIN", "9999");
            Assert.Throws<ESigException>(() => new ESigAssist().GetCertList(cond));
            // This file does not exist, so ICCardToken.Open finds no card.
            Environment.SetEnvironmentVariable("ICCARD_TOKEN", Path.Combine(f.Dir, "no-card.p12"));
            Assert.Throws<ESigException>(() => new ESigAssist().GetCertList(cond));
        }
    }
}
