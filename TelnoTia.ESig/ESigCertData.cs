using System;
using System.Xml;
using System.Xml.Serialization;
using System.Security;
using System.Security.Permissions;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using eSiglib;

namespace TelnoTia.ESig
{
	/// <summary>
	/// 電子署名を行うために必要な証明書情報を保持するクラスです。 
	/// このクラスは、ESigXmlSignature クラスを使用して、XML 文書に電子署名を挿入するときに使用します。
	/// </summary>
	/// <remarks>
	/// このクラスは、X509Certificate クラスから派生し、鍵コンテナー名などの情報を保持します。
	/// </remarks>
	[FileIOPermissionAttribute( SecurityAction.Demand )]
		
	public class ESigCertData:X509Certificate 
	{
		#region メンバー
		private static string m_className = "ESigCertData";
		/// <summary>
		/// Compared by value against the result of GetKeyAlgorithm, so this must stay the exact
		/// dotted OID string with no prefix or spaces.
		/// </summary>
		private static string OID_RSA = "1.2.840.113549.1.1.1";
		private static string OID_DSA = "1.2.840.10040.4.1";
		private string	m_keyContainerName			= null;
		private string	m_providerName				= null;
		/// <summary>
		/// -1 marks the value as unset; it is copied unchanged into CspParameters.ProviderType by
		/// GetSigningKey.
		/// </summary>
		private int		m_providerType				= -1;
		/// <summary>
		/// -1 marks the value as unset; it is copied unchanged into CspParameters.KeyNumber by
		/// GetSigningKey.
		/// </summary>
		private int		m_keySpec					= -1;
		private bool	m_isMachineKeyset 			= false;
		private bool	m_JPKIFlg					= false;
		private MCESigCert m_certObj				= null;
		private MCESignatureX  m_eSig				= null;
		#endregion

		// #コンストラクタ #

		/// <summary>
		/// エンコードされた証明書情報を指定して、ESigCertData クラスの新しいインスタンスを初期化します。
		/// </summary>
		/// <param name="data">
		/// エンコードされた証明書情報。
		/// </param>
		public ESigCertData(byte[] data) : base(data) 
		{
			string mName = "ESigCertData";			// パフォーマンス測定時に設定
			MCESigTrace.trace(m_className, mName);	// パフォーマンス測定時に設定

		}

		// #プロパティ #

		/// <summary>
		/// 鍵コンテナーの名前を取得または設定します。
		/// </summary>
		/// <value>
		/// 鍵コンテナーの名前。
		/// </value>
		/// <remarks>
		/// このクラスのインスタンスを作成するとき、このプロパティの初期値は NULL に設定されます。
		/// </remarks>
		public string KeyContainerName
		{
			set { this.m_keyContainerName = value; }
			get { return this.m_keyContainerName; }
		}
		
		/// <summary>
		/// プロバイダー名を取得または設定します。
		/// </summary>
		/// <value>
		/// プロバイダー名。
		/// </value>
		/// <remarks>
		/// このクラスのインスタンスを作成するとき、このプロパティの初期値は NULL に設定されます。
		/// </remarks>
		public string ProviderName
		{
			set { this.m_providerName = value; }
			get { return this.m_providerName; }
		}

		/// <summary>
		/// プロバイダーの種類を取得または設定します。
		/// </summary>
		/// <value>
		/// プロバイダーの種類を示す数値。
		/// </value>
		/// <remarks>
		/// 0 〜 24 の値で任意の CAPI プロバイダーの種類を設定します。 0 は、非 CAPI を使用した送信者が鍵の交換を行うために使用します。
		/// このクラスのインスタンスを作成するとき、このプロパティの初期値は -1 に設定されます。
		/// </remarks>
		public int ProviderType
		{
			set { this.m_providerType = value; }
			get { return this.m_providerType; }
		}

