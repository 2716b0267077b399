/*
 * Wraps the native eSiglib library behind one managed class that lists certificates, signs and
 * verifies XML and PKCS#7 data, verifies certificate chains, and generates keys, encrypts,
 * decrypts and hashes. Each public method calls a private Exec method and turns a
 * FileNotFoundException that escapes it into ESigException with code 0x70000003 and detail 1. Most
 * Exec methods check the wrapper flag, get a native MCESignatureX session through one of the two
 * Init overloads, and call a helper class. The methods that use a session then check both the
 * returned error code and the session's getStatus before converting the native result to managed
 * types. Sessions are cached per instance in m_CApiExecInfo and removed through Terminate, while a
 * static counter tracks how many instances share the static wrapper. Failures throw ESigException,
 * ESigVerifyException or ESigVerifyCertException with a message from ESigErrorManager or the
 * session and a detail number that usually matches the trace call.
 */
using System;
using System.Collections;
using System.IO;
using eSiglib;

namespace TelnoTia.ESig
{
    /// <summary>
    /// 電子署名簡易アセンブリインターフェース
    /// </summary>
    [System.Security.Permissions.FileIOPermissionAttribute(
      System.Security.Permissions.SecurityAction.Demand)]
    public class ESigAssist
    {
        #region [class variable]
        // ESigWrapperClass
        private static MCESigWrapper m_eSigWrapper = new MCESigWrapper();
        #endregion
        #region [static]
        // 存在数
        private static int existsCount = 0;
        #endregion
        #region [local variable]
        // ESigWrapperの状態フラグ
        private bool m_wrapperInitStatus = false;
        // C API実行情報[初期化済みのインスタンスを保持]
        private ArrayList m_CApiExecInfo = new ArrayList();
        // クラス名
        private string m_className = "ESigAssist";
        #endregion
        /// <summary>
        /// ESigAssistCsharpコンストラクタ
        /// </summary>
        public ESigAssist()
        {
            // Only the first live instance initialises the shared static wrapper. When existsCount
            // is 0, init() is called, and a return of 0 throws 0x70000002 with detail 0 before the
            // counter moves, so the count stays at 0 and the next constructor tries init again.
            // Later instances skip init and only increment the counter. Every instance that
            // finishes construction has m_wrapperInitStatus set to true, and the finalizer reads
            // that flag to decide whether to decrement the count.
            string methodName;
            if (existsCount == 0 )
            {
                if (m_eSigWrapper.init() == 0)
                {
                    // The flag stays false on this path. The runtime still finalizes an object
                    // whose constructor threw, and the false flag stops that finalizer from
                    // decrementing existsCount for an instance that was never counted.
                    m_wrapperInitStatus = false;
                    long errorCode = 0x70000002;
                    string errorMessage = ESigErrorManager.GetMessage(errorCode);
                    throw new ESigException(errorCode, errorMessage, 0);
                }
                m_wrapperInitStatus = true;
                existsCount++;
            }
            else
            {
                // The counter is shared by every instance through the static field. It returns to
                // 0 only after each counted instance has been finalized, and only then does a new
                // constructor call the wrapper's init again.
                m_wrapperInitStatus = true;
                existsCount++;
            }

            // Construction is traced with level 0 and an empty text. The Exec methods follow the
            // same trace(class, method, code, text) pattern, with "enter" and "exit" around their
            // work.
            methodName = "ESigAssist";
            MCESigTrace.trace(m_className, methodName, 0, "");

        }

        /// <summary>
        /// 署名用証明書取得メソッド
        /// </summary>
        /// <param name="sigCond">証明書取得条件</param>
        /// <returns>証明書リスト</returns>
        public ESigCertList GetCertList(ESigCertCond sigCond)
        {
            // Only a FileNotFoundException that leaves GetCertListExec is mapped here, to
            // 0x70000003 with detail 1; ESigExceptions thrown inside pass through unchanged. The
            // trace text names a missing library because the runtime raises FileNotFoundException
            // when an assembly used by the called method cannot be loaded.
            try
            {
                return GetCertListExec(sigCond);
            }
            catch (System.IO.FileNotFoundException e)
            {
                long errorCode = 0x70000003;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                string detailMsg = "<Error Code = " + errorCode.ToString() + "> ESigGetCert dll does not exsist. Exception Message: " + e.Message;
                MCESigTrace.error(m_className, "GetCertList", 1, detailMsg);
                throw new ESigException(errorCode, errorMessage, 1);
            }
        }

        /// <summary>
        /// 署名用証明書取得メソッド実行
        /// </summary>
        /// <param name="sigCond">証明書取得条件</param>
        /// <returns>証明書リスト</returns>
        private ESigCertList GetCertListExec(ESigCertCond sigCond)
        {
            // Works out the certificate place from the condition: Windows store, JPKI card, My
            // Number card, or otherwise a PKCS#12 file read fully into memory. It gets a session
            // from the matching Init overload and builds a native MCESigCertCond from owner,
            // issuer, subject and validity. It then runs ESigGetCert.GetCertList and wraps the
            // native list together with the session in an ESigCertList. Store and PKCS#12 sessions
            // stay cached whatever happens. Card sessions stay cached on success and are
            // terminated before every exception thrown after Init.
            string methodName;
            ESigGetCert clsESigGetCert;
            ESigCertCond cCertCond;
            long errCode;
            string errMsg, byteStr;
            eSiglib.MCESignatureX eSigX;
            ESigCApiExecInfo cInfo;
            ESigCApiExecInfo.ESIG_CERT_PLACE place;
            string pw;
            byte[] p12data;
            FileStream infile;
            Int32 len;
            string pkcsFilePath;
            eSiglib.MCESigCertCond mCertCond;
            int owner;
            eSiglib.MCESigCertList mCertList;
            ESigCertList cCertList;
            string detailMsg;

            // This guard is repeated at the top of every Exec method. It throws code 0x70000002
            // with detail 0 before any tracing, so a failure here leaves no "enter" entry in the
            // trace.
            if (m_wrapperInitStatus == false)
            {
                long errorCode = 0x70000002;
                errMsg = ESigErrorManager.GetMessage(errorCode);
                throw new ESigException(errorCode, errMsg, 0);
            }

            methodName = "GetCertList";
            MCESigTrace.trace(m_className, methodName, 0, "enter");

            clsESigGetCert = new ESigGetCert();
            // A null condition is replaced by a default ESigCertCond. Its default CertLocation and
            // CertOwner then decide the place and the owner code used below.
            cCertCond = sigCond;
            if (cCertCond == null)
            {
                cCertCond = new ESigCertCond();
            }

            // pw and p12data stay null for store and card places. Only the PKCS#12 branch fills
            // them, and the non-card Init call passes them on.
            pw = null;
            p12data = null;
            // Maps the public location enum to the session place. Any location not named in a
            // case, a PKCS#12 setting included, falls to the default branch and is read from a
            // file.
            switch (cCertCond.CertLocation)
            {
                case ESigCertCond.CERT_LOCATION.WINDOWS_STORE:
                    // The store place needs no password or data. The first Init overload reuses a
                    // cached MSCRYPTO store session whose password is also null.
                    place = ESigCApiExecInfo.ESIG_CERT_PLACE.STORE;
                    break;

                case ESigCertCond.CERT_LOCATION.JPKI_CARD:
                    place = ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_JPKI;
                    break;
                // JPKI and My Number are kept as separate places. They reach different native
                // place codes, 3 and 5, when their session is created in the card Init overload.
                case ESigCertCond.CERT_LOCATION.MYNUMBER_CARD:
                    place = ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_MYNUMBER;
                    break;

                default:
                    place = ESigCApiExecInfo.ESIG_CERT_PLACE.PKCS12;
                    // The password is taken from the condition unchanged. In Init it becomes part
                    // of the key used to look up cached sessions, alongside PKI and place.
                    pw = cCertCond.PKCS12Password;
                    pkcsFilePath = cCertCond.PKCS12FilePath;

                    // Null and empty paths fail with 0x70003001 and detail 1 before any file
                    // access. A path made only of spaces is not caught here; it goes on to the
                    // FileStream constructor.
                    if ((pkcsFilePath == null) || (pkcsFilePath.Length == 0))
                    {
                        long errorCode = 0x70003001;
                        string errorMessage = ESigErrorManager.GetMessage(errorCode);
                        detailMsg = "<Error Code = " + errorCode.ToString() + "> The PKCS#12 file name is not specified.";
                        MCESigTrace.error(m_className, methodName, 1, detailMsg);
                        throw new ESigException(errorCode, errorMessage, 1);
                    }
                    else
                    {
                        // infile starts as null so the finally block can tell whether a stream was
                        // ever opened. len starts at 0 and is set once from the stream length.
                        infile = null;
                        len = 0;
                        try
                        {
                            try
                            {
                                // The file is opened for reading only. A missing file
                                // raises FileNotFoundException, which the catch below maps to its
                                // own code instead of letting the outer wrapper report a missing
                                // library.
                                infile = new FileStream(pkcsFilePath, FileMode.Open, FileAccess.Read);
                                // The stream length sets the buffer size below. For example, a
                                // file of 2,560 bytes gives len 2560, and the whole file is
                                // requested in one Read into a 2,560-byte array.
                                len = (int)infile.Length;
                                if (len == 0)
                                {
                                    long errorCode = 0x70003001;
                                    errMsg = ESigErrorManager.GetMessage(errorCode);
                                    detailMsg = "<Error Code = " + errorCode.ToString() + "> The PKCS#12 file name is not specified.";
                                    MCESigTrace.error(m_className, methodName, 2, detailMsg);
                                    throw new ESigException(errorCode, errMsg, 2);
                                }
                            }
                            catch (ArgumentException e)
                            {
                                long errorCode = 0x70003001;
                                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                                MCESigTrace.error(m_className, methodName, 3, "<Error Code = " + errorCode.ToString() + ">ArgumentException:" + e.Message);
                                throw new ESigException(errorCode, errorMessage, 3);
                            }
                            catch (System.UnauthorizedAccessException e)
                            {
                                // An UnauthorizedAccessException is reported under the same code
                                // and detail number as SecurityException, and its trace text is
                                // labelled SecurityException as well.
                                long errorCode = 0x70003002;
                                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                                MCESigTrace.error(m_className, methodName, 4, "<Error Code = " + errorCode.ToString() + ">SecurityException:" + e.Message);
                                throw new ESigException(errorCode, errorMessage, 4);
                            }
                            catch (System.Security.SecurityException e)
                            {
                                long errorCode = 0x70003002;
                                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                                MCESigTrace.error(m_className, methodName, 4, "<Error Code = " + errorCode.ToString() + ">SecurityException:" + e.Message);
                                throw new ESigException(errorCode, errorMessage, 4);
                            }
                            catch (System.IO.FileNotFoundException e)
                            {
                                long errorCode = 0x70003003;
                                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                                MCESigTrace.error(m_className, methodName, 5, "<Error Code = " + errorCode.ToString() + ">FileNotFoundException:" + e.Message);
                                throw new ESigException(errorCode, errorMessage, 5);
                            }

                            catch (System.IO.DirectoryNotFoundException e)
                            {
                                long errorCode = 0x70003004;
                                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                                MCESigTrace.error(m_className, methodName, 6, "<Error Code = " + errorCode.ToString() + ">DirectoryNotFoundException:" + e.Message);
                                throw new ESigException(errorCode, errorMessage, 6);
                            }

                            catch (System.IO.PathTooLongException e)
                            {
                                long errorCode = 0x70003005;
                                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                                MCESigTrace.error(m_className, methodName, 7, "<Error Code = " + errorCode.ToString() + ">PathTooLongException:" + e.Message);
                                throw new ESigException(errorCode, errorMessage, 7);
                            }

                            catch (System.Exception e)
                            {
                                long errorCode = 0x70003006;
                                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                                MCESigTrace.error(m_className, methodName, 6, "<Error Code = " + errorCode.ToString() + ">Exception:" + e.Message);
                                throw new ESigException(errorCode, errorMessage, 6);
                            }

                            // The buffer is allocated only after the open succeeded. One Read call
                            // from offset 0 asks for len bytes, and any exception it throws maps
                            // to 0x70003006 with detail 8.
                            p12data = new byte[len];
                            try
                            {
                                infile.Read(p12data, 0, len);
                            }
                            catch (Exception e)
                            {
                                long errorCode = 0x70003006;
                                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                                string detailMessage = "<Error Code = " + errorCode.ToString() + "> PKCS#12 file access error occured: " + e.Message;
                                MCESigTrace.error(m_className, methodName, 8, detailMessage);
                                throw new ESigException(errorCode, errorMessage, 8);
                            }
                        }
                        finally
                        {
                            // The finally block runs on success and after every mapped error
                            // above, so the stream is closed before an exception leaves the
                            // method. If Close fails, its own ESigException replaces any exception
                            // that was already leaving the try block.
                            if (infile != null)
                            {
                                try
                                {
                                    infile.Close();
                                }
                                catch (Exception e)
                                {
                                    long errorCode = 0x70003006;
                                    string errorMessage = ESigErrorManager.GetMessage(errorCode);
                                    string detailMessage = "<Error Code = " + errorCode.ToString() + "> PKCS#12 file access error occured: " + e.Message;
                                    MCESigTrace.error(m_className, methodName, 8, detailMessage);
                                    throw new ESigException(errorCode, errorMessage, 8);
                                }
                            }
                        }
                    }
                    // After the break, p12data holds the file bytes and pw holds the password. The
                    // first Init overload copies these bytes into a new session, because it never
                    // reuses a PKCS#12 session.
                    break;
            }

            // Find or create the native session for this place: a card place goes by the
            // certificate condition, any other place by the password and the PKCS#12 data.
            if (place == ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_JPKI
                || place == ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_MYNUMBER)
            {
                // The card overload finds a cached session by PKI and place. It replaces that
                // session when the owner stored on it differs from sigCond.CertOwner. A false
                // return carries Init's code and message, which are thrown here with detail 9.
                if (Init(ESigCApiExecInfo.ESIG_PKI.MSCRYPTO, place, sigCond,
                    out cInfo, out errCode, out errMsg) == false)
                {
                    MCESigTrace.error(m_className, methodName, 9, "Error occures in Init method.");
                    throw new ESigException(errCode, errMsg, 9);
                }
            }
            else
            {
                // For PKCS#12 the password and file bytes go in; for the store both are null. Each
                // PKCS#12 call appends a new session to the cache, because Init always skips a
                // PKCS#12 match.
                if (Init(ESigCApiExecInfo.ESIG_PKI.MSCRYPTO, place, pw, p12data,
                    out cInfo, out errCode, out errMsg) == false)
                {
                    MCESigTrace.error(m_className, methodName, 9, "Error occures in Init method.");
                    throw new ESigException(errCode, errMsg, 9);
                }
            }

            // eSigX is the native session. GetCertList runs against it, and the status check after
            // that call reads it again.
            eSigX = cInfo.eSigX;

            // 取得条件の設定
            mCertCond = new eSiglib.MCESigCertCond();
            // Maps the owner to its native code: CA to 2, MY to 1, any other value to 3. The card
            // Init overload uses the same mapping when it builds its own condition and stores the
            // owner on the session.
            switch (cCertCond.CertOwner)
            {
                case ESigCertCond.OWNER.CA:
                    owner = 2;
                    break;
                case ESigCertCond.OWNER.MY:
                    owner = 1;
                    break;
                default:
                    owner = 3;
                    break;
            }

            // Each native setter returns 0 on failure. All four setters share code 0x0111 and are
            // told apart by detail numbers 10 to 13. The exception is built before Terminate, so
            // the code and message that Terminate writes into errCode and errMsg do not change
            // what is thrown.
            if (mCertCond.setOwner(owner) == 0)
            {
                long errorCode = 0x0111;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                string detailMessage = "<Error Code = " + errorCode.ToString() + "> The setOwner method failed.";
                MCESigTrace.error(m_className, methodName, 10, detailMessage);
                ESigException exception = new ESigException(errorCode, errorMessage, 10);
                if (place == ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_JPKI
                    || place == ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_MYNUMBER)
                {
                    // Only card sessions are terminated here, which also removes them from the
                    // cache. Store and PKCS#12 sessions created for this call stay cached after
                    // the exception.
                    Terminate(cInfo, out errCode, out errMsg);
                }
                throw exception;
            }

            // The issuer, subject and validity are handed to the native setters exactly as the
            // condition holds them. The same call sequence and detail numbers appear in the card
            // Init overload.
            if (mCertCond.setIssuer(cCertCond.CertIssuer) == 0)
            {
                long errorCode = 0x0111;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                string detailMessage = "<Error Code = " + errorCode.ToString() + "> The setIssuer method failed.";
                MCESigTrace.error(m_className, methodName, 11, detailMessage);
                ESigException exception = new ESigException(errorCode, errorMessage, 11);
                if (place == ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_JPKI
                    || place == ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_MYNUMBER)
                {
                    Terminate(cInfo, out errCode, out errMsg);
                }
                throw exception;
            }

            if (mCertCond.setSubject(cCertCond.CertSubject) == 0)
            {
                long errorCode = 0x0111;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                string detailMessage = "<Error Code = " + errorCode.ToString() + "> The setSubject method failed.";
                MCESigTrace.error(m_className, methodName, 12, detailMessage);
                ESigException exception = new ESigException(errorCode, errorMessage, 12);
                if (place == ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_JPKI
                    || place == ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_MYNUMBER)
                {
                    Terminate(cInfo, out errCode, out errMsg);
                }
                throw exception;
            }

            if (mCertCond.setValidityDate(cCertCond.CertValidity) == 0)
            {
                long errorCode = 0x0111;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                string detailMessage = "<Error Code = " + errorCode.ToString() + "> The setValidityDate method failed.";
                MCESigTrace.error(m_className, methodName, 13, detailMessage);
                ESigException exception = new ESigException(errorCode, errorMessage, 13);
                if (place == ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_JPKI
                    || place == ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_MYNUMBER)
                {
                    Terminate(cInfo, out errCode, out errMsg);
                }
                throw exception;
            }

            // ESigGetCert reports failure in two ways, checked in this order. A nonzero errCode
            // from the call throws with detail 14 and a message looked up by that code. A nonzero
            // getStatus on the session throws with detail 15, with the code and message read from
            // the session.
            mCertList = clsESigGetCert.GetCertList(eSigX, mCertCond, out errCode);

            if(errCode != 0)
            {
                string errorMessage = ESigErrorManager.GetMessage(errCode);
                MCESigTrace.error(m_className, methodName, 14, "Error occures in GetCertList method.");
                ESigException exception = new ESigException(errCode, errorMessage, 14);

                if (place == ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_JPKI
                    || place == ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_MYNUMBER)
                {
                    Terminate(cInfo, out errCode, out errMsg);
                }
                throw exception;
            }

            // Status is read even after a zero errCode, so an error recorded on the session still
            // fails the call. Its code and message come from GetErrorInfo instead of
            // ESigErrorManager.
            if (eSigX.getStatus() != 0)
            {
                GetErrorInfo(eSigX, out errCode, out errMsg);
                byteStr = "<Error Code = " + errCode.ToString() + "> eSigAssist C++ error occured.";
                MCESigTrace.error(m_className, methodName, 15, byteStr);
                ESigException exception = new ESigException(errCode, errMsg, 15);

                if (place == ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_JPKI
                    || place == ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_MYNUMBER)
                {
                    Terminate(cInfo, out errCode, out errMsg);
                }
                throw exception;
            }

            // 戻り値の変換
            cCertList = null;
            // A null native list leaves cCertList null. The session is stored with the list, so
            // whoever holds the list also holds the session that produced it.
            if (mCertList != null)
            {
                cCertList = new ESigCertList();
                cCertList.CertListObj = mCertList;
                cCertList.CApiExecInfo = cInfo;
            }

            // This flag is set for both card places alike; the list keeps no record of which of
            // the two it came from.
            if (place == ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_JPKI
                || place == ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_MYNUMBER)
            {
                cCertList.IsJPKI = true;
            }

            MCESigTrace.trace(m_className, methodName, 0, "exit");

            return cCertList;
        }


