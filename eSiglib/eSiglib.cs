/*
 * Wraps native eSignature structures (signature data, certificates, certificate conditions, key
 * lookups, certificate lists, keys, key pairs, PKCS7 info, verify options, the signature object)
 * in managed classes that hold raw pointers plus a native class-name string. Each class releases
 * its native memory only through the public Dispose, which calls Dispose(true); that pins the
 * pointer fields and hands their addresses to Module1.SafeDelete. MCESigKey also decides at
 * release time whether to delete a private key. MCESigTrace converts managed strings to native
 * strings, routes each message to the native trace function for its level, then frees the copies.
 */
using System;
using System.Runtime.InteropServices;
using eSignature.Exception;
using eSignature.Exception.Util;
using eSignature.Exception.en;
using eSignature.Exception.ja;
using eSignature.Exception.kr;

namespace eSiglib
{
    public partial class MCESigData : IDisposable
    {
        /// <summary>
        /// Native data block owned by this wrapper; it is released in Dispose together with
        /// m_className.
        /// </summary>
        unsafe private CESigData* m_CESigData;
        /// <summary>
        /// Native copy of the class name, released before the data block during disposal.
        /// </summary>
        unsafe private sbyte* m_className;

        /// <summary>
        /// Only a true argument releases anything; with false the method does nothing, so the
        /// native memory is freed only by the public Dispose.
        /// </summary>
        protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
        {
            if (disposing)
            {
                unsafe
                {
                    // The fields live inside a movable heap object, so their addresses can only be
                    // taken while pinned; SafeDelete receives the address of each pointer slot,
                    // not the pointer value.
                    fixed (sbyte** pClassName = &m_className)
                    {
                        fixed (CESigData** pData = &m_CESigData)
                        {
                            Module1.SafeDelete((void**)pClassName);
                            Module1.SafeDelete((void**)pData);
                        }
                    }
                }
            }
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
    }
    public partial class MCESigCert : IDisposable
    {
        /// <summary>
        /// Native certificate structure owned by this wrapper and released through SafeDelete in
        /// Dispose.
        /// </summary>
        unsafe private CESigCert* m_CESigCert;
        /// <summary>
        /// Managed wrapper for the certificate's data; disposal only drops the reference and does
        /// not call its Dispose.
        /// </summary>
        private MCESigData m_certData;

        // Setにしているが,一度設定するとずっと変わらない情報
        // そのためGetはしていない
        private String m_lpSerialNumber;
        /// <summary>
        /// Algorithm identifier kept alongside the cached certificate strings.
        /// </summary>
        private int m_iAlgorithm;
        private String m_lpNotBefore;
        private String m_lpNotAfter;
        private String m_lpIssuerDN;
        private String m_lpSubjectDN;
        private String m_lpNickName;

        unsafe private sbyte* m_className;

        /// <summary>
        /// Same pattern as the other wrappers: class name and native certificate are released, then
        /// the cached managed fields are set to null.
        /// </summary>
        protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
        {
            if (disposing)
            {
                unsafe
                {

                    fixed (sbyte** pClassName = &m_className)
                    {
                        fixed (CESigCert** pCert = &m_CESigCert)
                        {
                            Module1.SafeDelete((void**)pClassName);
                            Module1.SafeDelete((void**)pCert);
                        }
                    }
                    // These assignments come after the native release and only drop managed
                    // references, so the cached strings become collectable once no caller holds
                    // them.
                    m_certData = null;
                    m_lpSerialNumber = null;
                    m_lpNotBefore = null;
                    m_lpNotAfter = null;
                    m_lpIssuerDN = null;
                    m_lpSubjectDN = null;
                }

            }
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

    }

    public partial class MCUtil : IDisposable
    {
        /// <summary>
        /// Holds no instance state; the shown members are static helpers such as StringToChar used
        /// by the tracing code.
        /// </summary>
        public MCUtil() {}
        private void Dispose(int id) {}
        /// <summary>
        /// Disposing only calls the empty Dispose(int), so disposing an MCUtil has no effect beyond
        /// suppressing finalization.
        /// </summary>
        protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
        {
            if (disposing)
            {
                Dispose(1);
            }
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
    }
    public partial class MCESigCertCond : IDisposable
    {
        /// <summary>
        /// Native certificate search condition; MCESignatureX.init passes the pointer obtained from
        /// this wrapper to the native init call.
        /// </summary>
        unsafe private CESigCertCond* m_CESigCertCond;
        unsafe private sbyte* m_className;

        protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
        {
            if (disposing)
            {
                unsafe
                {
                    fixed (sbyte** pClassName = &m_className)
                    {
                        fixed (CESigCertCond** pCond = &m_CESigCertCond)
                        {
                            Module1.SafeDelete((void**)pClassName);
                            Module1.SafeDelete((void**)pCond);
                        }
                    }
                }

            }
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
    }

    public partial class MCESigCertGetKey : IDisposable
    {
        /// <summary>
        /// Native key-lookup structure owned by this wrapper.
        /// </summary>
        unsafe private CESigCertGetKey* m_CESigCertGetKey;
        unsafe private sbyte* m_className;

        protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
        {
            if (disposing)
            {
                unsafe
                {

                    fixed (sbyte** pClassName = &m_className)
                    {
                        fixed (CESigCertGetKey** pGetKey = &m_CESigCertGetKey)
                        {
                            Module1.SafeDelete((void**)pClassName);
                            Module1.SafeDelete((void**)pGetKey);
                        }
                    }
                }
            }
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
    }

    public partial class MCESigCertList : IDisposable
    {
        /// <summary>
        /// Native certificate list owned by this wrapper.
        /// </summary>
        unsafe private CESigCertList* m_CESigCertList;
        unsafe private sbyte* m_className;

        protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
        {
            if (disposing)
            {
                unsafe
                {

                    fixed (sbyte** pClassName = &m_className)
                    {
                        fixed (CESigCertList** pList = &m_CESigCertList)
                        {
                            Module1.SafeDelete((void**)pClassName);
                            Module1.SafeDelete((void**)pList);
                        }
                    }
                }
            }
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
    }

    public partial class MCESigKey : IDisposable
    {
        /// <summary>
        /// Native key structure; its m_iKeyKind field is read during disposal to decide whether a
        /// private key is deleted.
        /// </summary>
        unsafe private CESigKey* m_CESigKey;
        unsafe private sbyte* m_className;
        /// <summary>
        /// Compared with Constant.SIG_KEY_KEEP_WITH_DELETE at disposal; any other value leaves the
        /// private key in place and only frees the structure.
        /// </summary>
        private int m_deleteFlag;

        protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
        {
            if (disposing)
            {
                unsafe
                {

                    fixed (sbyte** pClassName = &m_className)
                    {
                        fixed (CESigKey** pKey = &m_CESigKey)
                        {
                            Module1.SafeDelete((void**)pClassName);

                            // 秘密鍵の破棄.
                            if (m_deleteFlag == Constant.SIG_KEY_KEEP_WITH_DELETE &&
                                (enum_eSigKeyKind)m_CESigKey->m_iKeyKind == enum_eSigKeyKind.SIG_KEY_KIND_PRIVATE)
                            {
                                // Reached only when the flag equals SIG_KEY_KEEP_WITH_DELETE and
                                // the key kind is private; for example, a public key with the same
                                // flag skips this call and goes straight to SafeDelete.
                                Module1.DeletePrivateKey((void*)m_CESigKey);
                            }
                            // Must stay after the check above, which reads m_iKeyKind through
                            // m_CESigKey; releasing the structure first would make that check read
                            // freed memory.
                            Module1.SafeDelete((void**)pKey);
                        }
                    }
                }
            }
        }

        public void Dispose()
        {
            Dispose(true);
            	GC.SuppressFinalize(this);
		}
    }

    public partial class MCESigKeyPair : IDisposable
    {
        /// <summary>
        /// Native key pair owned by this wrapper and released in Dispose.
        /// </summary>
        unsafe private CESigKeyPair* m_CESigKeyPair;
        unsafe private sbyte* m_className;

        protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
        {
            if (disposing)
            {
                unsafe
                {
                    fixed (sbyte** pClassName = &m_className)
                    {
                        fixed (CESigKeyPair** pKeyPair = &m_CESigKeyPair)
                        {
                            Module1.SafeDelete((void**)pClassName);
                            Module1.SafeDelete((void**)pKeyPair);
                        }
                    }
                }
            }
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
    }