		/// <summary>
		/// 鍵のタイプを示す鍵仕様を取得または設定します。
		/// </summary>
		/// <value>
		/// 鍵のタイプを示す鍵仕様。
		/// </value>
		/// <remarks>
		/// このクラスのインスタンスを作成するとき、このプロパティの初期値は -1 に設定されます。
		/// </remarks>
		public int KeySpec
		{
			set { this.m_keySpec = value; }
			get { return this.m_keySpec; }
		}

		/// <summary>
		/// キーセットを取得または設定します。
		/// </summary>
		/// <value>
		/// ローカルコンピュータに格納する場合はtrue、カレントユーザに格納する場合はfalseを設定します。
		/// </value>
		/// <remarks>
		/// ローカルコンピュータにキーセットまたはロケーカルコンピュータに生成された鍵が格納される場合はtrueを設定します。
		/// このクラスのインスタンスを作成するとき、このプロパティの初期値は false に設定されます。
		/// </remarks>
		public bool IsMachineKeyset
		{
			set { this.m_isMachineKeyset = value; }
			get { return this.m_isMachineKeyset; }
		}

		/// <summary>
		/// HSMフラグを取得または設定します。
		/// </summary>
		/// <value>
		/// 鍵がHSMなデバイス格納されている場合はtrueを設定します。
		/// </value>
		/// <remarks>
		/// 鍵がHSMなデバイス格納されている場合はtrueを設定します。
		/// このクラスのインスタンスを作成するとき、このプロパティの初期値は false に設定されます。
		/// </remarks>
		public bool IsJPKI
		{
			set { this.m_JPKIFlg = value; }
			get { return this.m_JPKIFlg; }
		}

		/// <summary>
		/// 署名実行結果情報を取得または設定します。
		/// </summary>
		/// <value>
		/// 署名実行結果情報。
		/// </value>
		public MCESignatureX ExecInf
		{
			set { this.m_eSig = value; }
			get { return this.m_eSig; }
		}

		/// <summary>
		/// 証明書情報を取得または設定します。
		/// </summary>
		/// <value>
		/// 証明書情報。
		/// </value>
		public MCESigCert MCESigCert
		{
			set { this.m_certObj = value; }
			get { return this.m_certObj; }
		}
		


		// #メソッド #

		/// <summary>
		/// 署名検証で使用するアルゴリズム (RSA もしくは DSA) に応じてAsymmetricAlgorithmインスタンスを生成します。
		/// </summary>
		/// <returns>
		/// AsymmetricAlgorithmインスタンス。
		/// </returns>
		/// <remarks>
		/// アルゴリズム (RSA もしくは DSA) は、X509DataのKeyValueから取得します。
		/// </remarks>
		public	 AsymmetricAlgorithm	GetSigningKey()
		{	//OID=1.2.840.113549.1.1.1:RSA , OID=1.2.840.10040.4.1:DSA
			const string mName = "GetSigningKey";
			MCESigTrace.trace(m_className, mName, 0,"enter");															// パフォーマンス測定時に設定
			AsymmetricAlgorithm pretKey = null;
			MCESigTrace.trace(m_className,mName,0,"CSP Parameters setting.");
			// The container name, provider and key number locate an existing key pair, so these
			// properties must be set before the call.
			CspParameters csp = new CspParameters();
			csp.KeyContainerName = this.KeyContainerName;
			csp.ProviderName = this.ProviderName;
			csp.ProviderType = this.ProviderType;
			csp.KeyNumber = this.KeySpec;
			
			if( this.IsMachineKeyset )	{
				// Flags is assigned outright rather than OR-ed, so any other flags on csp are
				// replaced by the machine store flag.
				csp.Flags = CspProviderFlags.UseMachineKeyStore;
			}
			// GetKeyAlgorithm is called again for the DSA test, so both calls must return the same
			// string.
			if(	GetKeyAlgorithm()	== ESigCertData.OID_RSA ) {
				/////////////////////////////////////////////////////////////////
				//	RSAの場合
				//
				MCESigTrace.trace(m_className,mName,0,"Key algorithm is RSA.");
				try	{
					// For RSA the provider name and type set above are overwritten with the
					// enhanced RSA/AES provider, so ProviderName and ProviderType only take effect
					// for DSA.
					csp.ProviderName = ESigXmlSignatureBase.MS_ENH_RSA_AES_PROV;
					csp.ProviderType = ESigXmlSignatureBase.PROV_RSA_AES;
					pretKey  = new RSACryptoServiceProvider( csp );
				} catch( CryptographicException e )	{
					MCESigTrace.error(m_className,mName,1,"<Error Code = " + (1879052307).ToString() + ">CryptographicException:"+ e.Message );	// パフォーマンス測定時に設定
					// A CryptographicException yields null rather than a throw, so callers must
					// check the result.
					return null;
				}
			} else
			if(	GetKeyAlgorithm()	== ESigCertData.OID_DSA ) {
				/////////////////////////////////////////////////////////////////
				//	DSAの場合
				//
				MCESigTrace.trace(m_className,mName,0,"Key algorithm is DSA.");
				try	{
					pretKey  = new DSACryptoServiceProvider( csp );
				} catch( Exception e )	{
					MCESigTrace.error(m_className,mName,2,"<Error Code = " + (1879052307).ToString() + ">Exception:"+ e.Message );	// パフォーマンス測定時に設定
					return null;
				}
			} 

			// Stays null when the key algorithm is neither the RSA nor the DSA OID.
			return pretKey;
		}
	}
		
