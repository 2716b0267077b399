/*
 * Extends SignedXml so that verification keys and certificates come from the signature's KeyInfo
 * clauses, with certificate public keys decoded by the eSiglib helpers rather than by the
 * framework. GetPublicKey walks KeyInfo with an enumerator kept in a field across calls.
 * GetPublicKeys and GetX509CertificatesData each make one fresh pass over KeyInfo, and
 * GetCertificateDataByKey matches a key against every certificate by comparing exported parameters
 * byte by byte. GetPublicKeyByCertData is the shared step that turns a certificate's raw bytes
 * into an RSA or DSA provider. Decoding failures are logged through MCESigTrace and raised as
 * ESigSignException, with a detail code that marks the step that failed.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Security;
using System.Security.Permissions;
using System.Security.Cryptography;
using System.Security.Cryptography.Xml;
using System.Security.Cryptography.X509Certificates;
using System.Xml;
using eSiglib;
using Microsoft.Win32;

namespace TelnoTia.ESig
{
	/// <summary>
	/// SignedXmlクラスの継承クラスです。 
	/// </summary>
	/// <remarks>
	/// 署名値を取り込む処理を追加しています。
	/// </remarks>
	public class ESigSignedXml : SignedXml
	{

		private static string m_className = "ESigSignedXml";

		/// <summary>
		/// Enumerator over KeyInfo that is shared between successive GetPublicKey calls; null means
		/// the next call starts a new walk from the first clause.
		/// </summary>
		private IEnumerator m_keyInfoEnum = null;

		#region コンストラクタ

		/// <summary>
		/// ESigSignedXml クラスの新しいインスタンスを初期化します。
		/// </summary>
		public ESigSignedXml()	
		{
		}

		/// <summary>
		/// 指定した XML 文書を使用して、ESigSignedXml クラスの新しいインスタンスを初期化します。
		/// </summary>
		/// <param name="document">
		/// 署名する XML 文書。
		/// </param>
		public ESigSignedXml(XmlDocument document) : base(document)
		{
		}

		/// <summary>
		/// Turns a 32-bit value into its shortest big-endian byte form. For example, 65537 gives
		/// remainders 1, 0, 1 with i ending at 3, and reversing them yields {0x01, 0x00, 0x01}.
		/// </summary>
		private static byte[] ConvertIntToByteArray(UInt32 dwInput)
		{
			string mName = "ConvertIntToByteArray";				// パフォーマンス測定時に設定
			MCESigTrace.trace(m_className, mName, 0,"enter");	// パフォーマンス測定時に設定

			System.UInt32	temp;
			System.Byte[]	wk;
			System.Int32	i		= 0;

			wk = new byte[4];
			// Zero would leave the loop with no bytes, so it is returned directly as a single zero
			// byte.
			if( dwInput == 0){
				return new byte[1];
			}

			temp = dwInput;
			// Peels off the lowest byte on each pass, least significant first; a UInt32 needs at
			// most 4 passes, which is why wk holds 4 bytes.
			while( temp > 0 ) {
				UInt32 surplus = temp % 256;
				wk[i] = (byte)surplus;
				temp = (temp - surplus) / 256;
				i++;
			}

			//wkの配列を逆順に直す。
			byte[] Num = new byte[i];
			// Reverses the bytes into the most-significant-first order that RSAParameters.Exponent
			// uses.
			for( int j = 0; j < i; j++ ) {
				Num[j] = wk[i - j - 1];
			}

			MCESigTrace.trace(m_className, mName, 0, "exit");		// パフォーマンス測定時に設定
			return Num;
		}

		#endregion
		#region GetPublicKey

		/// <summary>
		/// 署名に使用された公開鍵情報を返します。 
		/// </summary>
		/// <returns>
		/// 非対称アルゴリズムのインスタンス。
		/// </returns>
		/// <remarks>
		/// 公開鍵情報に証明書が含まれている場合は、証明書のみを参照し公開鍵を取得しています。
		/// </remarks>
		protected override AsymmetricAlgorithm GetPublicKey() 
		{
			const string mName = "GetPublicKey";				// パフォーマンス測定時に設定
			MCESigTrace.trace(m_className, mName, 0,"enter");			// パフォーマンス測定時に設定

			RSAKeyValue rsaKeyVal;
			DSAKeyValue dsaKeyVal;
			KeyInfoX509Data keyInfoX509Data;

			AsymmetricAlgorithm key = null;

			// Returns at the first RSAKeyValue or DSAKeyValue clause found; a certificate key is
			// used only when no such clause comes before it. The walk over KeyInfo goes on from
			// where the previous call stopped and starts over once it returns null, so the base
			// class's CheckSignature() tries each key once and then stops.
			if (m_keyInfoEnum == null)
			{
				// The enumerator is created only on the first call of a walk; later calls resume
				// after the clause that produced the previous key.
				m_keyInfoEnum = this.KeyInfo.GetEnumerator();
			}
			IEnumerator enKeyInfoClause = m_keyInfoEnum;
			while (enKeyInfoClause.MoveNext()) 
			{
				rsaKeyVal = enKeyInfoClause.Current as RSAKeyValue;
				if (rsaKeyVal != null) {
					MCESigTrace.trace(m_className, mName, 0, " By RSAKeyValue. exit");	// パフォーマンス測定時に設定
					return rsaKeyVal.Key;
				}
				dsaKeyVal = enKeyInfoClause.Current as DSAKeyValue;
				if (dsaKeyVal != null) {
					MCESigTrace.trace(m_className, mName, 0, " By DSAKeyValue. exit");	// パフォーマンス測定時に設定
					return dsaKeyVal.Key;
				}
				// For certificate clauses the first certificate that yields a key wins, but the
				// outer walk continues afterwards. A later X509Data clause therefore overwrites
				// key, and a later RSAKeyValue or DSAKeyValue clause returns its own key instead.
				keyInfoX509Data = enKeyInfoClause.Current as KeyInfoX509Data;
				if (keyInfoX509Data != null) {
					if (keyInfoX509Data.Certificates != null) 
					{
						foreach (X509Certificate certificate in keyInfoX509Data.Certificates)
						{
							key = this.GetPublicKeyByCertData(certificate);
							if (key != null)
							{
								break;
							}
						}
					}
				}

			}
			// A null result resets the walk. Example: with KeyInfo [RSAKeyValue, X509Data], call 1
			// returns the RSA key, call 2 resumes, takes the certificate key and exhausts the
			// enumerator, and call 3 finds no clause, returns null and clears the field.
			if (key == null)
			{
				m_keyInfoEnum = null;
			}
			MCESigTrace.trace(m_className, mName, 0, "exit");		// パフォーマンス測定時に設定
			return key;
		}

		/// <summary>
		/// 署名に使用されたすべての公開鍵情報を検索し、配列に格納します。
		/// </summary>
		/// <returns>
		/// 索引値が０から始まる非対称アルゴリズムのオブジェクトの配列
		/// </returns>
		/// <remarks>
		/// 公開鍵情報に証明書が含まれている場合は、証明書のみを参照し公開鍵を取得しています。
		/// </remarks>
		public AsymmetricAlgorithm[] GetPublicKeys() 
		{
			const string mName = "GetPublicKeys";				// パフォーマンス測定時に設定
			MCESigTrace.trace(m_className, mName, 0,"enter");			// パフォーマンス測定時に設定

			System.Collections.ArrayList	list = new ArrayList();

			RSAKeyValue rsaKeyVal;
			DSAKeyValue dsaKeyVal;
			KeyInfoX509Data keyInfoX509Data;

			// Uses its own enumerator, so it neither disturbs nor depends on the walk held in
			// m_keyInfoEnum.
			IEnumerator enKeyInfoClause = this.KeyInfo.GetEnumerator();
			while (enKeyInfoClause.MoveNext()) {
				rsaKeyVal = enKeyInfoClause.Current as RSAKeyValue;
				if (rsaKeyVal != null) {
					// Assumes the KeyValue key is an RSACryptoServiceProvider; any other RSA type
					// makes this cast throw.
					RSACryptoServiceProvider wkKey = (RSACryptoServiceProvider)rsaKeyVal.Key;										
					RSAParameters			 wkRSA = wkKey.ExportParameters( false );
					// Copies only the public parameters into a new provider opened with the
					// AES-capable RSA provider, keeping the source key's key number and container
					// name.
					RSACryptoServiceProvider key  = new RSACryptoServiceProvider( new CspParameters() {
							ProviderName = ESigXmlSignatureBase.MS_ENH_RSA_AES_PROV,
							ProviderType = ESigXmlSignatureBase.PROV_RSA_AES,
							KeyNumber = (int)wkKey.CspKeyContainerInfo.KeyNumber,
							KeyContainerName = wkKey.CspKeyContainerInfo.KeyContainerName	} );
					key.ImportParameters( wkRSA );

					list.Add(key);
					// Stops the whole walk at the first RSA KeyValue. Certificate keys gathered
					// from earlier clauses stay in the list, and later clauses are ignored.
					break;
				}
				dsaKeyVal = enKeyInfoClause.Current as DSAKeyValue;
				if (dsaKeyVal != null) {
					list.Add(dsaKeyVal.Key);
					// Same stop rule as for RSA: the first DSA KeyValue ends the walk.
					break;
				}
				keyInfoX509Data = enKeyInfoClause.Current as KeyInfoX509Data;
				if (keyInfoX509Data != null) {
					if (keyInfoX509Data.Certificates != null) 
					{
						foreach (X509Certificate certificate in keyInfoX509Data.Certificates)
						{
							// For a non-null certificate GetPublicKeyByCertData either returns a
							// key or throws, so this null check only filters out null entries.
							AsymmetricAlgorithm key = this.GetPublicKeyByCertData(certificate);
							if (key != null)
							{
								list.Add(key);
							}
						}
					}
				}

			}

			// Copies the list into a typed array in KeyInfo order; the array is empty when no key
			// was found.
			AsymmetricAlgorithm[] ret = new AsymmetricAlgorithm[list.Count];
			for (int i = 0; i < list.Count; i++)
			{
				ret[i] = (AsymmetricAlgorithm)list[i];
			}

			MCESigTrace.trace(m_className, mName, 0, "exit");		// パフォーマンス測定時に設定
			return ret;

		}
		#endregion

		/// <summary>
		/// 署名に使用された証明書情報すべてを検索し、配列に格納します 
		/// </summary>
		/// <returns>
		/// 索引値が０から始まる証明書情報を格納した配列
		/// </returns>
		public X509Certificate[] GetX509CertificatesData() 
		{
			const string mName = "GetX509CertificatesData";				// パフォーマンス測定時に設定
			MCESigTrace.trace(m_className, mName, 0,"enter");				// パフォーマンス測定時に設定

			System.Collections.ArrayList	list = new ArrayList();

			KeyInfoX509Data keyInfoX509Data;

			IEnumerator enKeyInfoClause = this.KeyInfo.GetEnumerator();
			while (enKeyInfoClause.MoveNext()) {
				// Only X509Data clauses are read, so certificates are collected from every such
				// clause in order and KeyValue clauses are skipped.
				keyInfoX509Data = enKeyInfoClause.Current as KeyInfoX509Data;
				if (keyInfoX509Data != null) {
					if (keyInfoX509Data.Certificates != null) 
					{
						foreach (X509Certificate certificate in keyInfoX509Data.Certificates)
						{
							list.Add(certificate);
						}
					}
				}
			}

			X509Certificate[] ret = new X509Certificate[list.Count];
			for (int i = 0; i < list.Count; i++)
			{
				ret[i] = (X509Certificate)list[i];
			}

			MCESigTrace.trace(m_className, mName, 0, "exit");		// パフォーマンス測定時に設定
			return ret;
		}

		/// <summary>
		/// 引数に与えられた公開鍵と一致する証明書情報を返します。
		/// </summary>
		/// <param name="key">公開鍵</param>
		/// <returns>
		/// 公開鍵情報に一致する証明書情報
		/// </returns>
		public X509Certificate GetCertificateDataByKey( AsymmetricAlgorithm key ) 
		{
			const string mName = "GetCertificateDataByKey";				// パフォーマンス測定時に設定
			MCESigTrace.trace(m_className, mName, 0,"enter");			// パフォーマンス測定時に設定
			// Certificates are tried in KeyInfo order, and the first one whose key matches is
			// returned.
			X509Certificate[] certificates = this.GetX509CertificatesData();
			// GetX509CertificatesData returns an empty array rather than null when KeyInfo has no
			// certificates.
			if( certificates == null || certificates.Length == 0 ) {
				return null;
			}

			for( int i = 0; i < certificates.Length; i++ ) {
				AsymmetricAlgorithm certKey = GetPublicKeyByCertData ( certificates[i] );
				if (certKey != null) {
					// RSACryptoServiceProvider reports "RSA-PKCS1-KeyEx" here and
					// DSACryptoServiceProvider reports null, which is how the two branches below
					// are chosen. The casts in each branch assume both keys are these provider
					// types.
					if(certKey.KeyExchangeAlgorithm == key.KeyExchangeAlgorithm) {
						if (certKey.KeyExchangeAlgorithm == "RSA-PKCS1-KeyEx") {
							//certKeyの値
							RSAParameters pRSA		= ((RSACryptoServiceProvider)certKey).ExportParameters( false );
							byte[] pRSAExponent		= pRSA.Exponent;
							byte[] pRSAModulus		= pRSA.Modulus;
							//keyの値
							RSAParameters wkRSA		= ((RSACryptoServiceProvider)key).ExportParameters( false );
							byte[] wkRSAExponent	= wkRSA.Exponent;
							byte[] wkRSAModulus		= wkRSA.Modulus;

							// Exponent and modulus must match in length first, then byte by byte,
							// exponent before modulus. For example, {1,0,1} against {1,0,1} passes
							// and the modulus is checked next.
							if( (pRSAExponent.Length == wkRSAExponent.Length) && (pRSAModulus.Length == wkRSAModulus.Length) ) {
								bool chk = true;
								for( int j = 0; j < pRSAExponent.Length; j++ ) {
									if( !pRSAExponent[j].Equals( wkRSAExponent[j] ) ) {
										chk = false;
										break;
									}
								}
								if( chk ) {
									for( int k = 0; k < pRSAModulus.Length; k++ ) {
										if( !pRSAModulus[k].Equals( wkRSAModulus[k] ) ) {
											chk = false;
											break;
										}
									}
									if( chk ) {
										return certificates[i];
									}
								}
							}
						}
						else if (certKey.KeyExchangeAlgorithm == null) {
							//certKeyの値						
							DSAParameters	pDSA	= ((DSACryptoServiceProvider)certKey).ExportParameters( false );
							byte[]			pDSAG	= pDSA.G;
							byte[]			pDSAJ	= pDSA.J;
							byte[]			pDSAP	= pDSA.P;
							byte[]			pDSAQ	= pDSA.Q;
							byte[]			pDSASeed= pDSA.Seed;
							byte[]			pDSAX	= pDSA.X;
							byte[]			pDSAY	= pDSA.Y;
							//keyの値
							DSAParameters	wkDSA	= ((DSACryptoServiceProvider)key).ExportParameters( false );
							byte[]			wkDSAG	= wkDSA.G;
							byte[]			wkDSAJ	= wkDSA.J;
							byte[]			wkDSAP	= wkDSA.P;
							byte[]			wkDSAQ	= wkDSA.Q;
							byte[]			wkDSASeed= wkDSA.Seed;
							byte[]			wkDSAX	= wkDSA.X;
							byte[]			wkDSAY	= wkDSA.Y;

							bool chk = true;
							// Each DSA parameter is compared only when the certificate key's array
							// is non-null, and indexing follows its length. A mismatch uses
							// continue to move on to the next certificate.
							if( pDSAG != null ) {
								for( int i1 = 0; i1 < pDSAG.Length; i1++ ) {
									if( !pDSAG[i1].Equals( wkDSAG[i1] ) ) {
										chk = false;
										break;
									}
								}
								if( !chk ) {
									continue;
								}
							}

							if( pDSAJ != null ) {
								for( int i2 = 0; i2 < pDSAJ.Length; i2++ ) {
									if( !pDSAJ[i2].Equals( wkDSAJ[i2] ) ) {
										chk = false;
										break;
									}
								}
								if( !chk ) {
									continue;
								}
							}
							if( pDSAP != null ) {
								for( int i3 = 0; i3 < pDSAP.Length; i3++ ) {
									if( !pDSAP[i3].Equals( wkDSAP[i3] ) ) {
										chk = false;
										break;
									}
								}
								if( !chk ) {
									continue;
								}
							}
							if( pDSAQ != null ) {
								for( int i4 = 0; i4 < pDSAQ.Length; i4++ ) {
									if( !pDSAQ[i4].Equals( wkDSAQ[i4] ) ) {
										chk = false;
										break;
									}
								}
								if( !chk ) {
									continue;
								}
							}
							if( pDSASeed != null ) {
								for( int i5 = 0; i5 < pDSASeed.Length; i5++ ) {
									if( !pDSASeed[i5].Equals( wkDSASeed[i5] ) ) {
										chk = false;
										break;
									}
								}
								if( !chk ) {
									continue;
								}
							}
							// ExportParameters(false) leaves the private value X null, so this
							// check is normally skipped.
							if( pDSAX != null ) {
								for( int i6 = 0; i6 < pDSAX.Length; i6++ ) {
									if( !pDSAX[i6].Equals( wkDSAX[i6] ) ) {
										chk = false;
										break;
									}
								}
								if( !chk ) {
									continue;
								}
							}
							if( pDSAY != null ) {
								for( int i7 = 0; i7 < pDSAY.Length; i7++ ) {
									if( !pDSAY[i7].Equals( wkDSAY[i7] ) ) {
										chk = false;
										break;
									}
								}
								if( !chk ) {
									continue;
								}
							}

							return certificates[i];
						}
						else {
							// Any key type other than RSA or DSA ends the whole search with an
							// exception instead of skipping that certificate.
							long	 lEM = MCESigException.SIG_OTHER;
							string	 sEM = "An internal error occurred.";
							MCESigTrace.error(m_className,mName,1,sEM );
							throw new ESigSignException( lEM, sEM, 1L );
						}
					}
				}
			}

			MCESigTrace.trace(m_className, mName, 0, "exit");		// パフォーマンス測定時に設定
			return null;
		}

		/// <summary>
		/// 証明書情報から公開鍵を抽出する。 
		/// </summary>
		/// <param name="cert">データ形式</param>
		/// <remarks>
		/// 証明書情報から公開鍵情報を抽出します。
		/// </remarks>
		/// <returns>
		/// 証明書情報から公開鍵を抽出する。 
		/// </returns>
		private AsymmetricAlgorithm GetPublicKeyByCertData(X509Certificate cert)
		{
			const string mName = "GetPublicKeyByCertData";			// パフォーマンス測定時に設定
			MCESigTrace.trace(m_className, mName, 0,"enter");		// パフォーマンス測定時に設定

			long	lEM				= 0;
			string	sEM				= "";
			AsymmetricAlgorithm pKey = null;

			// A null certificate produces no key, and the method returns null.
			if (cert != null)
			{

				// 公開鍵を取得するためのフィールド
				MCESigCertGetKey getKey		   = new MCESigCertGetKey();
				MCESigData       certBlob		   = new MCESigData();
				// The DER-encoded certificate bytes are wrapped for the helper.
				certBlob.setData( cert.GetRawCertData(), cert.GetRawCertData().Length );

				MCESigData			publicKey		   = null;
				IntPtr				isDsa		   = System.IntPtr.Zero;

				//公開鍵BLOBを取り出す
				int ret = getKey.publicKeyBlobFromCertificateRawData( certBlob, ref publicKey, ref isDsa );
				// A zero return means failure. A non-zero status supplies the helper's own code
				// and message; otherwise a fixed code is raised with the message that status was
				// zero.
				if( ret == 0 ) {
					if( getKey.getStatus() != 0 ) {
						lEM = getKey.getErrCode();
						sEM = getKey.getErrMessage();
						MCESigTrace.error(m_className, mName, 1, sEM );
						throw new ESigSignException( lEM, sEM, 1 );
					}
					else {
						lEM = 1879052316L;
						sEM = "Result is false, but status is zero.";
						MCESigTrace.error(m_className, mName, 2, sEM );
						throw new ESigSignException( lEM, sEM, 2 );		
					}
				}

				// 公開鍵BLOBを展開する
				IntPtr			exponent		   = IntPtr.Zero;
				MCESigData		modulus			   = null;
				MCESigData		bsP				   = null;
				MCESigData		bsQ				   = null;
				MCESigData		bsG				   = null;
				MCESigData		bsY				   = null;
				MCESigData		bsJ				   = null;
				MCESigData		bsSeed			   = null;

				IntPtr			ptrAlgorithm	   = IntPtr.Zero;

				int num = 0;
				// Only a flag value of 1 selects the DSA form of the blob; any other value is
				// treated as RSA.
				if (isDsa.ToInt32() == 1){
					num = getKey.importPublicKeyBlob( publicKey, ref bsP, ref bsQ, ref bsG, ref bsY, ref bsJ, ref bsSeed, ref ptrAlgorithm );
				}
				else{
					// For RSA, the exponent comes back as a pointer-sized integer and the modulus
					// comes back as a data object.
					num = getKey.importPublicKeyBlob( publicKey, ref exponent, ref modulus );
				}

				if( num == 0 ) {
					if( getKey.getStatus() != 0 ) {
						lEM = getKey.getErrCode();
						sEM = getKey.getErrMessage();
						MCESigTrace.error(m_className, mName, 3, sEM );
						throw new ESigSignException( lEM, sEM, 3 );
					}
					else {
						lEM = 1879052316L;
						sEM = "Result is false, but status is zero.";
						MCESigTrace.error(m_className, mName, 4, sEM );
						throw new ESigSignException( lEM, sEM, 4 );
					}
				}

				if (isDsa.ToInt32() == 1){

					DSACryptoServiceProvider dsa = null;
					try	{
						dsa = new DSACryptoServiceProvider();
					} catch( CryptographicException e )	{
						lEM = 1879052316L;
						sEM = "CryptographicException:" + e.Message;
						MCESigTrace.error(m_className, mName, 5, sEM );
						throw new ESigSignException( lEM, sEM, 5 );
					}

					// 公開鍵BLOB構造体へ保存
					DSAParameters		dsaKeyInfo = new DSAParameters();
					// Only P, Q, G and Y from the unpacked blob are placed into the DSA
					// parameters.
					byte[] bsPData = new byte[bsP.getSize()];
					bsP.getData( bsPData );
					dsaKeyInfo.P = bsPData;
					byte[] bsQData = new byte[bsQ.getSize()];
					bsQ.getData( bsQData );
					dsaKeyInfo.Q = bsQData;
					byte[] bsGData = new byte[bsG.getSize()];
					bsG.getData( bsGData );
					dsaKeyInfo.G = bsGData;
					byte[] bsYData = new byte[bsY.getSize()];
					bsY.getData( bsYData );
					dsaKeyInfo.Y = bsYData;

					//展開した公開鍵BLOBの読み込み
					try {
						dsa.ImportParameters( dsaKeyInfo );
					} catch( CryptographicException e ) {
						lEM = 1879052316L;
						sEM  = "CryptographicException:" + e.Message;
						MCESigTrace.error(m_className, mName, 6, sEM );
						throw new ESigSignException( lEM, sEM, 6 );		
					}
					pKey = dsa;

				}
				else {

					RSACryptoServiceProvider rsa = null;
					try	{
						rsa = new RSACryptoServiceProvider();
					} catch( CryptographicException e )	{
						lEM = 1879052316L;
						sEM = "CryptographicException:" + e.Message;
						MCESigTrace.error(m_className, mName, 6, sEM );
						throw new ESigSignException( lEM, sEM, 6 );
					}
				
					// 公開鍵BLOB構造体へ保存
					RSAParameters		rsaKeyInfo = new RSAParameters();
					// The pointer-sized exponent is narrowed to 32 bits and converted to
					// big-endian bytes. For example, 65537 becomes {0x01, 0x00, 0x01}.
					uint exponentValue = (uint)exponent.ToInt32();
					rsaKeyInfo.Exponent = ConvertIntToByteArray( exponentValue );
					byte[] modulusBytes = new byte[modulus.getSize()];
					modulus.getData( modulusBytes );
					rsaKeyInfo.Modulus = modulusBytes;

					//展開した公開鍵BLOBの読み込み
					try {
						// Importing replaces the provider's key with the certificate's public key,
						// so the returned provider can verify but cannot sign.
						rsa.ImportParameters( rsaKeyInfo );
					} catch( CryptographicException e ) {
						lEM = 1879052316L;
						sEM  = "CryptographicException:" + e.Message;
						MCESigTrace.error(m_className, mName, 7, sEM );
						throw new ESigSignException( lEM, sEM, 7 );		
					}
					
					pKey = rsa;
				}
			}
			MCESigTrace.trace(m_className, mName, 0, "exit");		// パフォーマンス測定時に設定
			return pKey;
		}
	}
}
