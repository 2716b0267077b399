/*
 * Groups the algorithm enumerations used across the library as nested types of a class that cannot
 * be instantiated; each member carries a fixed numeric value.
 */
using System.Security.Permissions;

namespace TelnoTia.ESig
{
    public class ESigConstants
    {
        /// <summary>
        /// Private, so the class serves only as a container for the nested enums.
        /// </summary>
        private ESigConstants()
        {
            // インスタンス化不許可
        }

        /**
        * <P>ダイジェストアルゴリズムを示す定数です。
        */
        public enum DIGEST_ALGORITHM
        {
            MD5 = 0,                    // MD5 
            SHA1 = 1,                   // SHA-1	
            SHA256 = 2,                 // SHA-256
            SHA384 = 3,                 // SHA-384
            SHA512 = 4,                 // SHA-512
        }

        /**
        * <P>鍵ペアのアルゴリズムを示す定数です。
        */
        public enum KEYPAIR_ALGORITHM
        {
            RSA = 0,                    // RSAアルゴリズム
        }

        /**
        * <P>鍵のアルゴリズムを示す定数です。
        */
        public enum KEY_ALGORITHM 
        {
            /// <summary>
            /// These values run from 0 to 4. ESigKey.GetAlgorithm receives 1 to 5 from the native
            /// key and maps each one down by one, so native 3 becomes TripleDES.
            /// </summary>
            RC2 = 0,                    // RC2アルゴリズム
            DES = 1,                    // DESアルゴリズム
            TripleDES = 2,              // 3DESアルゴリズム
            RSA_Public = 3,             // RSA公開鍵アルゴリズム
            RSA_Private = 4,            // RSA秘密鍵アルゴリズム
        }

        /**
        * <P>署名アルゴリズムを示す定数です。
        */
        public enum SIGNATURE_ALGORITHM
        {
            NONE = 0,                   // NULL
            SHA1withRSA = 1,            // SHA1withRSAアルゴリズム
            SHA1withDSA = 2,            // DSASHA1アルゴリズム
            MD5withRSA = 3,             // MD5withRSAアルゴリズム
            SHA256withRSA = 4,          // SHA-256withRSA
            SHA384withRSA = 5,          // SHA-384withRSA
            SHA512withRSA = 6,          // SHA-512withRSA
        }
    }
}
