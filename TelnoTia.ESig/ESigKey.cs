/*
 * Wraps a native MCESigKey and exposes its algorithm, raw encoded bytes and format. Instances are
 * created only inside the library and filled through MCKeyData, as ESigKeyPair does. Every public
 * method first rejects an unset native key with code 0x00000003 and detail 1. Methods that call
 * into the native key then check getStatus right after the call; if it is non-zero, they throw the
 * native error code and message with detail 2.
 */
using System.Security.Permissions;
using eSiglib;

namespace TelnoTia.ESig
{
    [FileIOPermissionAttribute(SecurityAction.Demand)]
    public class ESigKey
    {
        private MCESigKey m_mcESigKey;
        private string m_className = "ESigKey";
        /// <summary>
        /// Returned by GetFormat as is; no code here changes it.
        /// </summary>
        private string m_keyFormat = "RAW";

        /// <summary>
        /// Internal, so only library code such as ESigKeyPair creates keys; the native key is
        /// attached afterwards through MCKeyData.
        /// </summary>
        internal ESigKey()
        {
            string funcName = m_className;
            MCESigTrace.trace(m_className, funcName, 0, "");
        }

        /// <summary>
        /// Left null until set; every public method checks it first.
        /// </summary>
        internal MCESigKey MCKeyData
        {
            get { return m_mcESigKey; }
            set { m_mcESigKey = value; }
        }

        /// <summary>
        /// <P>鍵オブジェクトに含まれる鍵データのアルゴリズムを取得します。</P>
        /// </summary>
        /// <returns>アルゴリズムを示す定数が格納されたESigConstants.KEY_ALGORITHM列挙子。</returns>
        public ESigConstants.KEY_ALGORITHM GetAlgorithm()
        {
            // Throws on every failure path and returns a value only for a recognized native code.
            string funcName = "GetAlgorithm";
            MCESigTrace.trace(m_className, funcName, 0, "enter");
            int algo;
            if (m_mcESigKey == null)
            {
                long messageCode = 0x00000003L;
                string message = ESigErrorManager.GetMessage(messageCode);
                string detail = "<Error Code = " + messageCode.ToString() +
                    "> MCESigKey object is null.";
                MCESigTrace.error(m_className, funcName, 1, detail);
                throw new ESigException(messageCode, message, 1);
            }

            // Status is checked after the call, so a failure of getAlgorithm is caught before the
            // returned value is used.
            algo = m_mcESigKey.getAlgorithm();
            if (m_mcESigKey.getStatus() != 0)
            {
                long code = m_mcESigKey.getErrCode();
                string errMsg = m_mcESigKey.getErrMessage();
                string detail = "<Error Code = " + code.ToString() +
                    "> eSigAssist C++ error occured.";
                MCESigTrace.error(m_className, funcName, 2, detail);
                throw new ESigException(code, errMsg, 2);
            }

            ESigConstants.KEY_ALGORITHM algorithm;
            // Native codes 1 to 5 map one lower onto KEY_ALGORITHM, so native 4 gives RSA_Public
            // (3). Any other value, including 0, throws code 3 with detail 3.
            switch (algo)
            {
                case 1:
                    algorithm = ESigConstants.KEY_ALGORITHM.RC2;
                    break;
                case 2:
                    algorithm = ESigConstants.KEY_ALGORITHM.DES;
                    break;
                case 3:
                    algorithm = ESigConstants.KEY_ALGORITHM.TripleDES;
                    break;
                case 4:
                    algorithm = ESigConstants.KEY_ALGORITHM.RSA_Public;
                    break;
                case 5:
                    algorithm = ESigConstants.KEY_ALGORITHM.RSA_Private;
                    break;
                default:
                    long number = 3;
                    string mes = ESigErrorManager.GetMessage(number);
                    string det = "<Error Code = " + number.ToString() +
                        "> Returned key algorithm is illegal.";
                    MCESigTrace.error(m_className, funcName, 3, det);
                    throw new ESigException(number, mes, 3);
            }
            MCESigTrace.trace(m_className, funcName, 0, "exit");
            return algorithm;
        }
        /// <summary>
        /// <P>鍵オブジェクトに含まれる鍵データのバイナリ列を取得します。</P>
        /// </summary>
        /// <returns>鍵データを含むバイト列（バイト配列）。</returns>
        public byte[] GetEncoded()
        {
            string funcName = "GetEncoded";
            MCESigTrace.trace(m_className, funcName, 0, "enter");
            if (m_mcESigKey == null)
            {
                long messageCode = 0x00000003L;
                string message = ESigErrorManager.GetMessage(messageCode);
                string detail = "<Error Code = " + messageCode.ToString() +
                    "> MCESigKey object is null.";
                MCESigTrace.error(m_className, funcName, 1, detail);
                throw new ESigException(messageCode, message, 1);
            }

            // The native data object is fetched once; its size then sets the buffer length, and
            // getData fills a buffer of exactly that size.
            MCESigData mcESigData = m_mcESigKey.getData();
            if (m_mcESigKey.getStatus() != 0)
            {
                long code = m_mcESigKey.getErrCode();
                string errMsg = m_mcESigKey.getErrMessage();
                string detail = "<Error Code = " + code.ToString() +
                    "> eSigAssist C++ error occured.";
                MCESigTrace.error(m_className, funcName, 2, detail);
                throw new ESigException(code, errMsg, 2);
            }
            int len = mcESigData.getSize();
            byte[] mcESigKeyData = null;

            if (len > 0)
            {
                mcESigKeyData = new byte[len];
                mcESigData.getData(mcESigKeyData);
            }
            else
            {
                long messageCode = 0x00000003L;
                string message = ESigErrorManager.GetMessage(messageCode);
                string detail = "<Error Code = " + messageCode.ToString() +
                    "> Returned key data is null.";
                MCESigTrace.error(m_className, funcName, 3, detail);
                ESigException mce = new ESigException(messageCode, message, 3);
            }
            MCESigTrace.trace(m_className, funcName, 0, "exit");
            return mcESigKeyData;
        }

        /// <summary>
        /// <P>鍵オブジェクトに含まれる鍵データの形式を取得します。</P>
        /// </summary>
        /// <returns>鍵データの形式を示すstring型の文字列</returns>
        public string GetFormat()
        {
            // Checks only that a native key is attached and then returns the fixed format text; it
            // makes no native call, so no status check follows.
            string funcName = "GetFormat";
            MCESigTrace.trace(m_className, funcName, 0, "enter");
            if (m_mcESigKey == null)
            {
                long messageCode = 0x00000003L;
                string message = ESigErrorManager.GetMessage(messageCode);
                string detail = "<Error Code = " + messageCode.ToString() +
                    "> MCESigKey object is null.";
                MCESigTrace.error(m_className, funcName, 1, detail);
                throw new ESigException(messageCode, message, 1);
            }
            MCESigTrace.trace(m_className, funcName, 0, "exit");
            return m_keyFormat;
        }
    }
}
