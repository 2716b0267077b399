/*
 * Carries the settings that travel with a certificate: where it is kept, an optional password and
 * byte buffer, an initialization flag, a MCESignatureX instance, the owner category from
 * ESigCertCond, and the PKI back end, which defaults to MSCRYPTO.
 */
using eSiglib;

namespace TelnoTia.ESig
{
    public class ESigCApiExecInfo
    {
        public enum ESIG_CERT_PLACE
        {
            STORE = 0,
            ICCARD = 1,
            ICCARD_JPKI = 2,
            PKCS12 = 3,
            ICCARD_MYNUMBER = 4
        };

        public ESIG_CERT_PLACE certPlace;
        public string password;
        public byte[] data;
        public bool initStatus = false;
        public MCESignatureX eSigX;
        public ESigCertCond.OWNER owner;

        public enum ESIG_PKI
        {
            SMEE,
            MSCRYPTO
        };
        public ESIG_PKI pki = ESIG_PKI.MSCRYPTO;
    }
}