        /// <summary>
        /// XML署名メソッド[拡張版]
        /// </summary>
        /// <param name="xmlInfo">XML署名情報[拡張版]</param>
        /// <returns>署名結果</returns>
        public byte[] SignXMLEx(ESigXmlInfoEx xmlInfo)
        {
            // Same mapping as GetCertList. The trace names the method "SignXML", exactly as the
            // non-extended overload does, so their entries look the same at this level.
            try
            {
                return SignXMLExecEx(xmlInfo);
            }
            catch (System.IO.FileNotFoundException e)
            {
                long errorCode = 0x70000003;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                string detailMsg = "<Error Code = " + errorCode.ToString() + "> ESigXmlSign dll does not exsist. Exception Message: " + e.Message;
                MCESigTrace.error(m_className, "SignXML", 1, detailMsg);
                throw new ESigException(errorCode, errorMessage, 1);
            }
        }

        /// <summary>
        /// XML署名メソッド
        /// </summary>
        /// <param name="xmlInfo">XML署名情報</param>
        /// <returns>署名結果</returns>
        public byte[] SignXML(ESigXmlInfo xmlInfo)
        {
            // The non-extended XML signing path goes through SignXMLExec. That method uses no
            // cached session, so this wrapper only adds the FileNotFoundException mapping.
            try
            {
                return SignXMLExec(xmlInfo);
            }
            catch (System.IO.FileNotFoundException e)
            {
                long errorCode = 0x70000003;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                string detailMsg = "<Error Code = " + errorCode.ToString() + "> ESigXmlSign dll does not exsist. Exception Message: " + e.Message;
                MCESigTrace.error(m_className, "SignXML", 1, detailMsg);
                throw new ESigException(errorCode, errorMessage, 1);
            }
        }

        /// <summary>
        /// XML署名メソッド実行[拡張版]
        /// </summary>
        /// <param name="xmlInfo">XML署名情報[拡張版]</param>
        /// <returns>署名結果</returns>
        private byte[] SignXMLExecEx(ESigXmlInfoEx xmlInfo)
        {
            // Builds an ESigXmlInfoDataEx from the public ESigXmlInfoEx: certificate details,
            // including the certificate's session object and native certificate; every content
            // entry with its transforms; optional signature properties; the parent; and the digest
            // and signature algorithms as strings. It then calls ESigXmlSignatureEx.SignXML and
            // returns its bytes. Unlike SignXMLExec, it makes sure a store session exists before
            // the input is read.
            string methodName = "SignXMLExecEx";
            long errCode;
            string errMsg;
            ESigCApiExecInfo cInfo;
            ESigXmlSignatureEx clsESigXmlSignatureEx;
            ESigXmlInfoDataEx cXmlSignInfo;
            ESigCert cCert;
            ESigContentData[] cContents;
            ESigSignatureProperties cSgProps;

            if (m_wrapperInitStatus == false)
            {
                long errorCode = 0x70000002;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                throw new ESigException(errorCode, errorMessage, 0);
            }

            // Find or create the native session for the certificate store.
            if (Init(ESigCApiExecInfo.ESIG_PKI.MSCRYPTO, ESigCApiExecInfo.ESIG_CERT_PLACE.STORE, null, null,
                out cInfo, out errCode, out errMsg) == false)
            {
                // Init failure is thrown with detail 1 before the "enter" trace, so a failed Init
                // leaves only the error entry in the trace.
                MCESigTrace.error(m_className, methodName, 1, "Error occures in Init method.");
                throw new ESigException(errCode, errMsg, 1);
            }

            MCESigTrace.trace(m_className, methodName, 0, "enter");

            // 入力項目チェック
            if (xmlInfo == null)
            {
                // A null xmlInfo fails with 0x70001010 and detail 0, and nothing is traced. By
                // this point Init has already created or reused the store session.
                long errorCode = 0x70001010;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                throw new ESigException(errorCode, errorMessage, 0);
            }

            errCode = 0;
            clsESigXmlSignatureEx = new ESigXmlSignatureEx();
            cXmlSignInfo = new ESigXmlInfoDataEx();

            // Certificate
            cCert = xmlInfo.Certificate;
            // With no certificate, Certificate stays unset on the data object. With one, the raw
            // bytes, keyset, container, key spec, provider and JPKI flag are copied. The
            // certificate must also carry a CApiExecInfo, because its eSigX is read without a
            // check.
            if (cCert != null)
            {
                ESigCertData cCertData = new ESigCertData(cCert.GetRawCertData());
                cCertData.IsMachineKeyset = cCert.IsMachineKeyset();
                cCertData.KeyContainerName = cCert.GetKeyContainerName();
                cCertData.KeySpec = cCert.GetKeySpec();
                cCertData.ProviderName = cCert.GetProviderName();
                cCertData.ProviderType = cCert.GetProviderType();
                cCertData.IsJPKI = cCert.IsJPKI;
                cCertData.ExecInf = cCert.CApiExecInfo.eSigX;
                cCertData.MCESigCert = cCert.MCESigCert;
                
                cXmlSignInfo.Certificate = cCertData;
            }

            {
                cXmlSignInfo.SignatureID = xmlInfo.SignatureID;
            }

            // Contents
            cContents = new ESigContentData[xmlInfo.Contents.Length];
            for (int i = 0; i < xmlInfo.Contents.Length; i++)
            {
                cContents[i] = new ESigContentData();
                cContents[i].BaseUri = xmlInfo.Contents[i].BaseUri;
                cContents[i].ContentDoc = xmlInfo.Contents[i].ContentDoc;
                cContents[i].ContentElement = xmlInfo.Contents[i].ContentElement;
                cContents[i].ContentUri = xmlInfo.Contents[i].ContentUri;

                cContents[i].NameSpace = xmlInfo.Contents[i].NameSpace;
                cContents[i].ObjectID = xmlInfo.Contents[i].ObjectID;
                cContents[i].Format = (ESigContentData.SIGNATURE_FORMAT)xmlInfo.Contents[i].Format;
                cContents[i].Attributes = xmlInfo.Contents[i].Attributes;

                // ESigTransform
                ESigTransform[] uXmlTrans = xmlInfo.Contents[i].Transforms;
                // A null Transforms array leaves the entry's transforms unset rather than empty.
                // Otherwise each transform is cast by value into ESigTransformData.TRANSFORM, in
                // order; for example, two transforms give a two-element array in the same order.
                if (uXmlTrans != null)
                {
                    ESigTransformData[] cXmlTrans = new ESigTransformData[uXmlTrans.Length];
                    for (int j = 0; j < uXmlTrans.Length; j++)
                    {
                        ESigTransformData cXmlTran = new ESigTransformData();
                        cXmlTran.Algorithm = (ESigTransformData.TRANSFORM)uXmlTrans[j].Algorithm;
                        cXmlTran.AlgorithmParameter = uXmlTrans[j].AlgorithmParameter;
                        cXmlTrans[j] = cXmlTran;
                    }
                    cContents[i].Transforms = cXmlTrans;
                }
            }
            
            cXmlSignInfo.Contents = cContents;

            // ESigSignatureProperties
            cSgProps = xmlInfo.SignatureProperties;
            // ObjectID is copied inside the element loop, so it is set only when Count is at least
            // 1. A properties object with no elements still attaches an empty data object with no
            // ObjectID.
            if (cSgProps != null)
            {
                ESigSignaturePropertiesData cXmlProps = new ESigSignaturePropertiesData();

                for (int i = 0; i < cSgProps.Count; i++)
                {
                    cXmlProps.AddElement(cSgProps.GetElement(i));
                    cXmlProps.ObjectID = cSgProps.ObjectID;
                }
                
                cXmlSignInfo.SignatureProperties = cXmlProps;
            }


            cXmlSignInfo.Parent = xmlInfo.Parent;
            // Only SHA1, SHA256, SHA384 and SHA512 are accepted for XML digests; any other value,
            // MD5 included, fails with SIG_E_DIGEST and detail 2. The name is passed on as a
            // string, for example SHA256 becomes "SHA256".
            switch (xmlInfo.Digest)
            {
                case ESigConstants.DIGEST_ALGORITHM.SHA1:
                    cXmlSignInfo.Digest = "SHA1";
                    break;

                case ESigConstants.DIGEST_ALGORITHM.SHA256:
                    cXmlSignInfo.Digest = "SHA256";
                    break;

                case ESigConstants.DIGEST_ALGORITHM.SHA384:
                    cXmlSignInfo.Digest = "SHA384";
                    break;
                case ESigConstants.DIGEST_ALGORITHM.SHA512:
                    cXmlSignInfo.Digest = "SHA512";
                    break;

                default:
                    long errorCode = MCESigException.SIG_E_DIGEST;
                    string errorMessage = ESigErrorManager.GetMessage(errorCode);
                    MCESigTrace.error(m_className, methodName, 2, errorMessage);
                    throw new ESigException(errorCode , errorMessage, 2);
            }

            // Likewise, only the four RSA algorithms are accepted. MD5withRSA and SHA1withDSA,
            // which SignPKCS7Exec accepts, fail here with SIG_E_SIGNATURE and detail 4.
            switch (xmlInfo.Signature)
            {
                case ESigConstants.SIGNATURE_ALGORITHM.SHA1withRSA:
                    cXmlSignInfo.Signature = "SHA1withRSA";
                    break;

                case ESigConstants.SIGNATURE_ALGORITHM.SHA256withRSA:
                    cXmlSignInfo.Signature = "SHA256withRSA";
                    break;

                case ESigConstants.SIGNATURE_ALGORITHM.SHA384withRSA:
                    cXmlSignInfo.Signature = "SHA384withRSA";
                    break;

                case ESigConstants.SIGNATURE_ALGORITHM.SHA512withRSA:
                    cXmlSignInfo.Signature = "SHA512withRSA";
                    break;

                default:
                    long errorCode = MCESigException.SIG_E_SIGNATURE;
                    string errorMessage = ESigErrorManager.GetMessage(errorCode);
                    MCESigTrace.error(m_className, methodName, 4, errorMessage);
                    throw new ESigException(errorCode , errorMessage, 4);
            }

            
            // Signature
            byte[] retByte = clsESigXmlSignatureEx.SignXML(cXmlSignInfo, out errCode);
            if (errCode != 0)
            {
                string errorMessage = ESigErrorManager.GetMessage(errCode);
                MCESigTrace.error(m_className, methodName, 3, errorMessage);
                throw new ESigException(errCode, errorMessage, 3);
            }

            MCESigTrace.trace(m_className, methodName, 0, "exit.");

            return retByte;
        }

