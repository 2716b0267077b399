/*
 * Wraps a native MCESigKeyPair and hands out its public and private halves as ESigKey objects.
 * Both getters follow the same steps: reject an unset native pair with code 0x00000003, call the
 * native getter, check getStatus and throw the native code and message if it is non-zero, then
 * wrap the native key in a new ESigKey. Each call returns a new wrapper, so two calls give two
 * distinct objects over whatever native keys the pair returns.
 */
using System.Security.Permissions;
using eSiglib;

namespace TelnoTia.ESig
{
    [FileIOPermissionAttribute(SecurityAction.Demand)]
    public class ESigKeyPair
    {
        private MCESigKeyPair m_mcESigKeyPair;
        private string m_className = "ESigKeyPair";

        /// <summary>
        /// Internal, so pairs are created only by library code and attached through MCKeyPairData.
        /// </summary>
        internal ESigKeyPair()
        {
            string funcName = m_className;
            MCESigTrace.trace(m_className, funcName, 0, "enter");
        }
        internal MCESigKeyPair MCKeyPairData
        {
            get { return m_mcESigKeyPair; }
            set { m_mcESigKeyPair = value; }
        }

        /// <summary>
        /// <P>鍵ペアに含まれる公開鍵を取得します。</P>
        /// </summary>
        /// <returns>公開鍵のESigKey型オブジェクト。</returns>
        public ESigKey GetPublic()
        {
            string funcName = "GetPublic";
            MCESigTrace.trace(m_className, funcName, 0, "enter");
            if (m_mcESigKeyPair == null)
            {
                long messageCode = 0x00000003L;
                string message = ESigErrorManager.GetMessage(messageCode);
                string detail = "<Error Code = " + messageCode.ToString() +
                    "> MCESigKeyPair object is null.";
                MCESigTrace.error(m_className, funcName, 1, detail);
                throw new ESigException(messageCode, message, 1);
            }

            // The native key is not checked for null; if the pair returns null with a zero status,
            // the wrapper's methods later throw code 0x00000003 because their native key is unset.
            MCESigKey mcKey = m_mcESigKeyPair.getPublic();
            if (m_mcESigKeyPair.getStatus() != 0)
            {
                long code = m_mcESigKeyPair.getErrCode();
                string errMsg = m_mcESigKeyPair.getErrMessage();
                string detail = "<Error Code = " + code.ToString() +
                    "> eSigAsssist C++ error occured.";
                MCESigTrace.error(m_className, funcName, 2, detail);
                throw new ESigException(code, errMsg, 2);
            }
            ESigKey ret = new ESigKey();
            ret.MCKeyData = mcKey;
            MCESigTrace.trace(m_className, funcName, 0, "exit");
            return ret;
        }
        /// <summary>
        /// <P>鍵ペアに含まれる秘密鍵を取得します。</P>
        /// </summary>
        /// <returns>秘密鍵のESigKey型オブジェクト。</returns>
        public ESigKey GetPrivate()
        {
            string funcName = "GetPrivate";
            MCESigTrace.trace(m_className, funcName, 0, "enter");
            if (m_mcESigKeyPair == null)
            {
                long messageCode = 0x00000003L;
                string message = ESigErrorManager.GetMessage(messageCode);
                string detail = "<Error Code = " + messageCode.ToString() +
                    "> MCESigKeyPair object is null.";
                MCESigTrace.error(m_className, funcName, 1, detail);
                throw new ESigException(messageCode, message, 1);
            }

            // Same status check as GetPublic; the thrown detail code is 2 in both methods.
            MCESigKey mcKey = m_mcESigKeyPair.getPrivate();
            if (m_mcESigKeyPair.getStatus() != 0)
            {
                long code = m_mcESigKeyPair.getErrCode();
                string errMsg = m_mcESigKeyPair.getErrMessage();
                string detail = "<Error Code = " + code.ToString() +
                    "> eSigAssist C++ error occured.";
                MCESigTrace.error(m_className,funcName,0, detail);
                throw new ESigException(code, errMsg, 2);
            }
            ESigKey ret = new ESigKey();
            ret.MCKeyData = mcKey;
            MCESigTrace.trace(m_className, funcName, 0, "exit");
            return ret;
        }
    }
}
