/*
 * Wraps a native MCESigCertList and turns its entries into ESigCert objects on request. The list's
 * CApiExecInfo and IsJPKI values are copied onto every certificate GetCert creates. Certificates
 * taken before those values change keep the earlier ones.
 */
using System.Security.Permissions;
using eSiglib;

namespace TelnoTia.ESig
{
    [FileIOPermissionAttribute(SecurityAction.Demand)]
    public class ESigCertList
    {
        private MCESigCertList m_certListObj;
        private static string m_className = "ESigCertList";
        private ESigCApiExecInfo m_execInfo;
        private bool m_JPKIFlg = false;

        internal ESigCertList()
        {
            string funcName = "ESigCertList";
            MCESigTrace.trace(m_className, funcName, 0, "");
        }

        internal MCESigCertList CertListObj
        {
            get { return m_certListObj; }
            set { m_certListObj = value; }
        }

        /// <summary>
        /// Reads the count from the native list on each access; CertListObj must be set first, or
        /// this throws NullReferenceException.
        /// </summary>
        public int Count
        {
            get { return m_certListObj.getNum(); }
        }

        internal ESigCApiExecInfo CApiExecInfo
        {
            get { return m_execInfo; }
            set { m_execInfo = value; }
        }

        /// <summary>
        /// Returns null when the native list gives no entry for the index or the entry has no data.
        /// Otherwise it copies the native bytes into a new array sized by getSize and builds a
        /// fresh ESigCert on every call.
        /// </summary>
        public ESigCert GetCert(int index)
        {
            string funcName = "GetCert";
            MCESigTrace.trace(m_className, funcName, 0, "enter");
            ESigCert ret = null;
            MCESigCert certObj = m_certListObj.getCert(index);
            if (certObj != null)
            {
                MCESigData data = certObj.getData();
                if (data != null)
                {
                    byte[] bData = new byte[data.getSize()];
                    data.getData(bData);
                    ret = new ESigCert(bData);
                    // Set after construction, because assigning MCESigCert is what fills the
                    // certificate's cached key details.
                    ret.MCESigCert = certObj;
                    ret.CApiExecInfo = this.CApiExecInfo;
                    ret.IsJPKI = this.IsJPKI;
                }
            }
            MCESigTrace.trace(m_className, funcName, 0, "exit");
            return ret;          
        }

        public bool IsJPKI
        {
            get { return m_JPKIFlg; }
            set { m_JPKIFlg = value; }
        }
    }
}