        /// <summary>
        /// XML署名メソッド実行
        /// </summary>
        /// <param name="xmlInfo">XML署名情報</param>
        /// <returns>署名結果</returns>
        private byte[] SignXMLExec(ESigXmlInfo xmlInfo)
        {
            // Single-content signing path. It copies certificate details (without any session
            // reference), transforms, properties and content fields from ESigXmlInfo into
            // ESigXmlInfoData, then signs through ESigXmlSignature. It calls no Init, so it
            // neither creates nor uses a cached native session.
            string methodName = "SignXMLExec";
            ESigXmlSignature clsESigXmlSignature;
            ESigXmlInfoData cXmlSignInfo;
            ESigCert cCert;
            ESigTransform[] cTransforms;
            ESigSignatureProperties cSgProps;
            long errCode;

            if (m_wrapperInitStatus == false)
            {
                long errorCode = 0x70000002;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                throw new ESigException(errorCode, errorMessage, 0);
            }

            MCESigTrace.trace(m_className, methodName, 0, "enter");

            MCESigTrace.trace(m_className, methodName, 0, "Create ESigXmlSignature object.");
            clsESigXmlSignature = new ESigXmlSignature();

            // 入力項目チェック
            if (xmlInfo == null)
            {
                // A null input here uses code 7 with detail 2 and is traced, unlike the 0x70001010
                // used without tracing by the extended path.
                long errorCode = 7;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                MCESigTrace.error(m_className, methodName, 2, errorMessage);
                throw new ESigException(errorCode, errorMessage, 2);
            }

            cXmlSignInfo = new ESigXmlInfoData();

            // Certificate
            cCert = xmlInfo.Certificate;
            // Same certificate copy as the extended path, except that neither the session object
            // nor the native certificate is carried over.
            if (cCert != null)
            {
                ESigCertData cCertData = new ESigCertData(cCert.GetRawCertData());
                cCertData.IsMachineKeyset = cCert.IsMachineKeyset();
                cCertData.KeyContainerName = cCert.GetKeyContainerName();
                cCertData.KeySpec = cCert.GetKeySpec();
                cCertData.ProviderName = cCert.GetProviderName();
                cCertData.ProviderType = cCert.GetProviderType();
                cCertData.IsJPKI = cCert.IsJPKI;
                cXmlSignInfo.Certificate = cCertData;
            }

            // ESigTransform
            cTransforms = xmlInfo.Transforms;
            // Transforms here apply to the single signature, not to a content entry. A null array
            // leaves them unset, and each Algorithm is cast by value into
            // ESigTransformData.TRANSFORM.
            if (cTransforms != null)
            {
                ESigTransformData[] cXmlTrans = new ESigTransformData[cTransforms.Length];
                for (int i = 0; i < cTransforms.Length; i++)
                {
                    ESigTransformData cXmlTran = new ESigTransformData();
                    cXmlTran.Algorithm = (ESigTransformData.TRANSFORM)cTransforms[i].Algorithm;
                    cXmlTran.AlgorithmParameter = cTransforms[i].AlgorithmParameter;
                    cXmlTrans[i] = cXmlTran;
                }
                cXmlSignInfo.Transforms = cXmlTrans;
            }

            // ESigSignatureProperties
            cSgProps = xmlInfo.SignatureProperties;
            if (cSgProps != null)
            {
                ESigSignaturePropertiesData cXmlProps = new ESigSignaturePropertiesData();

                for (int i = 0; i < cSgProps.Count; i++)
                {
                    cXmlProps.AddElement(cSgProps.GetElement(i));
                    cXmlProps.ObjectID = cSgProps.ObjectID;
                }
                cXmlSignInfo.SignatureProperties = cXmlProps;
            }

            // ESigXmlInfo
            {
                // All three content fields are copied whichever format is chosen. SignatureFormat
                // is cast by value into ESigXmlInfoData.SIGNATURE_FORMAT, so the two enums must
                // keep the same values.
                cXmlSignInfo.ContentData = xmlInfo.ContentData;
                cXmlSignInfo.ContentElement = xmlInfo.ContentElement;
                cXmlSignInfo.ContentFile = xmlInfo.ContentFile;
                cXmlSignInfo.ObjectID = xmlInfo.ObjectID;
                cXmlSignInfo.SignatureFormat = (ESigXmlInfoData.SIGNATURE_FORMAT)xmlInfo.SignatureFormat;
                cXmlSignInfo.SignatureID = xmlInfo.SignatureID;
            }
            // Accepts the same digests as the extended path, but a digest failure uses detail 4
            // here and a signature-algorithm failure uses detail 5.
            switch (xmlInfo.Digest)
            {
                case ESigConstants.DIGEST_ALGORITHM.SHA1:
                    cXmlSignInfo.Digest = "SHA1";
                    break;

                case ESigConstants.DIGEST_ALGORITHM.SHA256:
                    cXmlSignInfo.Digest = "SHA256";
                    break;

                case ESigConstants.DIGEST_ALGORITHM.SHA384:
                    cXmlSignInfo.Digest = "SHA384";
                    break;

                case ESigConstants.DIGEST_ALGORITHM.SHA512:
                    cXmlSignInfo.Digest = "SHA512";
                    break;

                default:
                    long errorCode = MCESigException.SIG_E_DIGEST;
                    string errorMessage = ESigErrorManager.GetMessage(errorCode);
                    MCESigTrace.error(m_className, methodName, 4, errorMessage);
                    throw new ESigException(errorCode , errorMessage, 4);
            }

            switch (xmlInfo.Signature)
            {
                case ESigConstants.SIGNATURE_ALGORITHM.SHA1withRSA:
                    cXmlSignInfo.Signature = "SHA1withRSA";
                    break;

                case ESigConstants.SIGNATURE_ALGORITHM.SHA256withRSA:
                    cXmlSignInfo.Signature = "SHA256withRSA";
                    break;

                case ESigConstants.SIGNATURE_ALGORITHM.SHA384withRSA:
                    cXmlSignInfo.Signature = "SHA384withRSA";
                    break;

                case ESigConstants.SIGNATURE_ALGORITHM.SHA512withRSA:
                    cXmlSignInfo.Signature = "SHA512withRSA";
                    break;

                default:
                    long errorCode = MCESigException.SIG_E_SIGNATURE;
                    string errorMessage = ESigErrorManager.GetMessage(errorCode);
                    MCESigTrace.error(m_className, methodName, 5, errorMessage);
                    throw new ESigException(errorCode , errorMessage, 5);
            }

            MCESigTrace.trace(m_className, methodName, 0, "ESigXmlSignature::SignXML method call.");
            errCode = 0;
            // errCode is reset to 0 just before the call and filled through the out parameter. A
            // nonzero value throws with detail 3, the same detail number the extended path uses
            // for its native error.
            byte[] retByte = clsESigXmlSignature.SignXML(cXmlSignInfo, out errCode);
            if (errCode != 0)
            {
                string errorMessage = ESigErrorManager.GetMessage(errCode);
                MCESigTrace.error(m_className, methodName, 3, errorMessage);
                throw new ESigException(errCode, errorMessage, 3);
            }

            MCESigTrace.trace(m_className, methodName, 0, "exit.");

            return retByte;
        }

        /// <summary>
        /// XML検証メソッド
        /// </summary>
        /// <param name="signatureFile">検証対象XMLファイル</param>
        /// <param name="orderNum">署名用証明書番号 1～nのXMLファイルに格納された署名用証明書番号</param>
        /// <returns>検証成功の場合、XmlInfoクラスが返却される。</returns>
        public ESigXmlInfo VerifyXML(string signatureFile, int orderNum)
        {
            // orderNum chooses which stored signing certificate is used, counted from 1. The
            // one-argument overload below always passes 1.
            try
            {
                return VerifyXMLExec(signatureFile, orderNum);
            }
            catch (System.IO.FileNotFoundException e)
            {
                long errorCode = 0x70000003;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                string detailMsg = "<Error Code = " + errorCode.ToString() + "> ESigXmlSign dll does not exsist. Exception Message: " + e.Message;
                MCESigTrace.error(m_className, "VerifyXML", 1, detailMsg);
                throw new ESigException(errorCode, errorMessage, 1);
            }
            
        }

        /// <summary>
        /// XML検証メソッド
        /// </summary>
        /// <param name="signatureFile">検証対象XMLファイル</param>
        /// <returns>検証成功の場合、XmlInfoクラスが返却される。</returns>
        public ESigXmlInfo VerifyXML(string signatureFile)
        {
            try
            {
                // Equivalent to calling the two-argument overload with orderNum 1. It has its own
                // catch, with the same code, detail number and trace name.
                return VerifyXMLExec(signatureFile, 1);
            }
            catch (System.IO.FileNotFoundException e)
            {
                long errorCode = 0x70000003;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                string detailMsg = "<Error Code = " + errorCode.ToString() + "> ESigXmlSign dll does not exsist. Exception Message: " + e.Message;
                MCESigTrace.error(m_className, "VerifyXML", 1, detailMsg);
                throw new ESigException(errorCode, errorMessage, 1);
            }
        }

        /// <summary>
        /// XML検証メソッド実行
        /// </summary>
        /// <param name="signatureFile">検証対象XMLファイル</param>
        /// <param name="orderNum">署名用証明書番号 1～nのXMLファイルに格納された署名用証明書番号</param>
        /// <returns>検証成功の場合、XmlInfoクラスが返却される。</returns>
        private ESigXmlInfo VerifyXMLExec(string signatureFile, int orderNum)
        {
            // Verifies a signed XML file through ESigXmlSignature, which returns the signature
            // data, and the signing certificate through an out parameter. It then rebuilds a
            // public ESigXmlInfo from them. It calls no Init, so no cached session is involved.
            string methodName;
            ESigXmlSignature clsESigXmlSignature;
            ESigXmlInfoData cXmlSignInfo;
            eSiglib.MCESigCert cCert;
            long errCode;
            ESigXmlInfo retXmlInfo;

            if (m_wrapperInitStatus == false)
            {
                long errorCode = 0x70000002;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                throw new ESigException(errorCode, errorMessage, 0);
            }

            methodName = "VerifyXML";
            MCESigTrace.trace(m_className, methodName, 0, "enter");

            // ESigXmlInfoData object clear
            cXmlSignInfo = null;

            // Create ESigXmlSignature object.
            MCESigTrace.trace(m_className, methodName, 0, "Create ESigXmlSignature object.");
            clsESigXmlSignature = new ESigXmlSignature();

            // 入力項目チェック
            if (signatureFile == null)
            {
                // A null path fails with code 7 and detail 2. An empty string is not checked here
                // and goes on to the verifier.
                long errorCode = 7;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                MCESigTrace.error(m_className, methodName, 2, errorMessage);
                throw new ESigException(errorCode, errorMessage, 2);
            }

            // ESigXmlSignature::VerifyXML method call.
            MCESigTrace.trace(m_className, methodName, 0, "ESigXmlSignature::VerifyXML method call.");
            cCert = null;
            errCode = 0;
            cXmlSignInfo = clsESigXmlSignature.VerifyXML(signatureFile, orderNum, out cCert, out errCode);
            if (errCode != 0)
            {
                // Only the two codes for signature and reference verification failures become
                // ESigVerifyException, with detail 3. That lets a caller catch a failed signature
                // apart from other errors, which raise ESigException with detail 4.
                if ( (errCode == MCESigException.SIG_E_SIR_VERIFY_SIGNATURE) || (errCode == MCESigException.SIG_E_SIR_VERIFY_REFERENCE) )
                {
                    string errorMessage = ESigErrorManager.GetMessage(errCode);
                    MCESigTrace.error(m_className, methodName, 3, errorMessage);
                    throw new ESigVerifyException(errCode, errorMessage, 3);
                }
                else
                {
                    string errorMessage = ESigErrorManager.GetMessage(errCode);
                    MCESigTrace.error(m_className, methodName, 4, errorMessage);
                    throw new ESigException(errCode, errorMessage, 4);
                }
            }

            // ESigXmlInfo変換
            retXmlInfo = new ESigXmlInfo();
            // Only the content field that matches the format is copied into the result, and the
            // other two arguments are passed as null. A format outside the three cases leaves the
            // returned info without content.
            switch (cXmlSignInfo.SignatureFormat)
            {
                case ESigXmlInfoData.SIGNATURE_FORMAT.DETACHED:              
                    retXmlInfo.SetDetachedInfo(cXmlSignInfo.ContentFile, null, null);
                    break;
                case ESigXmlInfoData.SIGNATURE_FORMAT.ENVELOPED:
                    retXmlInfo.SetEnvelopedInfo(cXmlSignInfo.ContentData, null, null);
                    break;

                case ESigXmlInfoData.SIGNATURE_FORMAT.ENVELOPING:
                    retXmlInfo.SetEnvelopingInfo(cXmlSignInfo.ContentElement, null, null);
                    break;
            }

            // ESigCert
            if (cCert != null)
            {
                eSiglib.MCESigData cSigData = cCert.getData();
                byte[] retByte = new byte[cSigData.getSize()];

                cSigData.getData(retByte);

                ESigCert cESigCert = new ESigCert(retByte);
                cESigCert.MCESigCert = cCert;

                retXmlInfo.SetCertificate(cESigCert);
            }

            MCESigTrace.trace(m_className, methodName, 0, "exit.");

            return retXmlInfo;
        }

