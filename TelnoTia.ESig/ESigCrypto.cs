/*
 * Wraps an MCESignatureX instance for key generation, key-pair generation, encryption, decryption
 * and digesting, and writes enter and exit trace entries around each call. Every public method
 * first checks the MCESignatureX it is given. If it is null, the method sets errCode to
 * 0x70000001, logs an error and returns null without calling the library. Otherwise errCode is set
 * to 0 before the library call, so errCode reflects only that null check. The library's result is
 * returned unchanged, and caller byte arrays are wrapped in MCESigData before they are passed on.
 */
using eSiglib;

namespace TelnoTia.ESig
{
    public class ESigCrypto
    {
        /// <summary>
        /// This is the source label for every trace and error entry written by the class.
        /// </summary>
        private string m_className = "ESigCrypto";
        /// <summary>
        /// The constructor only writes a trace entry, and the instance keeps no per-call state, so
        /// one instance can serve any number of calls.
        /// </summary>
        public ESigCrypto()
        {
            MCESigTrace.trace(m_className, m_className, 0, "");
        }

        public MCESigKey GenKey(MCESignatureX mcESigX, int algorithm, int length, byte[] keydata, out long errCode)
        {
            string methodName = "GenKey";
            MCESigTrace.trace(m_className, methodName, 0, "enter");
            if (mcESigX == null)
            {
                errCode = 0x70000001L;
                MCESigTrace.error(m_className, methodName, 1, "<" + "Error Code = " + errCode.ToString() + "> MCESignatureX parameter is null.");
                return null;
            }

            errCode = 0L;
            MCESigKey mcESigKey = null;
            MCESigData mcESigKeyData = null;
            // Key data is passed on only when the array has at least one byte, so a null array and
            // new byte[0] both reach genKey as a null MCESigData.
            if (keydata != null)
            {
                if (keydata.Length > 0)
                {
                    mcESigKeyData = new MCESigData();
                    mcESigKeyData.setData(keydata, keydata.Length);
                }
            }
            // errCode is already 0 here, so a null key from genKey still comes back with errCode
            // 0.
            mcESigKey = mcESigX.genKey(algorithm, length, mcESigKeyData);
            MCESigTrace.trace(m_className, methodName, 0, "exit");
            return mcESigKey;
        }

        public MCESigKeyPair GenKeyPair(MCESignatureX mcESigX, int algorithm, int length, out long errCode)
        {
            string methodName = "GenKeyPair";
            MCESigTrace.trace(m_className, methodName, 0, "enter");
            if (mcESigX == null)
            {
                errCode = 0x70000001L;
                MCESigTrace.error(m_className, methodName, 1, "<" + "Error Code = " + errCode.ToString() + "> MCESignatureX parameter is null.");
                return null;
            }

            errCode = 0L;
            // The algorithm and length are forwarded to genKeyPair without checks, and errCode
            // stays 0 whatever the result.
            MCESigKeyPair mcESigKeyPair = mcESigX.genKeyPair(algorithm, length);
            MCESigTrace.trace(m_className, methodName, 0, "exit");
            return mcESigKeyPair;
        }

        public MCESigData Encrypt(MCESignatureX mcESigX, MCESigKey mcESigKey, byte[] data, out long errCode) 
        {
            string methodName = "Encrypt";
            MCESigTrace.trace(m_className, methodName, 0, "enter");
            if (mcESigX == null)
            {
                errCode = 0x70000001L;
                MCESigTrace.error(m_className, methodName, 1, "<" + "Error Code = " + errCode.ToString() + "> MCESignatureX parameter is null.");
                return null;
            }

            errCode = 0L;
            // Unlike GenKey, the wrapper is always created, so null data reaches encrypt as an
            // MCESigData with no data set, and a zero-length array calls setData with length 0.
            MCESigData mcESigData = new MCESigData();
            if (data != null)
            {
                mcESigData.setData(data, data.Length);
            }
            MCESigData mcESigDataRet = mcESigX.encrypt(mcESigKey, mcESigData);
            MCESigTrace.trace(m_className, methodName, 0, "exit");
            return mcESigDataRet;
        }

        public MCESigData Decrypt(MCESignatureX mcESigX, MCESigKey mcESigKey, byte[] data, out long errCode)
        {
            string methodName = "Decrypt";
            MCESigTrace.trace(m_className, methodName, 0, "enter");
            if (mcESigX == null)
            {
                errCode = 0x70000001L;
                MCESigTrace.error(m_className, methodName, 1, "<" + "Error Code = " + errCode.ToString() + "> MCESignatureX parameter is null.");
                return null;
            }

            errCode = 0L;
            // This follows the same wrapping rules as Encrypt: null data gives an MCESigData with
            // no data set, and the key is passed through even if it is null.
            MCESigData mcESigData = new MCESigData();
            if (data != null)
            {
                mcESigData.setData(data, data.Length);
            }
            MCESigData mcESigDataRet = mcESigX.decrypt(mcESigKey, mcESigData);
            MCESigTrace.trace(m_className, methodName, 0, "exit");
            return mcESigDataRet;
        }

        public MCESigData Digest(MCESignatureX mcESigX, int algorithm, byte[] data, out long errCode)
        {
            string methodName = "Digest";
            MCESigTrace.trace(m_className, methodName, 0, "enter");
            if (mcESigX == null)
            {
                errCode = 0x70000001L;
                MCESigTrace.error(m_className, methodName, 1, "<" + "Error Code = " + errCode.ToString() + "> MCESignatureX parameter is null.");
                return null;
            }

            errCode = 0L;
            // A null data array still reaches digest as an MCESigData with no data set, and the
            // algorithm value is passed through unchecked.
            MCESigData mcESigData = new MCESigData();
            if (data != null)
            {
                mcESigData.setData(data, data.Length);
            }
            MCESigData mcESigDataRet = mcESigX.digest(algorithm, mcESigData);
            MCESigTrace.trace(m_className, methodName, 0, "exit");
            return mcESigDataRet;
        }
    }
}