	/// <summary>
	/// Enveloped, Enveloping, Detached 署名で使用する参照先の文書を保持するクラスです。 
	/// このクラスは、ESigXmlSignatureプロパティで使用します。
	/// </summary>
	/// <remarks>
	/// このクラスは、署名対象の文書内容を保持します。
	/// </remarks>
	public class ESigContentData
	{	// #定数 #
		/// <summary>
		/// 署名タイプを示す数値（enum）
		/// </summary>
		/// <remarks>
		/// 参照先文書の署名タイプを数値（enum）で示します。
		/// </remarks>
		public enum SIGNATURE_FORMAT
		{
			/// <summary>
			/// 署名タイプが不明であることを示す値
			/// </summary>
	 		NONE		= 0,
			/// <summary>
			/// Detached署名を示す値
			/// </summary>
			DETACHED	= 1,
			/// <summary>
			/// Enveloped署名を示す値
			/// </summary>
			ENVELOPED	= 2,
			/// <summary>
			/// Enveloping署名を示す値
			/// </summary>
			ENVELOPING	= 3
		};


		/// <summary>
		/// ESigContentData クラスのデフォルトコンストラクタ
		/// </summary>
		public ESigContentData()
		{
			m_contentUri	= null;
			m_baseUri		= null;
			m_contentDoc	= null;
			m_contentElement= null;
			m_transforms	= null;
			m_objectID		= null;
			m_namespace		= null;
			m_format		= SIGNATURE_FORMAT.NONE;
		}

		#region メンバー
		private static string m_className = "ESigContentData";
		/// <summary>
		/// Unlike the other members, this table is created here, so Attributes is non-null until a
		/// caller assigns null.
		/// </summary>
		private System.Collections.Hashtable m_attributes = new System.Collections.Hashtable();
		private string[] m_contentUri;
		private string m_baseUri;
		private XmlDocument m_contentDoc;
		private XmlElement m_contentElement;
		private ESigTransformData[] m_transforms;
		private string m_objectID;
		private string m_namespace;
		private SIGNATURE_FORMAT m_format;
		private System.Collections.Hashtable m_referenceDocs;
		#endregion

