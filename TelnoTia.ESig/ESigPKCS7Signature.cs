using eSiglib;

namespace TelnoTia.ESig {
	/// <summary>
	/// This class provides functions to perform PKCS#7 signature.
	/// </summary>
	public class ESigPKCS7Signature {
		/// <summary>
		/// Constructs a new class instance.
		/// </summary>
		public ESigPKCS7Signature() {
		}
		
		/// <summary>
        /// Generates a PKCS#7 Signature.
        /// </summary>
        /// <param name="mcESigX">
        /// MCESignatureX object.
        /// </param>
        /// <param name="pkcs7Info">
        /// A PKCS7 information object.
        /// </param>
        /// <returns>
        /// MCESigData object if the function is successful.
        /// Returns null object if the function fails.
        /// </returns>
        public MCESigData SignPKCS7(MCESignatureX mcESigX, MCESigPKCS7Info pkcs7Info, out long errCode) {
	    	string methodName = "SignPKCS7";
	    	MCESigTrace.trace(m_className, methodName, 0, "enter");
	    	errCode = 0;
            
		    // Without a signing engine there is nothing to delegate to, so the call fails fast
		    // with the internal-error code and no exit trace is written.
		    if (mcESigX == null) {
				errCode = 0x70000001L;
        		MCESigTrace.error(m_className, methodName, 0, "MCESignatureX parameter is null");
				
				return null;
		    }
		    
		    // A null pkcs7Info is not checked here; it is passed to the engine as is, and errCode
		    // stays 0 whatever the engine returns.
		    MCESigData retESigData = mcESigX.signPKCS7(pkcs7Info);
		    
	    	MCESigTrace.trace(m_className, methodName, 0, "exit");
		    
		    return retESigData;
	    }
	    
	    /// <summary>
        /// Verifies an attached PKCS#7 signature's integrity and returns the original document associated with the signature.
        /// </summary>
        /// <param name="mcESigX">
        /// MCESignatureX object.
        /// </param>
        /// <param name="signedData">
        /// MCESigData object signed by SignPKCS7.
        /// </param>
        /// <returns>
        /// Original document information object if the function is successful.
        /// Returns null object if the function fails.
        /// </returns>
        public MCESigPKCS7Info VerifyPKCS7(MCESignatureX mcESigX, MCESigData signedData, out long errCode) {
	    	string methodName = "VerifyPKCS7";
	    	MCESigTrace.trace(m_className, methodName, 0, "enter");
	    	errCode = 0;
            
		    // Same guard and error code as SignPKCS7, so callers can treat both methods alike when
		    // the engine is absent.
		    if (mcESigX == null) {
				errCode = 0x70000001L;
        		MCESigTrace.error(m_className, methodName, 0, "MCESignatureX parameter is null");

		    	return null;
		    }

		    // Only the engine is checked; signedData goes through unchecked, and a null result
		    // from verification still leaves errCode at 0.
		    MCESigPKCS7Info writtenData = mcESigX.verifyPKCS7(signedData);
		    
	    	MCESigTrace.trace(m_className, methodName, 0, "exit");
	    	
		    return writtenData;
	    }
		
		/// <summary>
		/// Static so both methods tag their trace lines with one class name.
		/// </summary>
		private static string m_className = "ESigPKCS7Signature";
	}
}
