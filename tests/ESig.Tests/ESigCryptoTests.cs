/*
 * These tests drive ESigAssist's non-XML operations against the shared ESigFixture: PKCS#7 signing
 * and enveloping with Taro's certificate, symmetric and RSA key generation with Encrypt and
 * Decrypt, and Digest. Each round trip checks that the plaintext comes back. Negative cases check
 * that tampered data, a missing signature algorithm, the wrong key or an unsupported key length
 * raise ESigException or ESigVerifyException.
 */
using System;
using System.Text;
using TelnoTia.ESig;
using Xunit;

namespace ESig.Tests
{
    public class ESigCryptoTests : IClassFixture<ESigFixture>
    {
        /// <summary>
        /// The office number "1234567890" is what Tamper edits and what the enveloped test must not
        /// find in clear.
        /// </summary>
        private static readonly byte[] Data = Encoding.UTF8.GetBytes("monthly billing 2026-11, office 1234567890");
        private readonly ESigFixture f;
        private readonly ESigAssist assist = new ESigAssist();

        public ESigCryptoTests(ESigFixture fixture)
        {
            f = fixture;
        }

        /// <summary>
        /// Works on a clone so the caller's bytes stay intact. ASCII decoding turns each byte into
        /// exactly one character, so the character index is also the byte index. The first '1' of
        /// "1234567890" becomes '9'. If the digits are not stored in clear, IndexOf returns -1 and
        /// the indexing throws.
        /// </summary>
        private static byte[] Tamper(byte[] p7)
        {
            byte[] copy = (byte[])p7.Clone();
            int at = Encoding.ASCII.GetString(copy).IndexOf("1234567890", StringComparison.Ordinal);
            copy[at] = (byte)'9';
            return copy;
        }

        [Fact]
        public void SignedPkcs7RoundTripsAndRefusesTampering()
        {
            ESigPKCS7Info info = new ESigPKCS7Info();
            info.SetSigned(Data, f.Taro(assist));
            info.SignatureAlgorithm = ESigConstants.SIGNATURE_ALGORITHM.SHA256withRSA;
            byte[] p7 = assist.SignPKCS7(info);

            ESigPKCS7Info verified = assist.VerifyPKCS7(p7);
            Assert.Equal(ESigPKCS7Info.SIGNATURE_FORMAT.SIGNED, verified.Format);
            Assert.Equal(Data, verified.ContentData);
            Assert.Contains("CN=Taro Signer", verified.SignerCert.Subject);

            // Only the embedded content changes, so the signature no longer matches it.
            Assert.Throws<ESigVerifyException>(() => assist.VerifyPKCS7(Tamper(p7)));
        }

        [Fact]
        public void Pkcs7WithoutSignatureAlgorithmIsRefused()
        {
            ESigPKCS7Info info = new ESigPKCS7Info();
            info.SetSigned(Data, f.Taro(assist));
            // No SignatureAlgorithm is set, so SignPKCS7 must refuse with this specific message
            // code instead of picking a default.
            Assert.Equal(0x7000102DL, Assert.Throws<ESigException>(() => assist.SignPKCS7(info)).MessageCode);
        }

        [Fact]
        public void EnvelopedPkcs7DecryptsForRecipient()
        {
            foreach (ESigConstants.KEY_ALGORITHM alg in new[] { ESigConstants.KEY_ALGORITHM.TripleDES, ESigConstants.KEY_ALGORITHM.RC2 })
            {
                ESigPKCS7Info info = new ESigPKCS7Info();
                info.SetEnveloped(Data, f.Taro(assist));
                // RC2 is asked for 128 bits and TripleDES for 168, the key length without its
                // parity bits.
                info.SetEncryptAlgorithm(alg, alg == ESigConstants.KEY_ALGORITHM.RC2 ? 128 : 168);
                byte[] p7 = assist.SignPKCS7(info);
                Assert.DoesNotContain("1234567890", Encoding.ASCII.GetString(p7));

                // Another ESigAssist instance opens the data, so decryption does not depend on
                // state left in the one that encrypted.
                ESigPKCS7Info opened = new ESigAssist().VerifyPKCS7(p7);
                Assert.Equal(ESigPKCS7Info.SIGNATURE_FORMAT.ENVELOPED, opened.Format);
                Assert.Equal(Data, opened.ContentData);
                Assert.Contains("CN=Taro Signer", opened.RecipientCert.Subject);
            }
        }