		/// <summary>
		/// URIリファレンス一覧を取得または設定します。
		/// </summary>
		/// <value>
		/// Detached署名で署名を行う文書のURIリファレンス
		/// </value>
		/// <remarks>
		/// このクラスのインスタンスを作成するとき、このプロパティの初期値は NULL に設定されます。
		/// </remarks>
		public string[] ContentUri
		{
			set { this.m_contentUri = value; }
			get { return this.m_contentUri; }
		}

		/// <summary>
		/// URIリファレンスのベースディレクトリを取得または設定します。
		/// </summary>
		/// <value>
		/// Detached署名で署名を行う文書のベースディレクトリ
		/// </value>
		public string BaseUri
		{
			set { this.m_baseUri = value; }
			get { return this.m_baseUri; }
		}

		/// <summary>
		/// XMLドキュメントを取得または設定します。
		/// </summary>
		/// <value>
		/// Enveloping, Enveloped署名で署名を行うXMLドキュメント
		/// </value>
		public XmlDocument ContentDoc
		{
			set { this.m_contentDoc = value; }
			get { return this.m_contentDoc; }
		}

		/// <summary>
		/// XMLエレメントを取得または設定します。
		/// </summary>
		/// <value>
		/// Enveloping署名で署名を行う文書のルートエレメント
		/// </value>
		public XmlElement ContentElement
		{
			set { this.m_contentElement = value; }
			get { return this.m_contentElement; }
		}

		/// <summary>
		/// 属性を取得または設定します。
		/// </summary>
		/// <value>
		/// 署名対象情報内に設定する属性
		/// </value>
		/// <remarks>
		/// 左図の赤枠部：
		///  <ds:Object Id="xxx" <...署名対象情報任意属性1...> ... <...署名対象情報
		///  任意属性n...>>
		///      <ds:Manifest>
		///          <ds:Reference URI="">
		///              <ds:Transforms>
		///                  <ds:Transform
		///                      Algorithm="http://www.w3.org/2000/09/xmldsig#enveloped-signatur
		///                      e "/>
		///              </ds:Transforms>
		///              <ds:DigestMethod
		///                  Algorithm="http://www.w3.org/2000/09/xmldsig#sha1"/>
		///              <ds:DigestValue>Kz3DOBWRRaVEPqzCIT8AcF9bNg8=</ds:DigestValue>
		///          </ds:Reference>
		///      </ds:Manifest>
		/// </ds:Object>
		/// </remarks>
		public System.Collections.Hashtable Attributes
		{
			set { this.m_attributes = value; }
			get { return this.m_attributes; }
		}

		/// <summary>
		/// XML署名で使用されるトランスフォーム情報の配列を取得または設定します。
		/// </summary>
		/// <value>
		/// XML署名で使用されるトランスフォーム情報の配列
		/// </value>
		public ESigTransformData[] Transforms
		{
			set { this.m_transforms = value; }
			get { return this.m_transforms; }
		}

		/// <summary>
		/// XML署名要素に設定するObjectタグのidを取得または設定します。
		/// </summary>
		/// <value>
		/// XML署名要素に設定するObjectタグのid属性
		/// </value>
		public string ObjectID
		{
			set { this.m_objectID = value; }
			get { return this.m_objectID; }
		}

		/// <summary>
		/// XML署名で使用する名前空間を取得または設定します。
		/// </summary>
		/// <value>
		/// 名前空間
		/// </value>
		public string NameSpace
		{
			set { this.m_namespace = value; }
			get { return this.m_namespace; }
		}

		/// <summary>
		/// 署名タイプを示す数値（enum）を取得または設定します。
		/// </summary>
		/// <value>
		/// 署名タイプを示す数値（enum）
		/// </value>
		/// <remarks>
		/// このクラスのインスタンスを作成するとき、このプロパティの初期値は SIGNATURE_FORMAT.NONE に設定されます。
		/// </remarks>
		public SIGNATURE_FORMAT Format
		{
			set { this.m_format = value; }
			get { return this.m_format; }
		}