        /// <summary>
        /// XML検証メソッド[拡張版]
        /// </summary>
        /// <param name="signatureFile">検証対象XMLファイル</param>
        /// <param name="orderNum">署名用証明書番号 1～nのXMLファイルに格納された署名用証明書番号</param>
        /// <returns>検証成功の場合、XmlInfoクラスが返却される。</returns>
        public ESigXmlInfoEx VerifyXMLEx(string signatureFile, int orderNum)
        {
            // Extended counterpart of VerifyXML with the same exception mapping. It traces under
            // the name "VerifyXML" as well.
            try
            {
                return VerifyXMLExecEx(signatureFile, orderNum);
            }
            catch (System.IO.FileNotFoundException e)
            {
                long errorCode = 0x70000003;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                string detailMsg = "<Error Code = " + errorCode.ToString() + "> ESigXmlSign dll does not exsist. Exception Message: " + e.Message;
                MCESigTrace.error(m_className, "VerifyXML", 1, detailMsg);
                throw new ESigException(errorCode, errorMessage, 1);
            }   
        }

        /// <summary>
        /// XML検証メソッド実行[拡張版]
        /// </summary>
        /// <param name="signatureFile">検証対象XMLファイル</param>
        /// <param name="orderNum">署名用証明書番号 1～nのXMLファイルに格納された署名用証明書番号</param>
        /// <returns>検証成功の場合、XmlInfoクラスが返却される。</returns>
        private ESigXmlInfoEx VerifyXMLExecEx(string signatureFile, int orderNum)
        {
            // Extended verification. It makes sure a store session exists and verifies through
            // ESigXmlSignatureEx. It then turns each returned content entry into an ESigContent
            // and collects them into one ESigXmlInfoEx: the first entry creates the object and
            // later entries are added to it. The signing certificate is taken from the returned
            // data object, not from an out parameter.
            string methodName;
            long errCode;
            string errMsg;
            ESigCApiExecInfo cInfo;
            ESigXmlSignatureEx clsESigXmlSignatureEx;
            ESigXmlInfoDataEx cXmlSignInfo;
            long errorCode;
            string errorMessage;
            ESigXmlInfoEx retXmlInfo;
            ESigContentData[] cContents;

            if (m_wrapperInitStatus == false)
            {
                errorCode = 0x70000002;
                errorMessage = ESigErrorManager.GetMessage(errorCode);
                throw new ESigException(errorCode, errorMessage, 0);
            }

            methodName = "VerifyXML";
            MCESigTrace.trace(m_className, methodName, 0, "enter");

            // Find or create the native session for the certificate store.
            if (Init(ESigCApiExecInfo.ESIG_PKI.MSCRYPTO, ESigCApiExecInfo.ESIG_CERT_PLACE.STORE, null, null,
                out cInfo, out errCode, out errMsg) == false)
            {
                MCESigTrace.error(m_className, methodName, 1, "Error occures in Init method.");
                throw new ESigException(errCode, errMsg, 1);
            }

            // ESigXmlInfoData object clear
            cXmlSignInfo = null;

            // Create ESigXmlSignature object.
            MCESigTrace.trace(m_className, methodName, 0, "Create ESigXmlSignature object.");
            clsESigXmlSignatureEx = new ESigXmlSignatureEx();

            // 入力項目チェック
            if (signatureFile == null)
            {
                // The null-path case reuses errCode for code 7 with detail 2, matching the
                // non-extended verifier.
                errCode = 7;
                errorMessage = ESigErrorManager.GetMessage(errCode);
                MCESigTrace.error(m_className, methodName, 2, errorMessage);
                throw new ESigException(errCode, errorMessage, 2);
            }

            // ESigXmlSignature::VerifyXML method call.
            MCESigTrace.trace(m_className, methodName, 0, "ESigXmlSignature::VerifyXML method call.");
            errCode = 0;
            cXmlSignInfo = clsESigXmlSignatureEx.VerifyXML(signatureFile, orderNum, out errCode);

            if (errCode != 0)
            {
                // Same split as the non-extended verifier: the two verification-failure codes
                // raise ESigVerifyException with detail 3, and any other code raises ESigException
                // with detail 4.
                if ((errCode == MCESigException.SIG_E_SIR_VERIFY_SIGNATURE) || (errCode == MCESigException.SIG_E_SIR_VERIFY_REFERENCE))
                {
                    errorMessage = ESigErrorManager.GetMessage(errCode);
                    MCESigTrace.error(m_className, methodName, 3, errorMessage);
                    throw new ESigVerifyException(errCode, errorMessage, 3);
                }
                else
                {
                    errorMessage = ESigErrorManager.GetMessage(errCode);
                    MCESigTrace.error(m_className, methodName, 4, errorMessage);
                    throw new ESigException(errCode, errorMessage, 4);
                }
            }

            // OBJECT NULLチェック
            retXmlInfo = null;
            // Even after a zero error code, a null result fails with 0x70001010 (detail 5), and a
            // result with a null Contents array fails with 0x70001018 (detail 6).
            if (cXmlSignInfo == null)
            {
                errCode = 0x70001010;
                errorMessage = ESigErrorManager.GetMessage(errCode);
                MCESigTrace.error(m_className, methodName, 5, errorMessage);
                throw new ESigException(errCode, errorMessage, 5);
            }

            cContents = cXmlSignInfo.Contents;
            if (cContents == null)
            {
                errCode = 0x70001018;
                errorMessage = ESigErrorManager.GetMessage(errCode);
                MCESigTrace.error(m_className, methodName, 6, errorMessage);
                throw new ESigException(errCode, errorMessage, 6);
            }

            // Entries are handled in their returned order. For example, three entries give one
            // ESigXmlInfoEx built from the first entry, followed by two AddContent calls.
            for (int i = 0; i < cContents.Length; i++ )
            {
                ESigContent cContent = new ESigContent();
                ESigReference cRef;
                ArrayList cRefList;
                ESigReference[] retRefs;

                switch (cContents[i].Format)
                {
                    // A detached entry keeps only its first URI, so ContentUri must have at least
                    // one element.
                    case ESigContentData.SIGNATURE_FORMAT.DETACHED:
                        cRef = new ESigReference();
                        cRef.Uri = cContents[i].ContentUri[0];
                        cContent.SetDetachedInfo(cRef, null);
                        break;

                    // Formats other than detached and enveloped match no case and add an
                    // ESigContent with nothing set.
                    case ESigContentData.SIGNATURE_FORMAT.ENVELOPED:
                        // 複数の外部参照情報が存在するため、再変換を行う
                        // String配列からReference配列に変換
                        cRefList = new ArrayList();
                        for (int j = 0; j < cContents[i].ContentUri.Length; j++)
                        {
                            cRef = new ESigReference();
                            cRef.Uri = cContents[i].ContentUri[j];
                            cRefList.Add(cRef);
                        }
                        
                        // ToArray with a Type argument returns an array of that element type
                        // rather than object[], which the cast to ESigReference[] needs.
                        retRefs = (ESigReference[])cRefList.ToArray(typeof(ESigReference));
   
                        // 変換結果を設定
                        cContent.SetEnvelopedInfo(cContents[i].ContentDoc, retRefs, null);
                        // The referenced documents are carried over only for enveloped entries;
                        // detached entries get none.
                        cContent.ReferenceDocs = cContents[i].ReferenceDocs;
                        break;
                }

                // 変換
                if (i == 0)
                {
                    retXmlInfo = new ESigXmlInfoEx(cContent, null, null);
                }
                else
                {
                    retXmlInfo.AddContent(cContent);
                }
            }

            // ESigCert
            if (cXmlSignInfo.Certificate != null)
            {
                // When Certificate is set, its MCESigCert must be non-null, because getData is
                // called on it directly. The bytes are copied into a managed array sized by
                // getSize.
                eSiglib.MCESigData cSigData = cXmlSignInfo.Certificate.MCESigCert.getData();
                byte[] retByte = new byte[cSigData.getSize()];

                cSigData.getData(retByte);

                ESigCert cESigCert = new ESigCert(retByte);
                cESigCert.MCESigCert = cXmlSignInfo.Certificate.MCESigCert;
                retXmlInfo.SetCertificate(cESigCert);
            }

            MCESigTrace.trace(m_className, methodName, 0, "exit.");

            return retXmlInfo;
        }

        /// <summary>
        /// 署名用証明書検証メソッド
        /// </summary>
        /// <param name="cert">検証対象署名用証明書</param>
        /// <param name="option">検証オプション</param>
        /// <returns>検証成功の場合、trueが返却される。</returns>
        public bool VerifyCert(byte[] cert, ESigVerifyCertOption option)
        {
            // Certificate verification uses the same FileNotFoundException mapping; errors raised
            // after Init come out as ESigVerifyCertException.
            try
            {
                return VerifyCertExec(cert, option);
            }
            catch (System.IO.FileNotFoundException e)
            {
                long errorCode = 0x70000003;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                string detailMsg = "<Error Code = " + errorCode.ToString() + "> ESigGetCert dll does not exsist. Exception Message: " + e.Message;
                MCESigTrace.error(m_className, "VerifyCert", 1, detailMsg);
                throw new ESigException(errorCode, errorMessage, 1);
            }
        }

        /// <summary>
        /// 署名用証明書検証メソッド実行
        /// </summary>
        /// <param name="cert">検証対象署名用証明書</param>
        /// <param name="option">検証オプション</param>
        /// <returns>検証成功の場合、trueが返却される。</returns>
        private bool VerifyCertExec(byte[] cert, ESigVerifyCertOption option)
        {
            // Checks a certificate chain. It rejects empty input and builds an MCESigVerifyOption
            // from the end-line setting and each trust anchor. It then runs
            // ESigVerifyCert.VerifyCert on an SMEE store session and returns the verifier's
            // boolean. From the trust anchors onward, failures are raised as
            // ESigVerifyCertException instead of ESigException.
            string methodName;
            ESigVerifyCert clsESigVerifyCert;
            ESigVerifyCertOption cVerifyCertOption;
            eSiglib.MCESigVerifyOption mVerifyOption;
            ESigCApiExecInfo cInfo;
            int trustAnchorMode, len;
            long errCode;
            string errMsg;
            eSiglib.MCESignatureX eSigX;
            eSiglib.MCESigData certData;

            if (m_wrapperInitStatus == false)
            {
                long errorCode = 0x70000002;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                throw new ESigException(errorCode, errorMessage, 0);
            }

            methodName = "VerifyCert";
            MCESigTrace.trace(m_className, methodName, 0, "enter");

            clsESigVerifyCert = new ESigVerifyCert();

            // Both null and zero-length data fail with code 1 and detail 1, before any session is
            // touched.
            if (cert == null || cert.Length == 0)
            {
                long errorCode = 1;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                MCESigTrace.error(m_className, methodName, 1, "<Error Code = " + errorCode.ToString() + "> Certificate data is null.");
                throw new ESigException(errorCode, errorMessage, 1);
            }

            // A null option is replaced by a default ESigVerifyCertOption, whose end-line setting
            // and anchor count then apply.
            cVerifyCertOption = option;
            if (cVerifyCertOption == null)
            {
                cVerifyCertOption = new ESigVerifyCertOption();
            }

            // Find or create the native SMEE session for the certificate store.
            if (Init(ESigCApiExecInfo.ESIG_PKI.SMEE, ESigCApiExecInfo.ESIG_CERT_PLACE.STORE, null, null,
                out cInfo, out errCode, out errMsg) == false)
            {
                MCESigTrace.error(m_className, methodName, 2, "Error occures in Init method.");
                throw new ESigException(errCode, errMsg, 2);
            }

            // The SMEE session is separate from the MSCRYPTO store session that other methods use,
            // because Init keys the cache by PKI as well as place.
            eSigX = cInfo.eSigX;

            mVerifyOption = new eSiglib.MCESigVerifyOption();

            // SELF_SIGN maps to trust-anchor mode 0. Every other end-line setting maps to mode 1.
            if (cVerifyCertOption.CertChainEndLine == ESigVerifyCertOption.CERT_CHAIN_ENDLINE.SELF_SIGN)
            {
              trustAnchorMode = 0;
            }
            else
            {
              trustAnchorMode = 1;
            }

            mVerifyOption.setTrustAnchorMode(trustAnchorMode);

            // Add the trusted CA store
            len = cVerifyCertOption.TrustAnchorsCount;
            // One MCESigData is created before the loop and filled again with setData for each
            // anchor before it is added.
            certData = new eSiglib.MCESigData();

            for (int i = 0; i < len; i++)
            {
                byte[] data = null;

                try
                {
                    // A failing GetTrustAnchor is raised again as ESigVerifyCertException, keeping
                    // the original MessageCode and message and using detail 3.
                    data = cVerifyCertOption.GetTrustAnchor(i);
                }
                catch (ESigException e)
                {
                    MCESigTrace.error(m_className, methodName, 3, "Error occures in GetTrustAnchor method.");
                    throw new ESigVerifyCertException(e.MessageCode, e.Message, 3);
                }

                // Null or empty anchors are skipped without error. For example, with
                // TrustAnchorsCount 3 and an empty second slot, only the first and third anchors
                // are added.
                if (data != null && data.Length != 0)
                {
                    certData.setData(data, data.Length);
                    mVerifyOption.addTrustAnchor(certData);
                    if (mVerifyOption.getStatus() != 0)
                    {
                        GetErrorInfo(eSigX, out errCode, out errMsg);
                        string detailMsg = "<Error Code = " + errCode.ToString() + "> Error occures in addTrustAnchor method.";
                        MCESigTrace.error(m_className, methodName, 4, detailMsg);
                        throw new ESigVerifyCertException(errCode, errMsg, 4);
                    }
                }
            }

            // As in the other session-based methods, two checks follow. The returned code gives
            // detail 5 and the session status gives detail 6; both are raised as
            // ESigVerifyCertException.
            bool retBool = clsESigVerifyCert.VerifyCert(eSigX, cert, mVerifyOption, out errCode);
            if (errCode != 0)
            {
                string errorMessage = ESigErrorManager.GetMessage(errCode);
                MCESigTrace.error(m_className, methodName, 5, "Error occures in VerifyCert method.");
                throw new ESigVerifyCertException(errCode, errorMessage, 5);
            }

            if (eSigX.getStatus() != 0)
            {
                GetErrorInfo(eSigX, out errCode, out errMsg);
                string detailMsg = "<Error Code = " + errCode.ToString() + "> eSigAssist C++ error occured.";
                MCESigTrace.error(m_className, methodName, 6, detailMsg);
                throw new ESigVerifyCertException(errCode, errMsg, 6);
            }

            MCESigTrace.trace(m_className, methodName, 0, "exit");

            return retBool;
        }


