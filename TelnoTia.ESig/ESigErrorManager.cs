/*
 * Maps numeric error codes to English message texts and defines ESigException, which carries a
 * message code and a detail code. The table is built once, in a static ESigErrorMessage instance,
 * when ESigErrorManager is first used. Other classes call ESigErrorManager.GetMessage with a code,
 * then throw ESigException with that code, the text and a small detail number marking which check
 * in the calling method failed.
 */
using System;

namespace TelnoTia.ESig
{
    class ESigErrorManager
    {
        /// <summary>
        /// A static initializer, so the table is built on first use of the class and shared by all
        /// callers.
        /// </summary>
        static ESigErrorMessage m_errMsg = new ESigErrorMessage();

        internal static string GetMessage(long messageCode)
        {
            return m_errMsg.GetMessage(messageCode);
        }
    }

    class ESigErrorMessage
    {
        System.Collections.Hashtable messageTbl;

        internal ESigErrorMessage()
        {
            CreateMessageTable();
        }

        /// <summary>
        /// All keys are long literals with the L suffix. A lookup matches only when given a long,
        /// because a boxed int never equals a boxed long in a Hashtable. Every key is distinct,
        /// which Add requires, since it throws on a duplicate key.
        /// </summary>
        private void CreateMessageTable()
        {
            messageTbl = new System.Collections.Hashtable();

            // The message texts show the grouping: general library errors at 0x7000000x, signature
            // processing at 0x70001xxx, certificate lookup at 0x700018xx, and PKCS#12 file errors
            // at 0x70002xxx and 0x70003xxx.
            messageTbl.Add(0x00000001L, "Data is not specified.");
            messageTbl.Add(0x00000002L, "Encrypted data is not specified.");
            messageTbl.Add(0x00000003L, "The key object is illegal.");
            messageTbl.Add(0x00000007L, "The mistake is found in the parameter.");
            messageTbl.Add(0x00000111L, "Acquisition of a certificate went wrong.");

            messageTbl.Add(0x70000001L, "An internal error occurred.");
            messageTbl.Add(0x70000002L, "Environment initialization failed.");
            messageTbl.Add(0x70000003L, "This function is not supported.");
            messageTbl.Add(0x70000004L, "There is not object to appointed index.");
            messageTbl.Add(0x70000005L, "ESigErrorMessage is not initialized.");
            messageTbl.Add(0x70000006L, "This function can not use a certificate object which was appointed.");

            // Some texts repeat under different codes, such as 0x7000101A and 0x70001803, so the
            // codes, not the texts, tell these errors apart.
            messageTbl.Add(0x70001001L, "Signature target is not set.");
            messageTbl.Add(0x70001002L, "Certificate for signatures is not set.");
            messageTbl.Add(0x70001003L, "Transform algorithm parameter is not set.");
            messageTbl.Add(0x70001004L, "It is a signature processing error.");
            messageTbl.Add(0x70001005L, "Pass of a signature target file is invalid.");
            messageTbl.Add(0x70001006L, "There is not access permission of signature target file.");
            messageTbl.Add(0x70001007L, "Signature target file is not found.");
            messageTbl.Add(0x70001008L, "Pass of a signature file is invalid.");
            messageTbl.Add(0x70001009L, "There is not access permission of signature file.");
            messageTbl.Add(0x7000100AL, "Signature file is not found.");
            messageTbl.Add(0x7000100BL, "It is signature data analysis error.");
            messageTbl.Add(0x7000100CL, "Signature element is not correct.");
            messageTbl.Add(0x7000100DL, "Signature verification failed.");
            messageTbl.Add(0x7000100EL, "Certificate information is not correct.");
            messageTbl.Add(0x7000100FL, "Reading of a XSLT file failed.");
            messageTbl.Add(0x70001010L, "ESigXmlInfo is not set.");
            messageTbl.Add(0x70001011L, "Transform algorithm is invalid. Content data is not XML data.");
            messageTbl.Add(0x70001012L, "It is signature target data analysis error.");
            messageTbl.Add(0x70001013L, "It cannot acquire CSP.");
            messageTbl.Add(0x70001014L, "It is signature data analysis error.");
            messageTbl.Add(0x70001015L, "An appointed Signature element is not found.");
            messageTbl.Add(0x70001016L, "Signature data is not correct.");
            messageTbl.Add(0x70001017L, "Appointed path, file name or the both exceeds maximum length of a system definition.");
            messageTbl.Add(0x70001018L, "Signature target data acquisition failed.");
            messageTbl.Add(0x70001019L, "Certificate data acquisition failed.");
            messageTbl.Add(0x7000101AL, "Signature Format is not set.");
            messageTbl.Add(0x7000101BL, "It is signature target data analysis error.");
            messageTbl.Add(0x7000101CL, "Public key data acquisition failed.");
            messageTbl.Add(0x7000101DL, "Reading of a signature file failed.");
            messageTbl.Add(0x7000101EL, "XPath Parameter is not correct.");

            messageTbl.Add(0x70001803L, "Signature Format is not set.");
            messageTbl.Add(0x70001804L, "Cannot acquire a certificate.");
            messageTbl.Add(0x70001805L, "Certificate data is not JPKI certificate.");

            messageTbl.Add(0x70002001L, "Pass of a PKCS#12 target file is invalid.");
            messageTbl.Add(0x70002002L, "There is not access permission of PKCS#12 target file.");
            messageTbl.Add(0x70002003L, "PKCS#12 target file is not found.");
            messageTbl.Add(0x70002004L, "Pass of a PKCS#12 file is invalid.");
            messageTbl.Add(0x70002005L, "The both specified passing and file name exceed the maximum length of the system definition. ");
            messageTbl.Add(0x70002006L, "PKCS#12 file access is failed.");
            // ESigAssist reports PKCS#12 file errors with these codes.
            messageTbl.Add(0x70003001L, "Pass of a PKCS#12 target file is invalid.");
            messageTbl.Add(0x70003002L, "There is not access permission of PKCS#12 target file.");
            messageTbl.Add(0x70003003L, "PKCS#12 target file is not found.");
            messageTbl.Add(0x70003004L, "Pass of a PKCS#12 file is invalid.");
            messageTbl.Add(0x70003005L, "The both specified passing and file name exceed the maximum length of the system definition. ");
            messageTbl.Add(0x70003006L, "PKCS#12 file access is failed.");
                

            // These continue the 0x70001xxx sequence from 0x7000101E; their position in the method
            // does not affect lookup.
            messageTbl.Add(0x7000101FL, "The Signature Format is unsupported.");
            messageTbl.Add(0x70001020L, "The Transform algorithm is unsupported.");
            messageTbl.Add(0x70001021L, "The internal element to be signed is not specified.");
            messageTbl.Add(0x70001022L, "SignatureValue compute failed.");
            messageTbl.Add(0x70001023L, "The signature contents can not add.");
            messageTbl.Add(0x70001024L, "It failed in the regularization of the XML data.");
            messageTbl.Add(0x70001025L, "It failed in the generation of the reference element.");
            messageTbl.Add(0x70001026L, "It failed in the generation of KeyInfo.");
            messageTbl.Add(0x70001027L, "Reference element acquisition failed.");
            messageTbl.Add(0x70001028L, "The Key algorithm is unsupported.");
            messageTbl.Add(0x70001029L, "Private key data acquisition failed.");
            messageTbl.Add(0x7000102AL, "The signature insertion element is illegal.");
            messageTbl.Add(0x7000102BL, "SignedInfo element acquisition failed.");
            messageTbl.Add(0x7000102CL, "Digest Algorithm is not correct.");
            messageTbl.Add(0x7000102DL, "Signature Algorithm is not correct.");
        }

