/*
 * Provides the managed side of handle-based native classes. Module1.New allocates a zeroed block
 * of unmanaged memory for a CESig* struct and records a weak link from that address to the managed
 * MC* object that owns it. Owner maps the address back to that object, and delete and SafeDelete
 * drop the link and free the block. Module1 also writes trace lines to a rotating log in the temp
 * folder and opens IC card sessions by forwarding to MCESignatureX. CESigStatus runs a body of
 * work and turns engine and cryptographic exceptions into a status, code and message that callers
 * read back.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using System.Security.Cryptography;
using System.Text;
using eSignature.Exception;
using eSignature.Exception.Util;

namespace eSiglib
{
    // ネイティブクラス CESig* の管理コード版。構造体はヒープ上のハンドルで、
    // 中身は Module1 の表から持ち主の MC* オブジェクトとして引く。
    internal struct CESigData { public int m_iReserved; }
    internal struct CESigCert { public int m_iReserved; }
    internal struct CESigCertCond { public int m_iReserved; }
    internal struct CESigCertGetKey { public int m_iReserved; }
    internal struct CESigCertList { public int m_iReserved; }
    internal struct CESigKey { public int m_iKeyKind; }
    internal struct CESigKeyPair { public int m_iReserved; }
    internal struct CESigPKCS7Info { public int m_iReserved; }
    internal struct CESigVerifyOption { public int m_iReserved; }
    internal struct CESignatureX { public int m_iReserved; }

    /// <summary>鍵の種別</summary>
    public enum enum_eSigKeyKind
    {
        SIG_KEY_KIND_SECRET = 0,
        SIG_KEY_KIND_PUBLIC = 1,
        SIG_KEY_KIND_PRIVATE = 2
    }

    /// <summary>定数</summary>
    public static class Constant
    {
        /// <summary>鍵を保持し、破棄時に秘密鍵も削除する</summary>
        public const int SIG_KEY_KEEP_WITH_DELETE = 1;
    }

    /// <summary>
    /// ネイティブ層の共通関数（メモリ管理・トレース・ICカード初期化）
    /// </summary>
    internal static unsafe class Module1
    {
        /// <summary>
        /// Maps each handle address returned by New to its owner. WeakReference keeps the table
        /// from holding the owner alive, so a lookup after the owner is collected yields null.
        /// Access is guarded by locking the dictionary itself.
        /// </summary>
        private static readonly Dictionary<IntPtr, WeakReference> s_owner = new Dictionary<IntPtr, WeakReference>();
        /// <summary>
        /// Serializes log rotation and appends among threads of this process.
        /// </summary>
        private static readonly object s_traceLock = new object();

        // 持ち主を登録してハンドルを確保する
        internal static T* New<T>(object owner) where T : unmanaged
        {
            // The block lives outside the garbage-collected heap and never moves, so its address
            // stays usable as a dictionary key until delete frees it.
            IntPtr p = Marshal.AllocHGlobal(sizeof(T));
            *(T*)p = default(T);
            // Registering an address again replaces the earlier owner instead of throwing.
            lock (s_owner) s_owner[p] = new WeakReference(owner);
            return (T*)p;
        }

        // ハンドルの持ち主を返す
        internal static W Owner<W>(void* p) where W : class
        {
            WeakReference w;
            // A null handle, an unregistered one or one already deleted gives null. The entry is
            // read under the lock, but Target is read after the lock is released.
            lock (s_owner) if (p == null || !s_owner.TryGetValue((IntPtr)p, out w)) return null;
            // Also null when the owner has been collected or is not of type W.
            return w.Target as W;
        }

        public static void SafeDelete(void** pp)
        {
            // Nulling *pp after freeing makes a second call on the same field do nothing.
            if (*pp != null)
            {
                delete(*pp, 1u);
                *pp = null;
            }
        }

        public static void delete(void* p, uint size)
        {
            // Removing the entry first makes Owner return null for the freed pointer. Remove
            // ignores addresses that were never registered, such as buffers from StringToChar.
            lock (s_owner) s_owner.Remove((IntPtr)p);
            Marshal.FreeHGlobal((IntPtr)p);
        }

        // 秘密鍵を鍵コンテナから削除する
        public static void DeletePrivateKey(void* pKey)
        {
            // Does nothing if the handle has no live MCESigKey owner or the key names no
            // container.
            MCESigKey key = Owner<MCESigKey>(pKey);
            if (key != null && key.m_container != null)
            {
                using (RSACryptoServiceProvider rsa = new RSACryptoServiceProvider(key.m_container))
                {
                    // With persistence turned off, Clear deletes the key from its container
                    // instead of only releasing this object.
                    rsa.PersistKeyInCsp = false;
                    rsa.Clear();
                }
            }
        }

        // ICカードのセッションを開く（格納場所 3:JPKI 5:マイナンバー）
        public static int SignatureXInit(CESignatureX* pX, int iStore, CESigCertCond* pCond)
        {
            // Both handles should belong to live owners. A missing MCESignatureX owner makes the
            // call below throw NullReferenceException, while a null cond is passed on unchanged.
            MCESignatureX x = Owner<MCESignatureX>(pX);
            MCESigCertCond cond = Owner<MCESigCertCond>(pCond);
            return x.initCard(iStore, cond);
        }

        /// <summary>
        /// The trace levels differ only in the tag written. Each message is read as NUL-terminated
        /// UTF-8.
        /// </summary>
        public static void TraceError(sbyte* cls, sbyte* func, int line, sbyte* msg) { Write("ERROR", cls, func, line, Str(msg)); }
        public static void TraceWarn(sbyte* cls, sbyte* func, int line, sbyte* msg) { Write("WARN", cls, func, line, Str(msg)); }
        public static void TraceInfo(sbyte* cls, sbyte* func, int line, sbyte* msg) { Write("INFO", cls, func, line, Str(msg)); }
        public static void TraceData(sbyte* cls, sbyte* func, int line, sbyte* msg) { Write("TRACE", cls, func, line, Str(msg)); }
        /// <summary>
        /// Overload for numeric values, written in decimal.
        /// </summary>
        public static void TraceData(sbyte* cls, sbyte* func, int line, int msg) { Write("TRACE", cls, func, line, msg.ToString()); }
        // 秘密情報は内容を書かない
        public static void TraceSecret(sbyte* cls, sbyte* func, int line, sbyte* msg) { Write("SECRET", cls, func, line, "****"); }

        /// <summary>
        /// Counts bytes up to the first zero and decodes them as UTF-8, so bytes 'a','b',0 give
        /// "ab". A null pointer gives an empty string.
        /// </summary>
        private static string Str(sbyte* s)
        {
            int n = 0;
            if (s == null) return "";
            while (s[n] != 0) n++;
            return new string(s, 0, n, Encoding.UTF8);
        }

        // トレースログ（一時フォルダの eSiglib.log）へ1行書く
        private static void Write(string level, sbyte* cls, sbyte* func, int line, string msg)
        {
            // Each line holds the local time with milliseconds, then [LEVEL], then
            // class::function(line), then the message.
            string text = DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss.fff") + " [" + level + "] "
                + Str(cls) + "::" + Str(func) + "(" + line + ") " + msg + Environment.NewLine;
            string log = Path.Combine(Path.GetTempPath(), "eSiglib.log");
            // A log that cannot be written or rotated is skipped silently, because IOException and
            // UnauthorizedAccessException are swallowed. Other exceptions still reach the caller.
            try
            {
                lock (s_traceLock)
                {
                    // 1MB を超えたら一つ前の世代（eSiglib.log.1）に回す
                    if (File.Exists(log) && new FileInfo(log).Length > 1024 * 1024)
                    {
                        // Copying with overwrite and then deleting keeps only one older
                        // generation. The line that crossed the limit becomes the first line of
                        // the new file.
                        File.Copy(log, log + ".1", true);
                        File.Delete(log);
                    }
                    File.AppendAllText(log, text);
                }
            }
            catch (IOException) { }
            catch (UnauthorizedAccessException) { }
        }
    }

    public partial class MCUtil
    {
        /// <summary>文字列を NUL 終端の UTF-8 バッファ（Module1.delete で解放）に変換する</summary>
        unsafe public static sbyte* StringToChar(String str)
        {
            // A null str makes GetBytes throw ArgumentNullException before anything is allocated.
            byte[] b = Encoding.UTF8.GetBytes(str);
            // One extra byte holds the terminator, so "ab" takes 3 bytes and the last one is 0.
            sbyte* p = (sbyte*)Marshal.AllocHGlobal(b.Length + 1);
            Marshal.Copy(b, 0, (IntPtr)p, b.Length);
            p[b.Length] = 0;
            return p;
        }
    }

    public partial class MCESigTrace
    {
        /// <summary>引数トレースの行番号</summary>
        public const int ARG = 0;
        /// <summary>エラートレースの行番号</summary>
        public const int ERR = 1;

        // for trace : 関数名のみ
        static public void trace(String lpClass, String lpFunc)
        {
            // Forwards only the class and function names, with a zero line and an empty message.
            execTrace(3, lpClass, lpFunc, 0, "", 0);
        }
    }

    public partial class MCESigWrapper
    {
        /// <summary>暗号基盤を確認して初期化する。成功で 1、失敗で 0。</summary>
        public int init()
        {
            // Gives 1 only when CryptoConfig can create both a SHA256 and an RSA implementation by
            // name. The result is also kept in m_initStatus.
            m_initStatus = (CryptoConfig.CreateFromName("SHA256") != null && CryptoConfig.CreateFromName("RSA") != null) ? 1 : 0;
            return m_initStatus;
        }
    }

    /// <summary>
    /// 状態（ステータス・エラーコード・メッセージ）。エンジン例外をここで受け止める。
    /// </summary>
    internal sealed class CESigStatus
    {
        /// <summary>
        /// 1 after a caught failure and 0 otherwise. Every Run resets it at its start.
        /// </summary>
        internal int m_status;
        internal int m_errCode;
        internal string m_errMessage;

        /// <summary>
        /// Resets the status, then runs body and returns its value. An ESigEngineException keeps
        /// its own code and message. A CryptographicException becomes E_CRYPTO with the library
        /// message appended. In both cases the error is traced and failed is returned. Any other
        /// exception propagates with the status left at 0.
        /// </summary>
        internal T Run<T>(Func<T> body, T failed)
        {
            m_status = 0;
            m_errCode = 0;
            m_errMessage = null;
            try
            {
                return body();
            }
            catch (ESigEngineException e)
            {
                Set(e.Code, e.Message);
            }
            catch (CryptographicException e)
            {
                Set(ErrorCode.E_CRYPTO, ErrorMessage.Get(ErrorCode.E_CRYPTO) + " " + e.Message);
            }
            MCESigTrace.error("CESigStatus", "Run", m_errCode, m_errMessage);
            return failed;
        }

        private void Set(int code, string message)
        {
            m_status = 1;
            m_errCode = code;
            m_errMessage = message;
        }
    }
}

namespace eSiglib
{
    /// <summary>
    /// 署名処理の結果コード（値は TelnoTia.ESig の ESigErrorManager の表による）
    /// </summary>
    public class MCESigException
    {
        /// <summary>
        /// These 0x7000xxxx result codes are a separate range from the 0x4000xxxx ErrorCode values
        /// that CESigStatus records.
        /// </summary>
        public const int SIG_SUCCESS = 0;
        public const int SIG_OTHER = 0x70000001;                    // 内部エラー
        public const int SIG_E_WRONG_INPUT = 0x70001001;            // 署名対象がない
        public const int SIG_E_NO_CERT = 0x70001002;                // 署名用証明書がない
        public const int SIG_E_XML_UNKNOWN = 0x70001004;            // 署名処理エラー
        public const int SIG_E_URI_FORMAT_FAIL = 0x70001005;        // 署名対象のパスが不正
        public const int SIG_E_NO_URI = 0x70001007;                 // 署名対象が見つからない
        public const int SIG_E_NO_SIGXML_FILE = 0x70001008;         // 署名ファイルのパスが不正
        public const int SIG_E_NO_ACCESS_SIGXML_FILE = 0x70001009;  // 署名ファイルへのアクセス権がない
        public const int SIG_E_SIGXML_FILE_NON_EXIST = 0x7000100A;  // 署名ファイルがない
        public const int SIG_E_DIGITAL_SIG_SYNTAX = 0x7000100B;     // 署名データ解析エラー
        public const int SIG_E_SIR_VERIFY_SIGNATURE = 0x7000100C;   // 署名値の検証失敗
        public const int SIG_E_SIR_VERIFY_REFERENCE = 0x7000100D;   // 参照の検証失敗
        public const int SIG_E_MULTI_NO_XML = 0x70001011;           // 署名対象が XML でない
        public const int SIG_E_PATH_LONG_SIGXML_FILE = 0x70001017;  // パスが長すぎる
        public const int SIG_E_FORMAT_STILL_NG = 0x7000101F;        // 未対応の署名形式
        public const int SIG_E_NO_TRANSFORM_MS_OR_ORA = 0x70001020; // 未対応の変換
        public const int SIG_E_NO_USER_ID = 0x70001021;             // 署名する内部要素がない
        public const int SIG_E_SIGN_PROCESS = 0x70001022;           // 署名値の計算失敗
        public const int SIG_E_REF_ELEMENT = 0x70001025;            // Reference 要素の生成失敗
        public const int SIG_E_KI_ELEMENT = 0x70001026;             // KeyInfo の生成失敗
        public const int SIG_E_ALGM_ID = 0x70001028;                // 未対応の鍵アルゴリズム
        public const int SIG_E_CERT_SIG_KEY = 0x70001029;           // 秘密鍵を取得できない
        public const int SIG_E_APPEND_PARENT = 0x7000102A;          // 署名の挿入先が不正
        public const int SIG_E_DIGEST = 0x7000102C;                 // ダイジェストアルゴリズム不正
        public const int SIG_E_SIGNATURE = 0x7000102D;              // 署名アルゴリズム不正
    }
}