        /// <summary>
        /// PKCS7署名メソッド
        /// </summary>
        /// <param name="pkcsInfo">PKCS7署名情報</param>
        /// <returns>署名結果</returns>
        public byte[] SignPKCS7(ESigPKCS7Info pkcsInfo)
        {
            try
            {
                return SignPKCS7Exec(pkcsInfo);
            }
            catch (System.IO.FileNotFoundException e)
            {
                long errorCode = 0x70000003;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                string detailMsg = "<Error Code = " + errorCode.ToString() + "> ESigPKCS7Signature dll does not exsist. Exception Message: " + e.Message;
                MCESigTrace.error(m_className, "SignPKCS7", 1, detailMsg);
                throw new ESigException(errorCode, errorMessage, 1);
            }
        }

        /// <summary>
        /// Signs or envelopes data as PKCS#7. With JPKIFlg set, it opens a JPKI card session, uses
        /// the first certificate the card lists as the signer, and terminates that session at the
        /// end. Otherwise it uses the session stored on the signer certificate for SignedData or
        /// the recipient certificate for EnvelopedData. It then fills an MCESigPKCS7Info, calls
        /// ESigPKCS7Signature.SignPKCS7 and copies the native result into a byte array.
        /// </summary>
        private byte[] SignPKCS7Exec(ESigPKCS7Info pkcsInfo)
        {
            string methodName;
            byte[] returnByte;
            long   errCode;
            string errMsg;
            ESigPKCS7Signature clsESigPKCS7Signature;
            eSiglib.MCESignatureX eSigX;
            ESigCApiExecInfo cInfo;
            eSiglib.MCESigData mContentData;
            eSiglib.MCESigPKCS7Info mPKCSInfo;

            if (m_wrapperInitStatus == false)
            {
                long errorCode = 0x70000002;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                throw new ESigException(errorCode, errorMessage, 0);
            }

            methodName = "SignPKCS7";
            MCESigTrace.trace(m_className, methodName, 0, "enter");

            // byte配列のnullクリア
            returnByte = null;


            // ESigCApiExecInfo NULLクリア
            cInfo = null;

            // ESigPKCS7Signature
            MCESigTrace.trace(m_className, methodName, 0, "Create ESigPKCS7Signature object.");
            // pkcsInfo must be non-null; it is read from here on without a check.
            clsESigPKCS7Signature = new ESigPKCS7Signature();

            // JPKI情報連携文なら取得し設定する
            if (pkcsInfo.JPKIFlg == true)
            {
                // MCESignatureXの初期化
                MCESigTrace.trace(m_className, methodName, 0, "C++ eSignatureX module init (JPKI).");
                ESigCert cESigCert = null;

                // The Init call below passes a string and a byte array argument, so it binds to
                // the first overload. That overload matches by PKI, place and a null password, and
                // creates a session with place code 3 and no condition; the owner-aware card
                // overload that GetCertListExec uses is not involved. The new MCESigCertCond is
                // passed to GetCertList without any setter calls.
                ESigGetCert clsESigGetCert = new ESigGetCert();

                // 取得条件設定
                eSiglib.MCESigCertCond mCertCond = new eSiglib.MCESigCertCond();

                // Find or create the native session for the JPKI card.
                // place→ESIG_CERT_PLACE_ICCARD_JPKI（ＩＣカード上のＪＰＫＩ）用。
                if (Init(ESigCApiExecInfo.ESIG_PKI.MSCRYPTO, ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_JPKI,
                    null, null, out cInfo, out errCode, out errMsg) == false)
                {
                    MCESigTrace.error(m_className, methodName, 2, "Error occures in Init method.");
                    throw new ESigException(errCode, errMsg, 2);
                }

                // The card session found or created above is the one every later native call in
                // this method uses, including the final SignPKCS7.
                eSigX = cInfo.eSigX;

                // 証明書を取得
                MCESigTrace.trace(m_className, methodName, 0, "Get certificate for JPKI.");
                eSiglib.MCESigCertList mCertList = clsESigGetCert.GetCertList(eSigX, mCertCond, out errCode);

                // 取得失敗の場合
                if (errCode != 0)
                {
                    string errorMessage = ESigErrorManager.GetMessage(errCode);
                    MCESigTrace.error(m_className, methodName, 3, "Error occures in GetCertList method.");
                    throw new ESigException(errCode, errorMessage, 3);
                }

                if (eSigX.getStatus() != 0)
                {
                    GetErrorInfo(eSigX, out errCode, out errMsg);
                    string detailMsg = "<Error Code = " + errCode.ToString() + "> eSigAssist C++ error occured.";
                    MCESigTrace.error(m_className, methodName, 4, detailMsg);
                    throw new ESigException(errCode, errMsg, 4);
                }

                // 戻り値の変換
                ESigCertList cESigCertList = null;
                if (mCertList != null)
                {
                    cESigCertList = new ESigCertList();
                    cESigCertList.CertListObj = mCertList;
                }

                // The first listed certificate becomes the signer and is written back onto
                // pkcsInfo.SignerCert, which changes the caller's object. The SignedData branch
                // below then reads the signer from that property.
                cESigCert = cESigCertList.GetCert(0);
                pkcsInfo.SignerCert = cESigCert;
            }
            else
            {
                // MCESignatureXの初期化
                MCESigTrace.trace(m_className, methodName, 0, "C++ eSignatureX module init.");
                // SignedData takes its session from the signer certificate and EnvelopedData from
                // the recipient certificate. Any other format leaves the certificate null and
                // fails here with 0x70002002 and detail 5.
                ESigCert cSignerCert = null;
                if (pkcsInfo.Format == ESigPKCS7Info.SIGNATURE_FORMAT.SIGNED)
                {
                    cSignerCert = pkcsInfo.SignerCert;
                }
                else if (pkcsInfo.Format == ESigPKCS7Info.SIGNATURE_FORMAT.ENVELOPED)
                {
                    cSignerCert = pkcsInfo.RecipientCert;
                }
                if (cSignerCert == null)
                {
                    long errorCode = 0x70002002;
                    string errorMessage = ESigErrorManager.GetMessage(errorCode);
                    MCESigTrace.error(m_className, methodName, 5, errorMessage);
                    throw new ESigException(errorCode, errorMessage, 5);
                }

                // A certificate without a session fails with 0x70000006 and detail 6. No Init is
                // called on this path, so the certificate must already carry a session.
                ESigCApiExecInfo cCInfo = cSignerCert.CApiExecInfo;
                if (cCInfo == null)
                {
                    long errorCode = 0x70000006;
                    string errorMessage = ESigErrorManager.GetMessage(errorCode);
                    MCESigTrace.error(m_className, methodName, 6, errorMessage);
                    throw new ESigException(errorCode, errorMessage, 6);
                }
                eSigX = cCInfo.eSigX;
            }

            // コンテンツの設定
            mContentData = null;
            // Null content leaves mContentData null, and the format setter below receives null for
            // it.
            if (pkcsInfo.ContentData != null)
            {
                mContentData = new eSiglib.MCESigData();
                mContentData.setData(pkcsInfo.ContentData, pkcsInfo.ContentData.Length);
            }

            // Create MCESigPKCS7Info object.
            MCESigTrace.trace(m_className, methodName, 0, "Create MCESigPKCS7Info object.");
            mPKCSInfo = new eSiglib.MCESigPKCS7Info();
            // The format chooses the setter: SignedData uses the signer's native certificate and
            // EnvelopedData uses the recipient's.
            if (pkcsInfo.Format == ESigPKCS7Info.SIGNATURE_FORMAT.SIGNED)
            {
                eSiglib.MCESigCert mSignerCert = null;
                if (pkcsInfo.SignerCert != null)
                {
                    mSignerCert = pkcsInfo.SignerCert.MCESigCert;
                }
                mPKCSInfo.setSigned(mContentData, mSignerCert);

                // 署名アルゴリズムの設定
                int intAlgorithm = 0;
                // Signature algorithm codes are MD5withRSA 1, SHA1withRSA 2, SHA1withDSA 3,
                // SHA256withRSA 4, SHA384withRSA 5 and SHA512withRSA 6. Any other value throws
                // SIG_E_SIGNATURE with detail 11.
                switch (pkcsInfo.SignatureAlgorithm)
                {
                    case ESigConstants.SIGNATURE_ALGORITHM.MD5withRSA:
                        intAlgorithm = 1;
                        break;
                    case ESigConstants.SIGNATURE_ALGORITHM.SHA1withRSA:
                        intAlgorithm = 2;
                        break;
                    case ESigConstants.SIGNATURE_ALGORITHM.SHA1withDSA:
                        intAlgorithm = 3;
                        break;
                    case ESigConstants.SIGNATURE_ALGORITHM.SHA256withRSA:
                        intAlgorithm = 4;
                        break;
                    case ESigConstants.SIGNATURE_ALGORITHM.SHA384withRSA:
                        intAlgorithm = 5;
                        break;
                    case ESigConstants.SIGNATURE_ALGORITHM.SHA512withRSA:
                        intAlgorithm = 6;
                        break;
                    default:
                        long errorCode = MCESigException.SIG_E_SIGNATURE;
                        string errorMessage = ESigErrorManager.GetMessage(errorCode);
                        ESigException e = new ESigException(errorCode, errorMessage, 11);
                        MCESigTrace.error(m_className, methodName, 11, errorMessage);
                        throw e;
                }

                mPKCSInfo.setSignatureAlgorithm(intAlgorithm);
                MCESigTrace.trace(m_className, methodName, 0, "Signature format is SignedData. Signature algorithm:" + intAlgorithm.ToString());

            }
            else if (pkcsInfo.Format == ESigPKCS7Info.SIGNATURE_FORMAT.ENVELOPED)
            {
                eSiglib.MCESigCert mRecipientCert = null;
                if (pkcsInfo.RecipientCert != null)
                {
                    mRecipientCert = pkcsInfo.RecipientCert.MCESigCert;
                }
                mPKCSInfo.setEnveloped(mContentData, mRecipientCert);

                // 暗号化アルゴリズムの設定
                int intEncryptAlgorithm = 0;
                // Encryption codes are RC2 1, DES 2, TripleDES 3, RSA_Public 4 and RSA_Private 5.
                // Any other value leaves the code at 0, and that 0 goes to setEncryptAlgorithm
                // together with EncryptKeyLength.
                switch (pkcsInfo.EncryptAlgorithm)
                {
                    case ESigConstants.KEY_ALGORITHM.RC2:
                        intEncryptAlgorithm = 1;
                        break;
                    case ESigConstants.KEY_ALGORITHM.DES:
                        intEncryptAlgorithm = 2;
                        break;
                    case ESigConstants.KEY_ALGORITHM.TripleDES:
                        intEncryptAlgorithm = 3;
                        break;
                    case ESigConstants.KEY_ALGORITHM.RSA_Public:
                        intEncryptAlgorithm = 4;
                        break;
                    case ESigConstants.KEY_ALGORITHM.RSA_Private:
                        intEncryptAlgorithm = 5;
                        break;
                }

                mPKCSInfo.setEncryptAlgorithm(intEncryptAlgorithm, pkcsInfo.EncryptKeyLength);
                MCESigTrace.trace(m_className, methodName, 0, "Signature format is EnvelopedData. Encrypt algorithm:" + intEncryptAlgorithm.ToString() + " Key length:" + pkcsInfo.EncryptKeyLength.ToString());

            }
            else
            {
                // Without JPKIFlg, a format that is neither SIGNED nor ENVELOPED already stopped
                // at the certificate check. With JPKIFlg set it reaches this branch and fails with
                // 0x70002003 and detail 7.
                long errorCode = 0x70002003;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                ESigException e = new ESigException(errorCode, errorMessage, 7);
                MCESigTrace.error(m_className, methodName, 7, errorMessage);
                throw e;
            }

            // ESigPKCS7Signature::SignPKCS7 method call.
            MCESigTrace.trace(m_className, methodName, 0, "ESigPKCS7Signature::SignPKCS7 method call.");
            // The returned code is checked first, with detail 8, then the session status, with
            // detail 9. In the status case, the trace text adds a suffix to the session message,
            // while the exception carries the bare message.
            eSiglib.MCESigData mSigData = clsESigPKCS7Signature.SignPKCS7(eSigX, mPKCSInfo, out errCode);
            if (errCode != 0)
            {
                string errorMessage = ESigErrorManager.GetMessage(errCode);
                ESigException e = new ESigException(errCode, errorMessage, 8);
                MCESigTrace.error(m_className, methodName, 8, errorMessage);
                throw e;
            }

            if (eSigX.getStatus() != 0)
            {
                GetErrorInfo(eSigX, out errCode, out errMsg);

                string detailMessage = errMsg + " (eSigAssist C++ error occured.)";

                MCESigTrace.error(m_className, methodName, 9, detailMessage);
                throw new ESigException(errCode, errMsg, 9);
            }

            // The signature is copied into a new managed array sized by getSize, before the JPKI
            // session is ended.
            returnByte = new byte[mSigData.getSize()];
            mSigData.getData(returnByte);

            // ICカード上のJPKI情報処理の後片付け
            if (pkcsInfo.JPKIFlg == true)
            {
                // Only the JPKI path ends its session here, which also removes it from the cache.
                // If Terminate fails, a finished signature becomes an exception with detail 10.
                // Sessions taken from certificates are left as they are.
                MCESigTrace.trace(m_className, methodName, 0, "Terminated for JPKI.");
                if (Terminate(cInfo, out errCode, out errMsg) == false)
                {
                    MCESigTrace.error(m_className, methodName, 10, "Error occures in Terminate method.");
                    throw new ESigException(errCode, errMsg, 10);
                }
            }

            MCESigTrace.trace(m_className, methodName, 0, "exit");

            return returnByte;            
        }

