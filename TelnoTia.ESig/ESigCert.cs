/*
 * Wraps an X509 certificate built from its raw bytes and pairs it with the native MCESigCert it
 * came from. Assigning MCESigCert copies the key container name, provider name and type, key spec
 * and machine-keyset flag into fields. The Get methods then return those cached copies without
 * calling the native object again. ESigCertList.GetCert builds instances and then sets MCESigCert,
 * CApiExecInfo and IsJPKI, in that order. The two date overrides reparse the base class strings
 * and shift them back nine hours before formatting them again.
 */
using System;
using System.Security.Permissions;
using eSiglib;
using System.Security.Cryptography.X509Certificates;

namespace TelnoTia.ESig
{
    using DateTime = System.DateTime;
    using CultureInfo = System.Globalization.CultureInfo;
    using TimeZoneInfo = System.TimeZoneInfo;
    using Exception = System.Exception;

    [FileIOPermissionAttribute(SecurityAction.Demand)]
    public class ESigCert : System.Security.Cryptography.X509Certificates.X509Certificate
    {
        private MCESigCert m_certObj;
        private string m_keyContainerName;
        private string m_providerName;
        /// <summary>
        /// Stay at -1 until a non-null MCESigCert is assigned, so -1 means these values were never
        /// filled in.
        /// </summary>
        private int m_providerType = -1;
        private int m_keySpec = -1;
        private bool m_isMachineKeyset = false;
        private ESigCApiExecInfo m_execInfo;
        private static string m_className = "ESigCert";
        private bool m_JPKIFlg = false;

        /// <summary>
        /// Only the base class parses the bytes; the native object and settings are attached
        /// afterwards through the properties.
        /// </summary>
        internal ESigCert(byte[] data)
            : base(data)
        {
            string funcName = "ESigCert";
            MCESigTrace.trace(m_className, funcName, 0, "");
        }

        public MCESigCert MCESigCert
        {
            get { return m_certObj; }
            // The copy happens only here, so assigning a different native object is how the cached
            // key details get refreshed; assigning null only drops the reference, and the cached
            // fields keep their previous values.
            set
            {
                m_certObj = value;
                if (m_certObj != null)
                {
                    m_keyContainerName = m_certObj.getKeyContainerName();
                    m_providerName = m_certObj.getProviderName();
                    m_providerType = m_certObj.getProviderType();
                    m_keySpec = m_certObj.getKeySpec();
                    if (m_certObj.getIsMachineKeyset() == 1)
                    {
                        m_isMachineKeyset = true;
                    }
                }
            }
        }

        public ESigCApiExecInfo CApiExecInfo
        {
            get { return m_execInfo; }
            set { m_execInfo = value; }
        }

        public string GetKeyContainerName()
        {
            string funcName = "GetKeyContainerName";
            MCESigTrace.trace(m_className, funcName, 0, "");
            return m_keyContainerName;
        }
        public string GetProviderName()
        {
            string funcName = "GetProviderName";
            MCESigTrace.trace(m_className, funcName, 0, "");
            return m_providerName;
        }
        public int GetProviderType()
        {
            string funcName = "GetProviderType";
            MCESigTrace.trace(m_className, funcName, 0, "");
            return m_providerType;
        }
        public int GetKeySpec()
        {
            string funcName = "GetKeySpec";
            MCESigTrace.trace(m_className, funcName, 0, "");
            return m_keySpec;
        }
        public bool IsMachineKeyset()
        {
            string funcName = "IsMachineKeyset";
            MCESigTrace.trace(m_className, funcName, 0, "enter");
            return m_isMachineKeyset;
        }
        public bool IsJPKI
        {
            get { return m_JPKIFlg; }
            set { m_JPKIFlg = value; }
        }

        //有効期間
        public override string GetEffectiveDateString()
        {
            // Parses the base string with the current culture, subtracts nine hours and formats
            // again with the current culture. A value showing 9:00:00 comes back as 0:00:00 on the
            // same day, and 3:00:00 comes back as 18:00:00 on the previous day. A string that does
            // not parse throws FormatException out of this method.
            string funcName = "GetEffectiveDateString";
            //base
            string date = base.GetEffectiveDateString();
            MCESigTrace.trace(m_className, funcName, 0, "変換前：" + date);

            //調整
            DateTime dt = DateTime.Parse(date);
            dt = dt.AddHours(-9);
            string retdate = dt.ToString();
            MCESigTrace.trace(m_className, funcName, 0, "変換後：" + retdate);

            return retdate;
        }

        //有効期限
        public override string GetExpirationDateString()
        {
            string funcName = "GetExpirationDateString";
            MCESigTrace.trace(m_className, funcName, 0, "enter");
            //base
            string date = base.GetExpirationDateString();
            MCESigTrace.trace(m_className, funcName, 0, "変換前：" + date);

            // Tries three parses in turn, tracing each failure before the next one: the current
            // culture, then the ja-JP culture, then the exact pattern yyyy MM dd H:mm:ss with
            // ja-JP. If the last one also fails, its FormatException leaves the method.
            DateTime dt;
            try
            {
                //　標準かも
                MCESigTrace.trace(m_className, funcName, 0, "call DateTime.Parse(string)");
                dt = DateTime.Parse(date);
            }
            catch (Exception e1)
            {
                MCESigTrace.trace(m_className, funcName, 0, e1.ToString());
                MCESigTrace.trace(m_className, funcName, 0, "call new CultureInfo(string, bool)");
                // Passing false makes the culture ignore user overrides from the system settings,
                // so the ja-JP patterns stay fixed.
                CultureInfo ci = new System.Globalization.CultureInfo("ja-JP", false);

                try
                {

                    MCESigTrace.trace(m_className, funcName, 0, "call DateTime.Parse(string, CaltureInfo)");
                    //IOSを受信する場合の書式(My)
                    dt = DateTime.Parse(date, ci);
                }
                catch (Exception e2)
                {
                    MCESigTrace.trace(m_className, funcName, 0, e2.ToString());
                    MCESigTrace.trace(m_className, funcName, 0,
                                      "call DateTime.ParseExact(string, string, CaltureInfo)");
                    //IOSを発行する場合の書式(CA)
                    dt = DateTime.ParseExact(date, "yyyy MM dd H:mm:ss", ci);
                }


            }
            // Applies the same nine-hour shift as GetEffectiveDateString to whichever parse
            // succeeded.
            dt = dt.AddHours(-9);
            string retdate = dt.ToString();
            MCESigTrace.trace(m_className, funcName, 0, "変換後：" + retdate);
            MCESigTrace.trace(m_className, funcName, 0, "exit");
            return retdate;
        }


    }
}
