namespace TelnoTia.ESig
{
    /// <summary>
    /// Class for Getting Certificate List
    /// </summary>
    public class ESigGetCert
    {
        private string m_className = "ESigGetCert";
        /// <summary>
        /// Constructor
        /// </summary>
        public ESigGetCert()
        {
            //Trace
            eSiglib.MCESigTrace.trace(m_className, m_className, eSiglib.MCESigTrace.ARG, "");
        }
        /// <summary>
        /// Get certificate List
        /// </summary>
        /// <param name="mcESigX">MCESignatureX object</param>
        /// <param name="certCond">MCESigCertCond class</param>
        /// <param name="errCode">Error Code</param>
        /// <returns>Certificate list object</returns>
        public eSiglib.MCESigCertList GetCertList(eSiglib.MCESignatureX mcESigX, eSiglib.MCESigCertCond certCond, out long errCode)
        {
            string methodName = "GetCertList";
            //Trace
            eSiglib.MCESigTrace.trace(m_className, methodName, eSiglib.MCESigTrace.ARG, "enter");

            //Check
            if (mcESigX == null)
            {
                // Only a null mcESigX gets this code; certCond is passed through unchecked, so any
                // fault there comes from getCertList itself.
                errCode = 0x70000001L;
                eSiglib.MCESigTrace.error(m_className, methodName, eSiglib.MCESigTrace.ERR, "<Error Code = " + errCode.ToString() + "> MCESignatureX parameter is null.");
                // Callers must test errCode, not only the null return, since getCertList may also
                // return null while errCode stays 0.
                return null;
            }

            //Main
            errCode = 0;
            // errCode is set to 0 before this call, so it reports only the null check, never the
            // outcome of getCertList.
            eSiglib.MCESigCertList certlist = mcESigX.getCertList(certCond);

            //Trace
            eSiglib.MCESigTrace.trace(m_className, methodName, eSiglib.MCESigTrace.ARG, "exit");
            return certlist;
        }
        /// <summary>
        /// Free certificate List
        /// </summary>
        /// <param name="mcESigX">MCESignatureX object</param>
        /// <param name="certList">Free target certificate list</param>
        /// <param name="errCode">Error Code</param>
        public void FreeCertList(eSiglib.MCESignatureX mcESigX, eSiglib.MCESigCertList certList, out long errCode)
        {
            string methodName = "FreeCertList";
            //Trace
            eSiglib.MCESigTrace.trace(m_className, methodName, eSiglib.MCESigTrace.ARG, "enter");
            //Check
            if (mcESigX == null)
            {
                // The same code as in GetCertList, so callers can handle a missing MCESignatureX
                // alike in both methods.
                errCode = 0x70000001L;
                eSiglib.MCESigTrace.error(m_className, methodName, eSiglib.MCESigTrace.ERR, "<Error Code = " + errCode.ToString() + "> MCESignatureX parameter is null.");
                return;
            }

            //Main
            errCode = 0;
            // certList goes through unchecked, and errCode is already 0 whatever freeCertList does
            // with it.
            mcESigX.freeCertList(certList);

            //Trace
            eSiglib.MCESigTrace.trace(m_className, methodName, eSiglib.MCESigTrace.ARG, "exit");
            return;
        }
    }
}