        /// <summary>
        /// PKCS7検証メソッド
        /// </summary>
        /// <param name="signedData">検証対象署名データ</param>
        /// <returns>検証成功の場合、PKCS7Infoクラスが返却される。</returns>
        public ESigPKCS7Info VerifyPKCS7(byte[] signedData)
        {
            try
            {
                return VerifyPKCS7Exec(signedData);
            }
            catch (System.IO.FileNotFoundException e)
            {
                long errorCode = 0x70000003;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                string detailMsg = "<Error Code = " + errorCode.ToString() + "> ESigPKCS7Signature dll does not exsist. Exception Message: " + e.Message;
                MCESigTrace.error(m_className, "VerifyPKCS7", 1, detailMsg);
                throw new ESigException(errorCode, errorMessage, 1);
            }
        }
        /// <summary>
        /// Verifies PKCS#7 bytes on the MSCRYPTO store session and rebuilds an ESigPKCS7Info.
        /// Content bytes are copied when present. The native type then selects signed (1) or
        /// enveloped (2) handling, each with its certificate bytes and native certificate object.
        /// Any other type returns an ESigPKCS7Info on which neither SetSigned nor SetEnveloped was
        /// called.
        /// </summary>
        private ESigPKCS7Info VerifyPKCS7Exec(byte[] signedData)
        {
            string methodName;
            ESigPKCS7Info retESigPKCS7;
            long errCode;
            string errMsg;
            ESigPKCS7Signature clsESigPKCS7Signature;
            eSiglib.MCESignatureX eSigX;
            ESigCApiExecInfo cInfo;
            eSiglib.MCESigData signedContentData, contentData;
            eSiglib.MCESigPKCS7Info retMPKCS7;
            byte[] rByteCont;
            int type;
            eSiglib.MCESigCert signerCert, recipientCert;
            byte[] rCertByteData;
            ESigCert retESigCert;
            eSiglib.MCESigData cData;

            if (m_wrapperInitStatus == false)
            {
                long errorCode = 0x70000002;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                throw new ESigException(errorCode, errorMessage, 0);
            }

            methodName = "VerifyPKCS7";
            MCESigTrace.trace(m_className, methodName, 0, "enter");

            // ESigPKCS7Info NULLクリア
            retESigPKCS7 = null;

            clsESigPKCS7Signature = new ESigPKCS7Signature();

            // 入力項目チェック
            if (signedData == null)
            {
                // Null data fails with code 7 and detail 2 before Init. An empty array is passed
                // on to the verifier.
                long errorCode = 7;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                ESigException e = new ESigException(errorCode, errorMessage, 2);
                MCESigTrace.error(m_className, methodName, 2, errorMessage);
                throw e;
            }

            // Find or create the native session for the certificate store.
            if (Init(ESigCApiExecInfo.ESIG_PKI.MSCRYPTO, ESigCApiExecInfo.ESIG_CERT_PLACE.STORE, null, null,
                out cInfo, out errCode, out errMsg) == false)
            {
                MCESigTrace.error(m_className, methodName, 3, "Error occures in Init method.");
                throw new ESigException(errCode, errMsg, 3);
            }

            eSigX = cInfo.eSigX;

            // 署名データをMCESigData型に変換
            signedContentData = new eSiglib.MCESigData();
            // The caller's bytes are handed to the native data object with their full length, and
            // that object is what the verifier receives.
            signedContentData.setData(signedData, signedData.Length);

            // ESigPKCS7Signature::VerifyPKCS7 method call.
            retMPKCS7 = clsESigPKCS7Signature.VerifyPKCS7(eSigX, signedContentData, out errCode);
            if (errCode != 0)
            {
                string errorMessage = ESigErrorManager.GetMessage(errCode);
                ESigException e = new ESigException(errCode, errorMessage, 4);
                MCESigTrace.error(m_className, methodName, 4, errorMessage);
                throw e;
            }

            if (eSigX.getStatus() != 0)
            {
                GetErrorInfo(eSigX, out errCode, out errMsg);

                string detailMessage = errMsg + " (eSigAssist C++ error occured.)";

                // Session errors split in a way similar to the XML verifiers. The PKCS#7 signature
                // and signer codes, and 0x40020006, become ESigVerifyException with detail 5; any
                // other session code becomes ESigException with detail 6. A nonzero errCode from
                // the call itself is always plain ESigException with detail 4.
                if ((errCode == eSignature.Exception.ErrorCode.E_PKCS7_SIGNATURE) || (errCode == eSignature.Exception.ErrorCode.E_PKCS7_SIGNER) || (errCode == 0x40020006))
                {
                    MCESigTrace.error(m_className, methodName, 5, detailMessage);
                    throw new ESigVerifyException(errCode, errMsg, 5);
                }
                else
                {
                    MCESigTrace.error(m_className, methodName, 6, detailMessage);
                    throw new ESigException(errCode, errMsg, 6);
                }
            }

            // 戻り値の変換
            retESigPKCS7 = new ESigPKCS7Info();

            // コンテンツ変換
            rByteCont = null;
            contentData = retMPKCS7.getContentData();
            // A null content object leaves rByteCont null, and that null is passed to SetSigned or
            // SetEnveloped.
            if (contentData != null)
            {
                rByteCont = new byte[contentData.getSize()];
                contentData.getData(rByteCont);
            }

            // 種別チェック
            type = retMPKCS7.getType();
            rCertByteData = null;
            switch (type)
            {
                case 1:
                    // signedの場合署名用証明書情報を取得
                    signerCert = retMPKCS7.getSignerCert();
                    // If the certificate or its data is missing, an ESigCert is still built, from
                    // a null array and holding the possibly null native object.
                    if (signerCert != null)
                    {
                        cData = signerCert.getData();
                        if (cData != null)
                        {
                            rCertByteData = new byte[cData.getSize()];
                            cData.getData(rCertByteData);
                        }
                    }

                    retESigCert = new ESigCert(rCertByteData);
                    retESigCert.MCESigCert = signerCert;
                    retESigPKCS7.SetSigned(rByteCont, retESigCert);
                    break;

                case 2:
                    // envelopedの場合暗号用証明書情報を取得
                    recipientCert = retMPKCS7.getRecipientCert();
                    // Same handling as the signer case, using the recipient certificate that the
                    // native result returns for enveloped data.
                    if (recipientCert != null)
                    {
                        cData = recipientCert.getData();
                        if (cData != null)
                        {
                            rCertByteData = new byte[cData.getSize()];
                            cData.getData(rCertByteData);
                        }
                    }

                    retESigCert = new ESigCert(rCertByteData);
                    retESigCert.MCESigCert = recipientCert;
                    retESigPKCS7.SetEnveloped(rByteCont, retESigCert);
                    break;
            }

            MCESigTrace.trace(m_className, methodName, 0, "exit");

            return retESigPKCS7;
        }






        /// <summary>
        /// 共通鍵生成メソッド
        /// </summary>
        /// <param name="algorithm">アルゴリズム</param>
        /// <param name="length">鍵の長さ</param>
        /// <param name="keydata">共通鍵データ</param>
        /// <returns>ESigKey型の共通鍵</returns>
        public ESigKey GenKey(ESigConstants.KEY_ALGORITHM algorithm, int length, byte[] keydata)
        {
            try
            {
                // The key-related wrappers, GenKey, Encrypt, Decrypt, GenKeyPair and Digest, all
                // use the same mapping, each naming itself in the trace.
                return GenKeyExec(algorithm, length, keydata);
            }
            catch (System.IO.FileNotFoundException e)
            {
                long errorCode = 0x70000003;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                string detailMsg = "<Error Code = " + errorCode.ToString() + "> ESigCrypto dll does not exsist. Exception Message: " + e.Message;
                MCESigTrace.error(m_className, "GenKey", 1, detailMsg);
                throw new ESigException(errorCode, errorMessage, 1);
            }
        }

        /// <summary>
        /// 共通鍵生成メソッド実行
        /// </summary>
        /// <param name="algorithm">アルゴリズム</param>
        /// <param name="length">鍵の長さ</param>
        /// <param name="keydata">共通鍵データ</param>
        /// <returns>ESigKey型の共通鍵</returns>
        private ESigKey GenKeyExec(ESigConstants.KEY_ALGORITHM algorithm, int length, byte[] keydata)
        {
            // Generates a symmetric key on the MSCRYPTO store session from an algorithm, a length
            // and optional key material. The native key is returned wrapped in ESigKey.MCKeyData,
            // and Encrypt and Decrypt later take it back out through that property.
            string methodName;
            ESigCrypto clsESigCrypto;
            long errCode;
            string errMsg;
            eSiglib.MCESignatureX eSigX;
            ESigCApiExecInfo cInfo;
            int nativeAlgorithm;
            eSiglib.MCESigKey mKeyData;
            ESigKey retKeyData;

            if (m_wrapperInitStatus == false)
            {
                long errorCode = 0x70000002;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                throw new ESigException(errorCode, errorMessage, 0);
            }

            methodName = "GenKeyExec";
            MCESigTrace.trace(m_className, methodName, 0, "enter");

            clsESigCrypto = new ESigCrypto();

            // Find or create the native session for the certificate store.
            if (Init(ESigCApiExecInfo.ESIG_PKI.MSCRYPTO, ESigCApiExecInfo.ESIG_CERT_PLACE.STORE, null, null,
                out cInfo, out errCode, out errMsg) == false)
            {
                MCESigTrace.error(m_className, methodName, 1, "Error occures in Init method.");
                throw new ESigException(errCode, errMsg, 1);
            }

            eSigX = cInfo.eSigX;

            // 共通鍵アルゴリズム変換
            nativeAlgorithm = 0; 
            // Same codes as the PKCS#7 encryption switch, RC2 1 through RSA_Private 5. Any other
            // value stays 0 and goes to GenKey as 0.
            switch (algorithm)
            {
                case ESigConstants.KEY_ALGORITHM.RC2:
                    nativeAlgorithm = 1;
                    break;
                case ESigConstants.KEY_ALGORITHM.DES:
                    nativeAlgorithm = 2;
                    break;
                case ESigConstants.KEY_ALGORITHM.TripleDES:
                    nativeAlgorithm = 3;
                    break;
                case ESigConstants.KEY_ALGORITHM.RSA_Public:
                    nativeAlgorithm = 4;
                    break;
                case ESigConstants.KEY_ALGORITHM.RSA_Private:
                    nativeAlgorithm = 5;
                    break;
            }

            // length and keydata go to the native call as given, with no check here.
            mKeyData = clsESigCrypto.GenKey(eSigX, nativeAlgorithm, length, keydata, out errCode);
            if (errCode != 0)
            {
                string errorMessage = ESigErrorManager.GetMessage(errCode);
                MCESigTrace.error(m_className, methodName, 2, "Error occures in GenKey method.");
                throw new ESigException(errCode, errorMessage, 2);
            }

            if (eSigX.getStatus() != 0)
            {
                GetErrorInfo(eSigX, out errCode, out errMsg);
                string detailMsg = "<Error Code = " + errCode.ToString() + "> eSigAssist C++ error occured.";
                MCESigTrace.error(m_className, methodName, 3, detailMsg);
                throw new ESigException(errCode, errMsg, 3);
            }

            // 戻り値の変換
            retKeyData = new ESigKey();
            // The managed ESigKey holds the native key object itself. Using that key later means
            // the native object passes back into ESigCrypto unchanged.
            retKeyData.MCKeyData = mKeyData;

            MCESigTrace.trace(m_className, methodName, 0, "exit");

            return retKeyData;
        }

        /// <summary>
        /// 暗号化メソッド
        /// </summary>
        /// <param name="key">共通鍵</param>
        /// <param name="data">暗号対象データ</param>
        /// <returns>暗号文データ</returns>
        public byte[] Encrypt(ESigKey key, byte[] data) 
        {
            try
            {
                return EncryptExec(key, data);
            }
            catch (System.IO.FileNotFoundException e)
            {
                long errorCode = 0x70000003;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                string detailMsg = "<Error Code = " + errorCode.ToString() + "> ESigCrypto dll does not exsist. Exception Message: " + e.Message;
                MCESigTrace.error(m_className, "Encrypt", 1, detailMsg);
                throw new ESigException(errorCode, errorMessage, 1);
            } 
        }

        /// <summary>
        /// 暗号化メソッド実行
        /// </summary>
        /// <param name="key">共通鍵</param>
        /// <param name="data">暗号対象データ</param>
        /// <returns>暗号文データ</returns>
        private byte[] EncryptExec(ESigKey key, byte[] data)
        {
            // Encrypts with a key from GenKey. It checks both arguments, gets the store session,
            // passes the native key and the data to ESigCrypto.Encrypt, and copies the result out.
            string methodName;
            long errCode;
            string errMsg;
            ESigCrypto clsESigCrypto;
            eSiglib.MCESignatureX eSigX;
            ESigCApiExecInfo cInfo;
            eSiglib.MCESigData retMESigData;
            int len;
            byte[] retByte;

            if (m_wrapperInitStatus == false)
            {
                long errorCode = 0x70000002;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                throw new ESigException(errorCode, errorMessage, 0);
            }

            methodName = "Encrypt";
            MCESigTrace.trace(m_className, methodName, 0, "enter");

            clsESigCrypto = new ESigCrypto();

            // The key is checked first, so when both arguments are null the key error is reported.
            // A null key gives code 3 and null data gives code 1, both with detail 1. The trace
            // text starts with the code, for example "<Error Code = 3> The key object parameter is
            // null."
            if (key == null || data == null)
            {
                long errorCode;
                string detailMessage = null;

                if (key == null)
                {
                    errorCode = 3;
                    detailMessage = " The key object parameter is null.";
                }
                else
                {
                    errorCode = 1;
                    detailMessage = " The data parameter is null.";
                }

                string errorMessage = ESigErrorManager.GetMessage(errorCode);

                detailMessage = "<Error Code = " + errorCode.ToString() + ">" + detailMessage;
                MCESigTrace.error(m_className, methodName, 1, detailMessage);
                throw new ESigException(errorCode, errorMessage, 1);
            }

            // Find or create the native session for the certificate store.
            if (Init(ESigCApiExecInfo.ESIG_PKI.MSCRYPTO, ESigCApiExecInfo.ESIG_CERT_PLACE.STORE, null, null,
                out cInfo, out errCode, out errMsg) == false)
            {
                MCESigTrace.error(m_className, methodName, 2, "Error occures in Init method.");
                throw new ESigException(errCode, errMsg, 2);
            }

            eSigX = cInfo.eSigX;

            // The call receives key.MCKeyData, so the key must hold a native key from GenKey; an
            // ESigKey built any other way may carry none.
            retMESigData = clsESigCrypto.Encrypt(eSigX, key.MCKeyData, data, out errCode);
            if (errCode != 0)
            {
                string errorMessage = ESigErrorManager.GetMessage(errCode);
                MCESigTrace.error(m_className, methodName, 3, "Error occures in Encrypt method.");
                throw new ESigException(errCode, errorMessage, 3);
            }

            if (eSigX.getStatus() != 0)
            {
                GetErrorInfo(eSigX, out errCode, out errMsg);
                string detailMsg = "<Error Code = " + errCode.ToString() + "> eSigAssist C++ error occured.";
                MCESigTrace.error(m_className, methodName, 4, detailMsg);
                throw new ESigException(errCode, errMsg, 4);
            }

            // 戻り値の変換
            len = retMESigData.getSize();
            retByte = null;
            if (len > 0)
            {
                retByte = new byte[len];
                retMESigData.getData(retByte);
            }

            MCESigTrace.trace(m_className, methodName, 0, "exit");

            return retByte;
        }

