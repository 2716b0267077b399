/*
 * Defines the engine's own error codes, the exception that carries one of them, and the message
 * tables for each language. ESigEngineException looks up its message through ErrorMessage.Get when
 * it is constructed, and CESigStatus later copies that code and message into its status fields.
 * Get picks the Japanese, Korean or English table from the current UI culture. It falls back to
 * English and then to a hex string, so every code yields some text.
 */
using System.Collections.Generic;
using System.Globalization;

namespace eSignature.Exception
{
    /// <summary>
    /// 署名エンジン自身のエラーコード
    /// </summary>
    public static class ErrorCode
    {
        /// <summary>
        /// The upper 16 bits group the codes by area: 0x4000 general, 0x4001 store, card and key,
        /// 0x4002 PKCS#7, and 0x4003 certificate verification. Each code is a key in every message
        /// table, so codes must stay distinct.
        /// </summary>
        public const int E_CRYPTO = 0x40000001;             // 暗号処理エラー
        public const int E_ARGUMENT = 0x40000002;           // 引数不正
        public const int E_NOT_SUPPORTED = 0x40000003;      // 未対応
        public const int E_STORE_OPEN = 0x40010001;         // 証明書ストアを開けない
        public const int E_PKCS12 = 0x40010002;             // PKCS#12 を読めない
        public const int E_CARD_NOT_FOUND = 0x40010003;     // ICカードがない
        public const int E_CARD_PIN = 0x40010004;           // PIN 不一致
        public const int E_CERT_DATA = 0x40010005;          // 証明書データ不正
        public const int E_NO_PRIVATE_KEY = 0x40010006;     // 秘密鍵がない
        public const int E_NOT_INITIALIZED = 0x40010007;    // 未初期化
        public const int E_PKCS7_SIGNATURE = 0x40020001;    // PKCS#7 署名検証失敗
        public const int E_PKCS7_SIGNER = 0x40020002;       // PKCS#7 署名者情報不正
        public const int E_PKCS7_FORMAT = 0x40020003;       // PKCS#7 解析失敗
        public const int E_PKCS7_NO_KEY = 0x40020004;       // 受信者の秘密鍵がない
        public const int E_CERT_VALIDITY = 0x40030001;      // 有効期間外
        public const int E_CERT_SIGNATURE = 0x40030002;     // 証明書の署名不正
        public const int E_CERT_CHAIN = 0x40030003;         // 信頼点までの証明書パスがない
    }

    /// <summary>
    /// 署名エンジンの例外。MC* クラスが受け止めてステータスに変える。
    /// </summary>
    public class ESigEngineException : System.Exception
    {
        private int m_code;

        /// <summary>
        /// The message is resolved once, in the UI culture current when the exception is created. A
        /// later change of culture does not alter it.
        /// </summary>
        public ESigEngineException(int code)
            : base(Util.ErrorMessage.Get(code))
        {
            m_code = code;
        }

        /// <summary>
        /// Read by CESigStatus.Run to fill the status error code.
        /// </summary>
        public int Code
        {
            get { return m_code; }
        }
    }
}

namespace eSignature.Exception.Util
{
    /// <summary>
    /// エラーメッセージを UI カルチャの言語（日本語・韓国語・英語）で返す
    /// </summary>
    public static class ErrorMessage
    {
        public static string Get(int code)
        {
            // Only the two-letter language counts, so ja-JP and ja both select Japanese. Any
            // language other than ja or ko gets English.
            string lang = CultureInfo.CurrentUICulture.TwoLetterISOLanguageName;
            Dictionary<int, string> table = lang == "ja" ? ja.Messages.Table : lang == "ko" ? kr.Messages.Table : en.Messages.Table;
            string msg;
            // A code missing from the chosen table falls back to English. A code found in neither
            // table prints as hex, so 0x1234 gives "Error 0x00001234".
            if (table.TryGetValue(code, out msg) || en.Messages.Table.TryGetValue(code, out msg))
            {
                return msg;
            }
            return "Error 0x" + code.ToString("X8");
        }
    }
}

namespace eSignature.Exception.en
{
    internal static class Messages
    {
        /// <summary>
        /// The collection initializer calls Add, so a duplicated key would throw during type
        /// initialization and break every later lookup. Get also falls back to this table for codes
        /// missing from the other languages.
        /// </summary>
        internal static readonly Dictionary<int, string> Table = new Dictionary<int, string>
        {
            { ErrorCode.E_CRYPTO, "A cryptographic operation failed." },
            { ErrorCode.E_ARGUMENT, "An argument is invalid." },
            { ErrorCode.E_NOT_SUPPORTED, "The algorithm or place is not supported." },
            { ErrorCode.E_STORE_OPEN, "The certificate store cannot be opened." },
            { ErrorCode.E_PKCS12, "The PKCS#12 data cannot be read (wrong password or broken data)." },
            { ErrorCode.E_CARD_NOT_FOUND, "No IC card was found." },
            { ErrorCode.E_CARD_PIN, "The PIN of the IC card is wrong." },
            { ErrorCode.E_CERT_DATA, "The certificate data is invalid." },
            { ErrorCode.E_NO_PRIVATE_KEY, "The certificate has no private key." },
            { ErrorCode.E_NOT_INITIALIZED, "The signature engine is not initialized." },
            { ErrorCode.E_PKCS7_SIGNATURE, "The PKCS#7 signature is invalid." },
            { ErrorCode.E_PKCS7_SIGNER, "The PKCS#7 signer information is invalid." },
            { ErrorCode.E_PKCS7_FORMAT, "The PKCS#7 data cannot be parsed." },
            { ErrorCode.E_PKCS7_NO_KEY, "No private key of a recipient was found." },
            { ErrorCode.E_CERT_VALIDITY, "The certificate is out of its validity period." },
            { ErrorCode.E_CERT_SIGNATURE, "The signature of a certificate is invalid." },
            { ErrorCode.E_CERT_CHAIN, "No certificate path to a trust anchor was found." },
        };
    }
}

