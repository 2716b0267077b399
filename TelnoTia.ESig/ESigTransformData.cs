using System.Security.Permissions;
using eSiglib;

namespace TelnoTia.ESig
{
	/// <summary>
	/// 電子署名を行うアルゴリズムを保持するクラスです。 
	/// このクラスは、ESigContentDataおよドキュメント取得プロパティを利用して、DataObjectFormatを挿入するときに使用します。
	/// </summary>
	[FileIOPermissionAttribute( SecurityAction.Demand )]
		
	public class ESigTransformData 
	{
		#region メンバー
		private static string m_className = "ESigTransform";
		private string m_parameter;	
		/// <summary>
		/// NONTRANSFORM is the default, so the parameterless constructor leaves the algorithm set
		/// to no transform with a null parameter.
		/// </summary>
		private TRANSFORM m_algorithm = TRANSFORM.NONTRANSFORM;
		#endregion

		#region 定数／列挙

		/// <summary>
		/// 電子署名を行うアルゴリズム
		/// ESigContentData クラスで使用します。
		/// </summary>
		public enum TRANSFORM
		{
			/// <summary>
			/// Canonical XML ver.1.0
			/// </summary>
			CANONICALXML,
			/// <summary>
			/// Canonical XML ver. 1.0 (WithComment)
			/// </summary>
			CANONICALXML_WITH_COMMENTS,
			/// <summary>
			/// XML Digital Signature 仕様で定義された囲い署名用アルゴリズム
			/// </summary>
			ENVELOPED,
			/// <summary>
			/// XPath
			/// </summary>
			XPATH,
			/// <summary>
			/// Base64
			/// </summary>
			BASE64,
			/// <summary>
			/// XSLT transform
			/// </summary>
			XSLT,
			/// <summary>
			/// NONE
			/// </summary>
			NONTRANSFORM
		}
	
		#endregion

		// #コンストラクタ #
		/// <summary>
		/// ESigTransformData クラスのデフォルトコンストラクタ
		/// </summary>
		public ESigTransformData()
		{
			string mName = "ESigTransformData";				// パフォーマンス測定時に設定
			MCESigTrace.trace(m_className, mName );			// パフォーマンス測定時に設定

		}

		
		/// <summary>
		/// 電子署名を行うトランスフォームとトランスフォームパラメータを指定して、ESigTransformData クラスの新しいインスタンスを初期化します。
		/// </summary>
		/// <param name="transform">
		/// トランスフォーム。
		/// </param>
		/// <param name="parameter">
		/// トランスフォームパラメータ。
		/// </param>
		public ESigTransformData(TRANSFORM transform, string parameter ) 
		{
			string mName = "ESigTransformData";				// パフォーマンス測定時に設定
			MCESigTrace.trace(m_className, mName );			// パフォーマンス測定時に設定

			// The parameter is stored as given, with no check that it suits the chosen transform.
			m_algorithm = transform;
			m_parameter = parameter;
		}

		#region プロパティ

		/// <summary>
		/// 署名に使用するアルゴリズムを取得または設定します。
		/// </summary>
		/// <value>
		/// 署名に使用するアルゴリズムを示すenm値 
		/// </value>
		public TRANSFORM Algorithm
		{
			// Any value can be set here, including values outside the enum, because there is no
			// check.
			set { this.m_algorithm = value; }
			get { return this.m_algorithm; }
		}

		/// <summary>
		/// 署名に使用するアルゴリズムの引数を取得または設定します。
		/// </summary>
		/// <value>
		/// 署名に使用するアルゴリズムのパラメーター
		/// </value>
		public string AlgorithmParameter
		{
			set { this.m_parameter = value; }
			get { return this.m_parameter; }
		}
		#endregion
	}
}