        /// <summary>
        /// 復号化メソッド
        /// </summary>
        /// <param name="key">共通鍵</param>
        /// <param name="data">暗号文データ</param>
        /// <returns>平文データ</returns>
        public byte[] Decrypt(ESigKey key, byte[] data) 
        {
            try
            {
                return DecryptExec(key, data);
            }
            catch  (System.IO.FileNotFoundException e)
            {
                long errorCode = 0x70000003;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                string detailMsg = "<Error Code = " + errorCode.ToString() + "> ESigCrypto dll does not exsist. Exception Message: " + e.Message;
                MCESigTrace.error(m_className, "Decrypt", 1, detailMsg);
                throw new ESigException(errorCode, errorMessage, 1);
            } 
        }

        /// <summary>
        /// 復号化メソッド
        /// </summary>
        /// <param name="key">共通鍵</param>
        /// <param name="data">暗号文データ</param>
        /// <returns>平文データ</returns>
        private byte[] DecryptExec(ESigKey key, byte[] data)
        {
            // Mirrors EncryptExec, using ESigCrypto.Decrypt. Null data here uses code 2 instead of
            // 1, while a null key still uses code 3.
            string methodName;
            long errCode;
            string errMsg;
            ESigCrypto clsESigCrypto;
            eSiglib.MCESignatureX eSigX;
            ESigCApiExecInfo cInfo;
            eSiglib.MCESigData retMESigData;
            int len;
            byte[] retByte;

            if (m_wrapperInitStatus == false)
            {
                long errorCode = 0x70000002;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                throw new ESigException(errorCode, errorMessage, 0);
            }

            methodName = "Decrypt";
            MCESigTrace.trace(m_className, methodName, 0, "enter");

            clsESigCrypto = new ESigCrypto();

            // 入力項目のチェック
            if (key == null || data == null)
            {
                long errorCode;
                string detailMessage = null;

                if (key == null)
                {
                    errorCode = 3;
                    detailMessage = " The key object parameter is null.";
                }
                else
                {
                    errorCode = 2;
                    detailMessage = " The encrypt data is null.";
                }

                string errorMessage = ESigErrorManager.GetMessage(errorCode);

                detailMessage = "<Error Code = " + errorCode.ToString() + ">" + detailMessage;
                MCESigTrace.error(m_className, methodName, 1, detailMessage);
                throw new ESigException(errorCode, errorMessage, 1);
            }

            // Find or create the native session for the certificate store.
            if (Init(ESigCApiExecInfo.ESIG_PKI.MSCRYPTO, ESigCApiExecInfo.ESIG_CERT_PLACE.STORE, null, null,
                out cInfo, out errCode, out errMsg) == false)
            {
                MCESigTrace.error(m_className, methodName, 2, "Error occures in Init method.");
                throw new ESigException(errCode, errMsg, 2);
            }

            eSigX = cInfo.eSigX;

            retMESigData = clsESigCrypto.Decrypt(eSigX, key.MCKeyData, data, out errCode);
            if (errCode != 0)
            {
                string errorMessage = ESigErrorManager.GetMessage(errCode);
                MCESigTrace.error(m_className, methodName, 3, "Error occures in Decrypt method.");
                throw new ESigException(errCode, errorMessage, 3);
            }

            if (eSigX.getStatus() != 0)
            {
                GetErrorInfo(eSigX, out errCode, out errMsg);
                string detailMsg = "<Error Code = " + errCode.ToString() + "> eSigAssist C++ error occured.";
                MCESigTrace.error(m_className, methodName, 4, detailMsg);
                throw new ESigException(errCode, errMsg, 4);
            }

            // Unlike Encrypt, the array is allocated whenever the result object is non-null, so a
            // result of size 0 returns an empty array rather than null.
            len = retMESigData.getSize();
            retByte = null;
            if (retMESigData != null)
            {
                retByte = new byte[len];
                retMESigData.getData(retByte);
            }
                
            MCESigTrace.trace(m_className, methodName, 0, "exit");

            return retByte;
        }

        /// <summary>
        /// キーペア生成メソッド
        /// </summary>
        /// <param name="algorithm">アルゴリズム</param>
        /// <param name="length">鍵の長さ</param>
        /// <returns>キーペアデータ</returns>
        public ESigKeyPair GenKeyPair(ESigConstants.KEYPAIR_ALGORITHM algorithm, int length)
        {
            try
            {
                return GenKeyPairExec(algorithm, length);
            }
            catch (System.IO.FileNotFoundException e)
            {
                long errorCode = 0x70000003;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                string detailMsg = "<Error Code = " + errorCode.ToString() + "> ESigCrypto dll does not exsist. Exception Message: " + e.Message;
                MCESigTrace.error(m_className, "GenKeyPair", 1, detailMsg);
                throw new ESigException(errorCode, errorMessage, 1);
            } 
        }

        /// <summary>
        /// キーペア生成メソッド実行
        /// </summary>
        /// <param name="algorithm">アルゴリズム</param>
        /// <param name="length">鍵の長さ</param>
        /// <returns>キーペアデータ</returns>
        private ESigKeyPair GenKeyPairExec(ESigConstants.KEYPAIR_ALGORITHM algorithm, int length)
        {
            // Generates a key pair on the MSCRYPTO store session and wraps the native pair in
            // ESigKeyPair.MCKeyPairData. As elsewhere, the returned code and the session status
            // are checked, with details 2 and 3.
            string methodName;
            long errCode;
            string errMsg;
            ESigCrypto clsESigCrypto;
            eSiglib.MCESignatureX eSigX;
            ESigCApiExecInfo cInfo;
            eSiglib.MCESigKeyPair mKeyPair;
            ESigKeyPair retKeyPair;

            if (m_wrapperInitStatus == false)
            {
                long errorCode = 0x70000002;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                throw new ESigException(errorCode, errorMessage, 0);
            }

            methodName = "GenKeyPair";
            MCESigTrace.trace(m_className, methodName, 0, "enter");
            clsESigCrypto = new ESigCrypto();


            // Find or create the native session for the certificate store.
            if (Init(ESigCApiExecInfo.ESIG_PKI.MSCRYPTO, ESigCApiExecInfo.ESIG_CERT_PLACE.STORE, null, null,
                out cInfo, out errCode, out errMsg) == false)
            {
                MCESigTrace.error(m_className, methodName, 1, "Error occures in Init method.");
                throw new ESigException(errCode, errMsg, 1);
            }

            eSigX = cInfo.eSigX;

            // The native call receives the fixed value 256 and the caller's length.
            mKeyPair = clsESigCrypto.GenKeyPair(eSigX, 256, length, out errCode);
            if (errCode != 0)
            {
                string errorMessage = ESigErrorManager.GetMessage(errCode);
                MCESigTrace.error(m_className, methodName, 2, "Error occures in GenKeyPair method.");
                throw new ESigException(errCode, errorMessage, 2);
            }

            if (eSigX.getStatus() != 0)
            {
                GetErrorInfo(eSigX, out errCode, out errMsg);
                string detailMsg = "<Error Code = " + errCode.ToString() + "> eSigAssist C++ error occured.";
                MCESigTrace.error(m_className, methodName, 3, detailMsg);
                throw new ESigException(errCode, errMsg, 3);
            }

            // 戻り値の変換
            retKeyPair = new ESigKeyPair();
            retKeyPair.MCKeyPairData = mKeyPair;

            MCESigTrace.trace(m_className, methodName, 0, "exit");

            return retKeyPair;
        }

        /// <summary>
        /// ハッシュメソッド
        /// </summary>
        /// <param name="algorithm">アルゴリズム</param>
        /// <param name="data">ハッシュ値取得対象入力データ</param>
        /// <returns>ハッシュデータ</returns>
        public byte[] Digest(ESigConstants.DIGEST_ALGORITHM algorithm, byte[] data)
        {
            try
            {
                return DigestExec(algorithm, data);
            }
            catch (System.IO.FileNotFoundException e)
            {
                long errorCode = 0x70000003;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                string detailMsg = "<Error Code = " + errorCode.ToString() + "> ESigCrypto dll does not exsist. Exception Message: " + e.Message;
                MCESigTrace.error(m_className, "Digest", 1, detailMsg);
                throw new ESigException(errorCode, errorMessage, 1);
            } 
        }

        /// <summary>
        /// ハッシュメソッド実行
        /// </summary>
        /// <param name="algorithm">アルゴリズム</param>
        /// <param name="data">ハッシュ値取得対象入力データ</param>
        /// <returns>ハッシュデータ</returns>
        private byte[] DigestExec(ESigConstants.DIGEST_ALGORITHM algorithm, byte[] data)
        {
            // Hashes data on the MSCRYPTO store session. Null data fails before Init with code 1
            // and detail 1, while an empty array is passed on. A result of size 0 returns null.
            string methodName;
            long errCode;
            string errMsg;
            ESigCrypto clsESigCrypto;
            eSiglib.MCESignatureX eSigX;
            ESigCApiExecInfo cInfo;
            int nativeAlgorithm;
            eSiglib.MCESigData mDigestData;
            int len;
            byte[] retByte;

            if (m_wrapperInitStatus == false)
            {
                long errorCode = 0x70000002;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                throw new ESigException(errorCode, errorMessage, 0);
            }

            methodName = "Digest";
            MCESigTrace.trace(m_className, methodName, 0, "enter");

            clsESigCrypto = new ESigCrypto();

            // Check input value
            if (data == null)
            {
                long errorCode = 1;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                string detailMessage = "<Error Code = " + errorCode.ToString() + "> The data parameter is null.";
                MCESigTrace.error(m_className, methodName, 1, detailMessage);
                throw new ESigException(errorCode, errorMessage, 1);
            }

            // Find or create the native session for the certificate store.
            if (Init(ESigCApiExecInfo.ESIG_PKI.MSCRYPTO, ESigCApiExecInfo.ESIG_CERT_PLACE.STORE, null, null,
                out cInfo, out errCode, out errMsg) == false)
            {
                MCESigTrace.error(m_className, methodName, 2, "Error occures in Init method.");
                throw new ESigException(errCode, errMsg, 2);
            }

            eSigX = cInfo.eSigX;

            // Digest codes are MD5 1, SHA1 2, SHA256 3, SHA384 4 and SHA512 5. Any other value
            // fails with SIG_E_DIGEST and detail 5, after Init has already run.
            nativeAlgorithm = 0;

            // ハッシュアルゴリズム変換
            switch (algorithm)
            {
                case ESigConstants.DIGEST_ALGORITHM.MD5:
                    nativeAlgorithm = 1;
                    break;
                case ESigConstants.DIGEST_ALGORITHM.SHA1:
                    nativeAlgorithm = 2;
                    break;
                case ESigConstants.DIGEST_ALGORITHM.SHA256:
                    nativeAlgorithm = 3;
                    break;
                case ESigConstants.DIGEST_ALGORITHM.SHA384:
                    nativeAlgorithm = 4;
                    break;
                case ESigConstants.DIGEST_ALGORITHM.SHA512:
                    nativeAlgorithm = 5;
                    break;
                default:
                    long errorCode = MCESigException.SIG_E_DIGEST;
                    string errorMessage = ESigErrorManager.GetMessage(errorCode);
                    ESigException e = new ESigException(errorCode, errorMessage, 5);
                    MCESigTrace.error(m_className, methodName, 5, errorMessage);
                    throw e;
            }

            mDigestData = clsESigCrypto.Digest(eSigX, nativeAlgorithm, data, out errCode);
            if (errCode != 0)
            {
                string errorMessage = ESigErrorManager.GetMessage(errCode);
                MCESigTrace.error(m_className, methodName, 3, "Error occures in Digest method.");
                throw new ESigException(errCode, errorMessage, 3);
            }

            if (eSigX.getStatus() != 0) 
            {
                GetErrorInfo(eSigX, out errCode, out errMsg);
                string detailMsg = "<Error Code = " + errCode.ToString() + "> eSigAssist C++ error occured.";
                MCESigTrace.error(m_className, methodName, 4, detailMsg);
                throw new ESigException(errCode, errMsg, 4);
            }

            // 戻り値の変換
            len = mDigestData.getSize();
            retByte = null;
            if (len > 0)
            {
                retByte = new byte[len];
                mDigestData.getData(retByte);
            }

            MCESigTrace.trace(m_className, methodName, 0, "exit");

            return retByte;
        }


        /// <summary>
        /// ESigAssistCsharpデストラクタ
        /// </summary>
        ~ESigAssist()
        {
            // Runs when the instance is collected. Only instances that finished construction
            // decrement the shared count, so once every counted instance has been finalized,
            // existsCount is back to 0 and the next constructor calls the wrapper's init again.
            if (m_wrapperInitStatus == true)
            {
                existsCount--;
            }
            // Clearing the list drops this instance's references to its cached sessions; no
            // terminate call is made for them here.
            m_CApiExecInfo.Clear();
        }

        #region local method Session Management