    public partial class MCESigPKCS7Info : IDisposable
    {
        /// <summary>
        /// Native PKCS7 information structure owned by this wrapper.
        /// </summary>
        unsafe private CESigPKCS7Info* m_CESigPKCS7Info;
        unsafe private sbyte* m_className;

        protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
        {
            if (disposing)
            {
                unsafe
                {
                    fixed (sbyte** pClassName = &m_className)
                    {
                        fixed (CESigPKCS7Info** pInfo = &m_CESigPKCS7Info)
                        {
                            Module1.SafeDelete((void**)pClassName);
                            Module1.SafeDelete((void**)pInfo);
                        }
                    }
                }

            }
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
    }

    public partial class MCESigVerifyOption : IDisposable
    {
        /// <summary>
        /// Native verify options owned by this wrapper.
        /// </summary>
        unsafe private CESigVerifyOption* m_CESigVerifyOption;
        unsafe private sbyte* m_className;

        protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
        {
            if (disposing)
            {
                unsafe
                {

                    fixed (sbyte** pClassName = &m_className)
                    {
                        fixed (CESigVerifyOption** pOption = &m_CESigVerifyOption)
                        {
                            Module1.SafeDelete((void**)pClassName);
                            Module1.SafeDelete((void**)pOption);
                        }
                    }
                }
            }
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
    }

    public partial class MCESignatureX : IDisposable	// CESignatureX Class
    {
        /// <summary>
        /// Native signature object passed to Module1.SignatureXInit and released by ReleaseNative
        /// during disposal.
        /// </summary>
        unsafe private CESignatureX* m_CESignatureX;
        unsafe private sbyte* m_className;
        private int m_initStatus;

        /// <summary>
        /// Returns the native result code unchanged. A null pCond throws NullReferenceException
        /// before any native call, because getCESigCertCond is invoked on it.
        /// </summary>
        unsafe public int init(int iStore, MCESigCertCond pCond)
        {
            int sig_ret = Module1.SignatureXInit(m_CESignatureX, iStore, pCond.getCESigCertCond());
            // Keeps this wrapper reachable until the native call has returned, so the object
            // holding m_CESignatureX is not treated as collectable while its raw pointer is in
            // use.
            GC.KeepAlive(this);
            return sig_ret;
        }

        protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
        {
            if (disposing)
            {
                // Release is delegated to ReleaseNative instead of the inline pinning pattern used
                // by the other wrappers.
                ReleaseNative();
            }
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
    };

    public partial class MCESigTrace : IDisposable
    {
        /// <summary>
        /// Has no instance state; the tracing entry points are static and need no instance.
        /// </summary>
        public MCESigTrace() {}
        private void Dispose(int id) {}

        // for error
        static public void error(
        String lpClass,		//[in] 関数が定義されるクラス名
        String lpFunc,		//[in] 関数名
        int iLine,			//[in] コード行番号(__LINE__)
        String lpMessage	//[in] メッセージ
        )
        {
            // Level 0 routes to Module1.TraceError; the numeric code is the only thing that
            // selects the native function in execTrace.
            execTrace(0, lpClass, lpFunc,
            iLine, lpMessage, 0);
        }

        // for warn
        static public void warn(
        String lpClass,		//[in] 関数が定義されるクラス名
        String lpFunc,		//[in] 関数名
        int iLine,			//[in] コード行番号(__LINE__)
        String lpMessage	//[in] メッセージ
        )
        {
            // Level 1 routes to Module1.TraceWarn.
            execTrace(1, lpClass, lpFunc,
            iLine, lpMessage, 0);
        }

        // for info
        static public void info(
        String lpClass,		//[in] 関数が定義されるクラス名
        String lpFunc,		//[in] 関数名
        int iLine,			//[in] コード行番号(__LINE__)
        String lpMessage	//[in] メッセージ
        )
        {
            // Level 2 routes to Module1.TraceInfo.
            execTrace(2, lpClass, lpFunc,
            iLine, lpMessage, 0);
        }

