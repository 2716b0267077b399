/*
 * Checks a certificate through an eSiglib signature object by wrapping the bytes in a data holder,
 * passing them with the verify options, and turning the numeric result into a bool.
 */
using System;

namespace TelnoTia.ESig
{
	public class ESigVerifyCert
	{
		private String m_className = "ESigVerifyCert";

		public ESigVerifyCert ()
		{
			eSiglib.MCESigTrace.trace (this.m_className, this.m_className, 0, "");
		}

		/// <summary>
		/// Cert validation
		/// return value
		/// true :valid certificate
		/// false:invalid certificate
		/// </summary>
		public bool VerifyCert(eSiglib.MCESignatureX mcESigX, byte[] cert, eSiglib.MCESigVerifyOption vOption, out long errCode)
		{
			String name = "VerifyCert";

			eSiglib.MCESigTrace.trace (this.m_className, name, 0, "enter");

			if ((object)mcESigX == null) {
				// A null signature object returns false with this code, skipping the exit trace.
				errCode = 0x70000001L;
				eSiglib.MCESigTrace.error (this.m_className, name, 1, "<Error Code = " + errCode.ToString () + "> MCESignatureX paremeter is null.");

				return false;
			}

			errCode = 0;
			eSiglib.MCESigData mcData = new eSiglib.MCESigData ();
			
			// Null or empty bytes leave mcData unset, but it is still passed on.
			if (cert != null && cert.Length > 0){
				mcData.setData (cert, cert.Length);
			}

			bool isValid = true;
			// Only a result of 0 means invalid, and errCode stays 0 either way.
			if (mcESigX.verifyCert (mcData, vOption) == 0) {
				isValid = false;
			}
		
			eSiglib.MCESigTrace.trace (this.m_className, name, 0, "exit");

			return isValid;
		}
	}
}
