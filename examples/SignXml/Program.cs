/*
 * Main takes the PKCS#12 file and password from the command line, or from MakeCertificate together
 * with that file's fixed password. It looks up certificates in the file through ESigAssist and
 * signs the input with the first one found. It then reads the written file back for VerifyXML. Any
 * ESigException ends the run with its message code, and the exit code is 0 on success, 1 on
 * failure and 2 on bad usage.
 */
using System;
using System.Collections;
using System.IO;
using System.Security.Cryptography;
using Mono.Security.X509;
using TelnoTia.ESig;

// Signs an XML file (enveloped, SHA256withRSA) with ESigAssist, writes <file>.signed.xml, verifies it
// and prints the signer. Usage: SignXml <file.xml> [<pkcs12 file> <password>]
// Without a PKCS#12 file, a throwaway self-signed certificate is made for the run.
class Program
{
    static int Main(string[] args)
    {
        // Only one or three arguments are accepted, since a PKCS#12 file always comes with its
        // password.
        if (args.Length != 1 && args.Length != 3)
        {
            Console.Error.WriteLine("usage: SignXml <file.xml> [<pkcs12 file> <password>]");
            return 2;
        }
        string p12 = args.Length == 3 ? args[1] : MakeCertificate();
        // This must match the Password that MakeCertificate sets on its PKCS#12 file, or the
        // lookup below cannot open it.
        string password = args.Length == 3 ? args[2] : "example";
        ESigAssist assist = new ESigAssist();
        try
        {
            ESigCertCond cond = new ESigCertCond();
            cond.CertLocation = ESigCertCond.CERT_LOCATION.PKCS12_FILE;
            cond.SetPKCS12File(p12, password);
            ESigCertList certs = assist.GetCertList(cond);
            if (certs.Count == 0)
            {
                Console.Error.WriteLine("No certificate with a private key in " + p12);
                return 1;
            }
            ESigXmlInfo info = new ESigXmlInfo();
            info.SetEnvelopedInfo(File.ReadAllBytes(args[0]), certs.GetCert(0), null,
                ESigConstants.DIGEST_ALGORITHM.SHA256, ESigConstants.SIGNATURE_ALGORITHM.SHA256withRSA);
            // For "invoice.xml" this gives "invoice.signed.xml", so the input file is never the
            // one written.
            string signedFile = Path.ChangeExtension(args[0], ".signed.xml");
            File.WriteAllBytes(signedFile, assist.SignXML(info));
            Console.WriteLine("Signed:   " + signedFile);

            ESigXmlInfo verified = assist.VerifyXML(signedFile);
            Console.WriteLine("Verified: signer " + verified.Certificate.Subject + " (issuer " + verified.Certificate.Issuer + ")");
            return 0;
        }
        catch (ESigException e)
        {
            // X8 pads the code to eight uppercase hex digits.
            Console.Error.WriteLine("Error 0x" + e.MessageCode.ToString("X8") + ": " + e.Message);
            return 1;
        }
    }

    // A self-signed certificate and its key in a PKCS#12 file
    static string MakeCertificate()
    {
        RSA key = new RSACryptoServiceProvider(2048);
        X509CertificateBuilder b = new X509CertificateBuilder(3);
        b.SerialNumber = Guid.NewGuid().ToByteArray();
        // Clears the top bit of the first serial byte, so the serial read as a big-endian signed
        // integer is not negative.
        b.SerialNumber[0] &= 0x7F;
        b.IssuerName = b.SubjectName = "CN=Example Signer, O=Example Office";
        // Starting five minutes back keeps the certificate valid for a verifier whose clock runs
        // slightly behind.
        b.NotBefore = DateTime.UtcNow.AddMinutes(-5);
        b.NotAfter = DateTime.UtcNow.AddDays(30);
        b.SubjectPublicKey = key;
        b.Hash = "SHA256";
        PKCS12 p12 = new PKCS12();
        p12.Password = "example";
        p12.AddCertificate(new X509Certificate(b.Sign(key)));
        p12.AddPkcs8ShroudedKeyBag(key);
        // The path is fixed, so each run without a PKCS#12 argument overwrites the previous file.
        string path = Path.Combine(Path.GetTempPath(), "example-signer.p12");
        File.WriteAllBytes(path, p12.GetBytes());
        return path;
    }
}