namespace eSignature.Exception.ja
{
    internal static class Messages
    {
        /// <summary>
        /// Selected when the UI language is ja. Codes missing here fall back to the English table.
        /// </summary>
        internal static readonly Dictionary<int, string> Table = new Dictionary<int, string>
        {
            { ErrorCode.E_CRYPTO, "暗号処理に失敗しました。" },
            { ErrorCode.E_ARGUMENT, "引数が不正です。" },
            { ErrorCode.E_NOT_SUPPORTED, "サポートされていないアルゴリズムまたは格納場所です。" },
            { ErrorCode.E_STORE_OPEN, "証明書ストアを開けません。" },
            { ErrorCode.E_PKCS12, "PKCS#12 データを読み込めません（パスワード誤りまたはデータ不正）。" },
            { ErrorCode.E_CARD_NOT_FOUND, "ICカードが見つかりません。" },
            { ErrorCode.E_CARD_PIN, "ICカードのPINが違います。" },
            { ErrorCode.E_CERT_DATA, "証明書データが不正です。" },
            { ErrorCode.E_NO_PRIVATE_KEY, "証明書に秘密鍵がありません。" },
            { ErrorCode.E_NOT_INITIALIZED, "署名エンジンが初期化されていません。" },
            { ErrorCode.E_PKCS7_SIGNATURE, "PKCS#7 署名が不正です。" },
            { ErrorCode.E_PKCS7_SIGNER, "PKCS#7 の署名者情報が不正です。" },
            { ErrorCode.E_PKCS7_FORMAT, "PKCS#7 データを解析できません。" },
            { ErrorCode.E_PKCS7_NO_KEY, "受信者の秘密鍵が見つかりません。" },
            { ErrorCode.E_CERT_VALIDITY, "証明書の有効期間外です。" },
            { ErrorCode.E_CERT_SIGNATURE, "証明書の署名が不正です。" },
            { ErrorCode.E_CERT_CHAIN, "信頼点までの証明書パスが見つかりません。" },
        };
    }
}

namespace eSignature.Exception.kr
{
    internal static class Messages
    {
        /// <summary>
        /// Selected by the language code ko. Codes missing here fall back to the English table.
        /// </summary>
        internal static readonly Dictionary<int, string> Table = new Dictionary<int, string>
        {
            { ErrorCode.E_CRYPTO, "암호 처리에 실패했습니다." },
            { ErrorCode.E_ARGUMENT, "인수가 올바르지 않습니다." },
            { ErrorCode.E_NOT_SUPPORTED, "지원되지 않는 알고리즘 또는 저장 위치입니다." },
            { ErrorCode.E_STORE_OPEN, "인증서 저장소를 열 수 없습니다." },
            { ErrorCode.E_PKCS12, "PKCS#12 데이터를 읽을 수 없습니다 (암호 오류 또는 데이터 손상)." },
            { ErrorCode.E_CARD_NOT_FOUND, "IC 카드를 찾을 수 없습니다." },
            { ErrorCode.E_CARD_PIN, "IC 카드의 PIN이 틀립니다." },
            { ErrorCode.E_CERT_DATA, "인증서 데이터가 올바르지 않습니다." },
            { ErrorCode.E_NO_PRIVATE_KEY, "인증서에 개인 키가 없습니다." },
            { ErrorCode.E_NOT_INITIALIZED, "서명 엔진이 초기화되지 않았습니다." },
            { ErrorCode.E_PKCS7_SIGNATURE, "PKCS#7 서명이 올바르지 않습니다." },
            { ErrorCode.E_PKCS7_SIGNER, "PKCS#7 서명자 정보가 올바르지 않습니다." },
            { ErrorCode.E_PKCS7_FORMAT, "PKCS#7 데이터를 해석할 수 없습니다." },
            { ErrorCode.E_PKCS7_NO_KEY, "수신자의 개인 키를 찾을 수 없습니다." },
            { ErrorCode.E_CERT_VALIDITY, "인증서의 유효 기간이 아닙니다." },
            { ErrorCode.E_CERT_SIGNATURE, "인증서의 서명이 올바르지 않습니다." },
            { ErrorCode.E_CERT_CHAIN, "신뢰 기준점까지의 인증서 경로를 찾을 수 없습니다." },
        };
    }
}