        // for trace : int & byte
        static public void trace(
        String lpClass,		//[in] 関数が定義されるクラス名
        String lpFunc,		//[in] 関数名
        int iLine,			//[in] コード行番号(__LINE__)
        int   iMessage		//[in] メッセージ
        )
        {
            // Level 4 passes a null message so no string is converted, and the integer reaches the
            // integer overload of Module1.TraceData.
            execTrace(4, lpClass, lpFunc,
            iLine, null, iMessage);
        }
        // for trace : text
        static public void trace(
        String lpClass,		//[in] 関数が定義されるクラス名
        String lpFunc,		//[in] 関数名
        int iLine,			//[in] コード行番号(__LINE__)
        String lpMessage	//[in] メッセージ
        )
        {
            // Level 3 sends the text through the string overload of Module1.TraceData.
            execTrace(3, lpClass, lpFunc,
            iLine, lpMessage, 0);
        }

        // for secret
        static public void secret(
        String lpClass,		//[in] 関数が定義されるクラス名
        String lpFunc,		//[in] 関数名
        int iLine,			//[in] コード行番号(__LINE__)
        String lpMessage	//[in] メッセージ
        )
        {
            // Level 5 routes to Module1.TraceSecret.
            execTrace(5, lpClass, lpFunc,
            iLine, lpMessage, 0);
        }

        // for trace
        unsafe static void execTrace(
        int iType,			// error/warm/info/trace/secretのタイプ
        String lpClass,		//[in] 関数が定義されるクラス名
        String lpFunc,		//[in] 関数名
        int iLine,			//[in] コード行番号(__LINE__)
        String lpMessage,	//[in] メッセージ
        int iMessage		//[in] メッセージ
        )
        {
            // Pointers start null so that any null managed argument reaches the native function as
            // a null pointer and is skipped when freeing.
            sbyte* lpClass1 = null;
            sbyte* lpFunc1 = null;
            sbyte* lpMessage1 = null;
            lpClass1 = lpFunc1 = lpMessage1 = null;
            // Each non-null string is converted into a separately allocated native string; all
            // three are freed after the switch.
            if (lpClass != null)			lpClass1 = MCUtil.StringToChar(lpClass);
            if (lpFunc != null)				lpFunc1 = MCUtil.StringToChar(lpFunc);
            if (lpMessage != null)			lpMessage1 = MCUtil.StringToChar(lpMessage);
            // An iType outside 0 to 5 matches no case, so nothing is traced, but the converted
            // strings are still freed below.
            switch (iType)
            {
                case 0:
                    Module1.TraceError(lpClass1, lpFunc1, iLine, lpMessage1);
                    break;
                case 1:
                    Module1.TraceWarn(lpClass1, lpFunc1, iLine, lpMessage1);
                    break;
                case 2:
                    Module1.TraceInfo(lpClass1, lpFunc1, iLine, lpMessage1);
                    break;
                case 3:
                    Module1.TraceData(lpClass1, lpFunc1, iLine, lpMessage1);
                    break;
                case 4:
                    // Uses iMessage and ignores lpMessage1; the public trace(int) overload passes
                    // null for the text, so lpMessage1 is null here.
                    Module1.TraceData(lpClass1, lpFunc1, iLine, iMessage);
                    break;
                case 5:
                    Module1.TraceSecret(lpClass1, lpFunc1, iLine, lpMessage1);
                    break;
            }
            // Frees each converted string only if one was allocated, so the native functions must
            // not keep these pointers after they return.
            if (lpClass1 != null) Module1.delete((void*)lpClass1, 1u);
            if (lpFunc1 != null) Module1.delete((void*)lpFunc1, 1u);
            if (lpMessage1 != null) Module1.delete((void*)lpMessage1, 1u);
        }

        protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
        {
            if (disposing)
            {
                Dispose(1);
            }
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
    }

    public partial class MCESigWrapper : IDisposable
    {
        /// <summary>
        /// Initialization status field; the shown disposal code does not read it.
        /// </summary>
        private int m_initStatus;
        unsafe private sbyte* m_className;

        protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
        {
            if (disposing)
            {
                unsafe
                {
                    fixed (sbyte** pClassName = &m_className)
                    {
                        // The class name is the only native allocation released here.
                        Module1.SafeDelete((void**)pClassName);
                    }
                }
            }
        }

        public void Dispose()
        {
            Dispose(true);
            	GC.SuppressFinalize(this);
		}
    }

};