        /// <summary>
        /// ESig Session Management Method[Init]
        /// </summary>
        /// <param name="iPki">PKI</param>
        /// <param name="iCertPlace">証明書格納場所</param>
        /// <param name="sPasswd">パスワード</param>
        /// <param name="pData">PKCS12データ</param>
        /// <param name="errCode">エラーコード</param>
        /// <param name="errMsg">エラーメッセージ</param>
        /// <returns></returns>
        private bool Init(ESigCApiExecInfo.ESIG_PKI iPki, ESigCApiExecInfo.ESIG_CERT_PLACE iCertPlace, string sPasswd, byte[] pData,
            out ESigCApiExecInfo execInfo, out long errCode, out string errMsg)
        {
            // Finds or creates the session for a PKI, place and password. New sessions get PKI
            // code 1 for SMEE and 2 for any other PKI. Their place code is 1 for store, 2 for IC
            // card, 3 for JPKI, 5 for My Number and 4 otherwise. Only place code 4 copies PKCS#12
            // bytes into the session and into a native MCESigData.
            string methodName = "Init";

            MCESigTrace.trace(m_className, methodName, 0, "enter");

            // WRAPPER未初期化の場合は処理を抜ける
            if (m_wrapperInitStatus == false)
            {
                // This method returns false instead of throwing. Callers turn the out code and
                // message into an exception with their own detail number.
                execInfo = null;
                errCode = 0x70000002;
                MCESigTrace.error(m_className, methodName, 1, "<Error Code = " + errCode.ToString() + "> Wrapper is not initialized.");
                errMsg = ESigErrorManager.GetMessage(errCode);
                return false;
            }

            // Out parameters are set here so every later return leaves them defined. On success
            // errCode stays 0 and errMsg stays null.
            execInfo = null;
            errCode = 0;
            errMsg = null;

            ESigCApiExecInfo info = null;

            // ----------------------------------------
            // PKI、証明書格納場所、パスワードをキーに
            // ESigCApiExecInfoインスタンスを探す
            // ----------------------------------------
            for (int i = 0; i < m_CApiExecInfo.Count; i++)
            {
                // Matching uses == on the password string, which compares by value. Two nulls
                // therefore match, and a store session created with a null password is shared by
                // every store call with the same PKI.
                ESigCApiExecInfo tmp = (ESigCApiExecInfo)m_CApiExecInfo[i];

                if (tmp.pki == iPki && tmp.certPlace == iCertPlace &&
                    tmp.password == sPasswd)
                {
                    // PKCS#12の場合は再利用せずに新規作成する
                    if (tmp.certPlace == ESigCApiExecInfo.ESIG_CERT_PLACE.PKCS12)
                    {
                        // Leaving the loop with info still null forces a new session below. An
                        // earlier PKCS#12 session, possibly for other file bytes, is never picked
                        // up by password alone.
                        break;
                    }

                    info = tmp;
                    break;
                }
            }

            // ----------------------------------------
            // もし、ESigCApiExecInfoインスタンスが存在しない場合は
            // 新規作成する
            // ----------------------------------------
            if (info == null)
            {
                info = new ESigCApiExecInfo();
                info.pki = iPki;
                info.certPlace = iCertPlace;
                info.password = sPasswd;
                // A fresh native session object is created before its codes are worked out; it is
                // cached only if init below succeeds.
                info.eSigX = new eSiglib.MCESignatureX();

                int mcPki, mcCertPlace;
                eSiglib.MCESigData mcData = null;

                // eSigXインスタンスの初期化
                if (info.pki == ESigCApiExecInfo.ESIG_PKI.SMEE)
                {
                    mcPki = 1;
                }
                else
                {
                    mcPki = 2;
                }

                switch (info.certPlace)
                {
                    case ESigCApiExecInfo.ESIG_CERT_PLACE.STORE:
                        mcCertPlace = 1;
                        break;

                    case ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD:
                        mcCertPlace = 2;
                        break;

                    case ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_JPKI:
                        mcCertPlace = 3;
                        break;

                    case ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_MYNUMBER:
                        mcCertPlace = 5;
                        break;

                    default:
                        mcCertPlace = 4;
                        // The bytes are copied into an array the session owns, so later changes to
                        // the caller's buffer do not reach it. Null or empty data leaves mcData
                        // null, and init receives no PKCS#12 data.
                        if (pData != null && pData.Length != 0)
                        {
                            info.data = new byte[pData.Length];
                            pData.CopyTo(info.data, 0);
                            mcData = new eSiglib.MCESigData();
                            mcData.setData(info.data, info.data.Length);
                        }
                        break;
                }
                // init returns 0 on failure. The error is read from the new session itself, which
                // is then dropped without being cached.
                if (info.eSigX.init(mcPki, info.password, mcCertPlace, mcData) == 0)
                {
                    GetErrorInfo(info.eSigX, out errCode, out errMsg);
                    string detailMsg = "<Error Code = " + errCode.ToString() + "> eSigAssist C++ error occured.";
                    MCESigTrace.error(m_className, methodName, 2, detailMsg);
                    return false;
                }


                // Only sessions that initialised successfully are cached. initStatus tells
                // Terminate that a native terminate is due.
                info.initStatus = true;
                m_CApiExecInfo.Add(info);
            }

            // On the reuse path this returns the cached instance, so callers that reuse a session
            // share one native session object.
            execInfo = info;

            MCESigTrace.trace(m_className, methodName, 0, "exit");

            return true;
        }

        /// <summary>
        /// ESig Session Management Method[Init]
        /// </summary>
        /// <param name="iPki">PKI</param>
        /// <param name="iCertPlace">証明書格納場所</param>
        /// <param name="iCond">証明書取得条件</param>
        /// <param name="errCode">エラーコード</param>
        /// <param name="errMsg">エラーメッセージ</param>
        /// <returns></returns>
        private bool Init(ESigCApiExecInfo.ESIG_PKI iPki, ESigCApiExecInfo.ESIG_CERT_PLACE iCertPlace, ESigCertCond iCond,
            out ESigCApiExecInfo execInfo, out long errCode, out string errMsg)
        {
            // Card-session variant used by GetCertListExec. It looks up a cached session by PKI
            // and place only. It reuses that session while its stored owner equals the condition's
            // owner, and otherwise removes and terminates it. New sessions are created only for
            // MSCRYPTO with the JPKI or My Number place. iCond must be non-null whenever a card
            // session is found or created, because CertOwner is read from it.
            string methodName = "Init";

            MCESigTrace.trace(m_className, methodName, 0, "enter");


            // WRAPPER未初期化の場合は処理を抜ける
            if (m_wrapperInitStatus == false)
            {
                execInfo = null;
                errCode = 0x70000002;
                MCESigTrace.error(m_className, methodName, 1, "<Error Code = " + errCode.ToString() + "> Wrapper is not initialized.");
                errMsg = ESigErrorManager.GetMessage(errCode);
                return false;
            }

            execInfo = null;
            errCode = 0;
            errMsg = null;

            ESigCApiExecInfo info = null;

            // PKI、証明書格納場所をキーにESigCApiExecInfoを検索する
            for (int i = 0; i < m_CApiExecInfo.Count; i++)
            {
                ESigCApiExecInfo tmp = (ESigCApiExecInfo)m_CApiExecInfo[i];

                // The first match wins. A non-card match, such as a cached MSCRYPTO store session,
                // is returned at once without reading the condition.
                if (tmp.pki == iPki && tmp.certPlace == iCertPlace)
                {
                    info = tmp;
                    break;
                }
            }


            if (info != null)
            {
                // ICカード上のJPKI連携情報 or マイナンバー情報を取得するためのパラメータチェック
                if (info.certPlace == ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_JPKI
                    || info.certPlace == ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_MYNUMBER)
                {
                    // Example: a session cached for MY and requested with CA is removed from the
                    // list and terminated, and a new CA session is created below.
                    if (info.owner != iCond.CertOwner)
                    {
                        m_CApiExecInfo.Remove(info);
                        info.eSigX.terminate();
                        info = null;
                    }
                    else
                    {
                        execInfo = info;
                        MCESigTrace.trace(m_className, methodName, 0, "exit");
                        return true;
                    }
                }
                // ICカード上ではないもの見つかった場合はそのまま返す。
                else
                {
                    execInfo = info;
                    MCESigTrace.trace(m_className, methodName, 0, "exit");
                    return true;
                }
            }

            // 見つからない場合は新規作成する
            info = new ESigCApiExecInfo();
            info.pki = iPki;
            info.certPlace = iCertPlace;
            info.eSigX = new eSiglib.MCESignatureX();

            int mcCertPlace;

            // SMEE is rejected, and so is any place other than the two card places, both with code
            // 0x70000002, the same code as an uninitialised wrapper. The trace text tells the
            // cases apart. Neither rejected session is cached.
            if (info.pki == ESigCApiExecInfo.ESIG_PKI.SMEE)
            {
                execInfo = null;
                errCode = 0x70000002;
                MCESigTrace.error(m_className, methodName, 1, "<Error Code = " + errCode.ToString() + "> This PKI is not supported.");
                errMsg = ESigErrorManager.GetMessage(errCode);
                return false;
            }


            if (info.certPlace != ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_JPKI
                && info.certPlace != ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_MYNUMBER)
            {
                execInfo = null;
                errCode = 0x70000002;
                MCESigTrace.error(m_className, methodName, 1, "<Error Code = " + errCode.ToString() + "> This Store is not supported.");
                errMsg = ESigErrorManager.GetMessage(errCode);
                return false;
            }

            // 格納場所セット
            if (info.certPlace == ESigCApiExecInfo.ESIG_CERT_PLACE.ICCARD_JPKI)
            {
                // Native place codes match the first overload: 3 for JPKI and 5 for My Number.
                mcCertPlace = 3;
            }
            else
            {
                mcCertPlace = 5;
            }

            // 取得条件生成
            eSiglib.MCESigCertCond mCertCond = new eSiglib.MCESigCertCond();
            int owner;
            // info.owner records the requested owner so the reuse test above can compare it next
            // time. Unknown owners are stored as OTHER and sent with native code 3.
            switch (iCond.CertOwner)
            {
                case ESigCertCond.OWNER.MY:
                    owner = 1;
                    info.owner = ESigCertCond.OWNER.MY;
                    break;
                case ESigCertCond.OWNER.CA:
                    owner = 2;
                    info.owner = ESigCertCond.OWNER.CA;
                    break;
                default:
                    owner = 3;
                    info.owner = ESigCertCond.OWNER.OTHER;
                    break;
            }

            // Unlike the other failures in this overload, a setter failure throws ESigException
            // directly (code 0x0111, details 10 to 13) instead of returning false. The new session
            // has not been cached at that point.
            if (mCertCond.setOwner(owner) == 0)
            {
                long errorCode = 0x0111;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                string detailMessage = "<Error Code = " + errorCode.ToString() + "> The setOwner method failed.";
                MCESigTrace.error(m_className, methodName, 10, detailMessage);
                ESigException exception = new ESigException(errorCode, errorMessage, 10);
                throw exception;
            }

            if (mCertCond.setIssuer(iCond.CertIssuer) == 0)
            {
                long errorCode = 0x0111;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                string detailMessage = "<Error Code = " + errorCode.ToString() + "> The setIssuer method failed.";
                MCESigTrace.error(m_className, methodName, 11, detailMessage);
                ESigException exception = new ESigException(errorCode, errorMessage, 11);
                throw exception;
            }

            if (mCertCond.setSubject(iCond.CertSubject) == 0)
            {
                long errorCode = 0x0111;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                string detailMessage = "<Error Code = " + errorCode.ToString() + "> The setSubject method failed.";
                MCESigTrace.error(m_className, methodName, 12, detailMessage);
                ESigException exception = new ESigException(errorCode, errorMessage, 12);
                throw exception;
            }

            if (mCertCond.setValidityDate(iCond.CertValidity) == 0)
            {
                long errorCode = 0x0111;
                string errorMessage = ESigErrorManager.GetMessage(errorCode);
                string detailMessage = "<Error Code = " + errorCode.ToString() + "> The setValidityDate method failed.";
                MCESigTrace.error(m_className, methodName, 13, detailMessage);
                ESigException exception = new ESigException(errorCode, errorMessage, 13);
                throw exception;
            }

            // eSigXインスタンスの初期化
            if (info.eSigX.init(mcCertPlace, mCertCond) == 0 )
            {
                GetErrorInfo(info.eSigX, out errCode, out errMsg);
                string detailMsg = "<Error Code = " + errCode.ToString() + "> eSigAssist C++ error occured.";
                MCESigTrace.error(m_className, methodName, 2, detailMsg);
                return false;
            }

            info.initStatus = true;
            m_CApiExecInfo.Add(info);

            execInfo = info;

            MCESigTrace.trace(m_className, methodName, 0, "exit");

            return true;
        }

        
        /// <summary>
        /// ESig Session Management Method[Terminate]
        /// </summary>
        /// <param name="execInfo">初期化済み実行情報</param>
        /// <param name="errCode">エラーコード</param>
        /// <param name="errMsg">エラーメッセージ</param>
        /// <returns></returns>
        private bool Terminate(ESigCApiExecInfo execInfo, out long errCode, out string errMsg)
        {
            // Ends a session only when this instance's cache holds it. It calls the native
            // terminate when initStatus is set and eSigX exists, then removes the session from the
            // list. A terminate result of 0 returns false with the session's error and leaves the
            // session cached. A session not in the list, null included, returns true and nothing
            // is changed.
            string methodName = "Terminate";

            MCESigTrace.trace(m_className, methodName, 0, "enter");

            errCode = 0;
            errMsg = null;

            if (m_CApiExecInfo.Contains(execInfo) == true)
            {
                // Because of short-circuit evaluation, terminate is called only after both guards
                // pass. A session without initStatus or without eSigX is just removed from the
                // list.
                if (execInfo.initStatus == true && execInfo.eSigX != null
                    && execInfo.eSigX.terminate() == 0)
                {
                    GetErrorInfo(execInfo.eSigX, out errCode, out errMsg);
                    string detailMsg = "<Error Code = " + errCode.ToString() + "> eSigAssist C++ error occured.";
                    MCESigTrace.error(m_className, methodName, 1, detailMsg);
                    return false;
                }

                m_CApiExecInfo.Remove(execInfo);
            }

            MCESigTrace.trace(m_className, methodName, 0, "exit");

            return true;
        }

        /// <summary>
        /// Cライブラリのエラー情報を取得する
        /// </summary>
        /// <param name="eSigX"></param>
        /// <param name="errCode"></param>
        /// <param name="errMsg"></param>
        private void GetErrorInfo(eSiglib.MCESignatureX eSigX, out long errCode, out string errMsg)
        {
            // Reads the last error code and message from a native session. A null session falls
            // back to SIG_OTHER and the message that ESigErrorManager holds for it, so callers
            // always get a defined pair.
            string methodName = "GetErrorInfo";

            MCESigTrace.trace(m_className, methodName, 0, "enter");

            if (eSigX == null)
            {
                errCode = MCESigException.SIG_OTHER;
                errMsg = ESigErrorManager.GetMessage(errCode);
            }
            else
            {
                errCode = eSigX.getErrCode();
                errMsg = eSigX.getErrMessage();
            }

            MCESigTrace.trace(m_className, methodName, 0, "exit");

        }

        #endregion
    }
}