        /// <summary>
        /// Returns null for any code not in the table, because the Hashtable indexer yields null
        /// for a missing key; ESigKey and ESigKeyPair pass the result straight into the exception
        /// they throw.
        /// </summary>
        internal string GetMessage(long messageCode)
        {
            string funcName = "GetMessage";
            eSiglib.MCESigTrace.trace(m_className, funcName, 0, "enter");
            string errorMessage = null;

            // Entry and exit are traced only on success; the two catch blocks turn lookup failures
            // into an ESigException with code 0x70000001 and detail 1 or 2.
            try
            {
                errorMessage = (string)messageTbl[messageCode];
            }
            catch (System.ArgumentNullException e1)
            {
                string message = (string)messageTbl[0x70000001]
                    + "ArgumentNullException:" + e1.Message;
                eSiglib.MCESigTrace.error(m_className, funcName, 1, message);
                throw new ESigException(0x70000001L, message, 1L);
            }
            catch (System.NotSupportedException e2)
            {
                string message = (string)messageTbl[0x70000001]
                    + "NotSupportedException:" + e2.Message;
                eSiglib.MCESigTrace.error(m_className, funcName, 2, message);
                throw new ESigException(0x70000001L, message, 2L);
            }
            eSiglib.MCESigTrace.trace(m_className, funcName, 0, "exit");
            return errorMessage;
        }

        static string m_className = "ESigErrorMessage";
    }

    /// <summary>
    /// Thrown by the wrapper classes; MessageCode is the table key and DetailCode the per-method
    /// branch number. The parameterless constructor leaves both codes at zero.
    /// </summary>
    public class ESigException : System.Exception
    {
        public ESigException()
        {}

        /// <summary>
        /// The text goes to the base Exception and becomes its Message.
        /// </summary>
        public ESigException(long code, string massage,long detail)
            : base(massage)
        {
            m_messageCode = code;
            m_detailCode = detail;
        }

        public long MessageCode
        {
            get { return m_messageCode; }
        }
        /// <summary>
        /// Settable, unlike MessageCode, so a handler can change the detail after construction.
        /// </summary>
        public long DetailCode
        {
            get { return m_detailCode; }
            set { m_detailCode = value; }
        }

        private long m_messageCode;
        private long m_detailCode;
    }
}