        [Fact]
        public void SymmetricKeysEncryptAndDecrypt()
        {
            ESigKey random = assist.GenKey(ESigConstants.KEY_ALGORITHM.TripleDES, 192, null);
            Assert.Equal(ESigConstants.KEY_ALGORITHM.TripleDES, random.GetAlgorithm());
            // 192 bits give 24 bytes, three 8-byte DES keys.
            Assert.Equal(24, random.GetEncoded().Length);
            byte[] cipher = assist.Encrypt(random, Data);
            Assert.NotEqual(Data, cipher);
            Assert.Equal(Data, assist.Decrypt(random, cipher));

            byte[] desKey = { 0x66, 0x20, 0x11, 0x6B, 0xAC, 0x86, 0xA0, 0xBC };
            // The DES key is given explicitly, 8 bytes for 64 bits, so a second key built from the
            // same bytes decrypts this ciphertext.
            byte[] desCipher = assist.Encrypt(assist.GenKey(ESigConstants.KEY_ALGORITHM.DES, 64, desKey), Data);
            ESigKey again = assist.GenKey(ESigConstants.KEY_ALGORITHM.DES, 64, desKey);
            Assert.Equal(desKey, again.GetEncoded());
            Assert.Equal(Data, assist.Decrypt(again, desCipher));
            // A TripleDES key on DES ciphertext has to fail with ESigException.
            Assert.Throws<ESigException>(() => assist.Decrypt(random, desCipher));
            // 40 bits is not a DES key length, so GenKey refuses it.
            Assert.Throws<ESigException>(() => assist.GenKey(ESigConstants.KEY_ALGORITHM.DES, 40, null));
        }

        [Fact]
        public void RsaKeyPairHalvesWorkTogether()
        {
            ESigKeyPair pair = assist.GenKeyPair(ESigConstants.KEYPAIR_ALGORITHM.RSA, 1024);
            ESigKey pub = pair.GetPublic();
            ESigKey priv = pair.GetPrivate();
            Assert.Equal(ESigConstants.KEY_ALGORITHM.RSA_Public, pub.GetAlgorithm());
            Assert.Equal(ESigConstants.KEY_ALGORITHM.RSA_Private, priv.GetAlgorithm());

            byte[] cipher = assist.Encrypt(pub, Data);
            Assert.Equal(Data, assist.Decrypt(priv, cipher));
            // The public half can encrypt but must not decrypt.
            Assert.Throws<ESigException>(() => assist.Decrypt(pub, cipher));

            // The length 0 is passed with the encoded private key; the rebuilt key must decrypt
            // what the public half encrypted.
            ESigKey rebuilt = assist.GenKey(ESigConstants.KEY_ALGORITHM.RSA_Private, 0, priv.GetEncoded());
            Assert.Equal(Data, assist.Decrypt(rebuilt, cipher));
        }

        [Fact]
        public void DigestMatchesKnownValues()
        {
            byte[] abc = Encoding.ASCII.GetBytes("abc");
            Assert.Equal("900150983CD24FB0D6963F7D28E17F72", BitConverter.ToString(assist.Digest(ESigConstants.DIGEST_ALGORITHM.MD5, abc)).Replace("-", ""));
            Assert.Equal("BA7816BF8F01CFEA414140DE5DAE2223B00361A396177A9CB410FF61F20015AD",
                BitConverter.ToString(assist.Digest(ESigConstants.DIGEST_ALGORITHM.SHA256, abc)).Replace("-", ""));
            // A SHA-512 digest is 512 / 8 = 64 bytes.
            Assert.Equal(64, assist.Digest(ESigConstants.DIGEST_ALGORITHM.SHA512, abc).Length);
        }
    }
}