		/// <summary>
		/// 文書情報が格納されているハッシュを取得または設定します。
		/// </summary>
		/// <value>
		/// 文書情報が格納されているハッシュ
		/// </value>
		public System.Collections.Hashtable ReferenceDocs
		{
			set { this.m_referenceDocs = value; }
			get { return this.m_referenceDocs; }
		}

	}

	/// <summary>
	/// 電子署名検証の信頼性の情報を保持するクラスです。 
	/// このクラスは、ESigXmlSignature クラスを使用して、XML 文書に電子署名を挿入するときに使用します。
	/// </summary>
	[FileIOPermissionAttribute( SecurityAction.Demand )]
		
	public class ESigSignaturePropertiesData {
		#region メンバー
		private static string m_className = "ESigSignaturePropertiesData";
		private System.Collections.ArrayList m_properties;
		private string m_objectID;
		#endregion

		// #コンストラクタ #

		/// <summary>
		/// ESigSignaturePropertiesData クラスのデフォルトコンストラクタ
		/// </summary>
		public ESigSignaturePropertiesData()
		{
			string mName = "ESigSignatureProperties";		// パフォーマンス測定時に設定
			MCESigTrace.trace(m_className, mName);	// パフォーマンス測定時に設定

			// Created in the constructor, so Count and AddElement never meet a null list.
			this.m_properties = new System.Collections.ArrayList();
		}

		// #プロパティ #

		/// <summary>
		/// SignatureProperties要素のObjectタグIDを取得または設定します。 
		/// デフォルトは署名を行う文書内容等をまとめた Object 名称。
		/// （SignatureProperties要素を使用しない場合は無視されます。）
		/// </summary>
		/// <value>
		/// SignatureProperties要素のObjectタグID
		/// </value>
		public string ObjectID
		{
			set { this.m_objectID = value; }
			get { return this.m_objectID; }
		}

		/// <summary>
		/// 保持している属性の数を取得します。
		/// </summary>
		/// <value>
		/// 保持している属性の数
		/// </value>
		public int Count
		{
			get{ return this.m_properties.Count; }
		}

		// #メソッド #

		/// <summary>
		/// 属性を追加します。
		/// </summary>
		/// <param name="element">追加する属性</param>
		public void AddElement(System.Xml.XmlElement element)
		{
			// Elements are kept in the order they were added; no null or duplicate check is made.
			m_properties.Add(element);
		}

		/// <summary>
		/// このクラスが保持している属性のうち 指定した位置にある属性を取得します。
		/// </summary>
		/// <param name="num">取得する属性の位置</param>
		/// <returns>指定した位置にある属性</returns>
		public XmlElement GetElement(int num)
		{
			string mName = "GetElement";					// パフォーマンス測定時に設定
			MCESigTrace.trace(m_className, mName, 0,"enter");			// パフォーマンス測定時に設定

			XmlElement element = null;
			// Copies the list into an array so that an index outside 0..Count-1 raises an
			// exception, which is turned into ESigSignException below.
			XmlElement[] wk = new XmlElement[this.m_properties.Count];

			for(int i = 0; i < this.m_properties.Count ; i++)
			{
				wk[i] = (XmlElement)this.m_properties[i];
			}

			try
			{
				// A negative num or num >= Count goes to the catch block; for example, with Count
				// 2, num 2 throws.
				element = wk[num];
			}
			catch (Exception ex)
			{
				long	lEM = 1879048196L;
				string	sEM = ex.Message;
				long	lED = 1L;

				// The message is the original exception message, and the detail code is always 1.
				ESigSignException eSigEx = new ESigSignException( lEM, sEM, lED );
				MCESigTrace.error(m_className, mName, 0,sEM + " Exception:"+ ex.Message);
				throw eSigEx;
			}
			MCESigTrace.trace(m_className, mName, 0, "exit");					// パフォーマンス測定時に設定
			return element;
		}
	}


}
