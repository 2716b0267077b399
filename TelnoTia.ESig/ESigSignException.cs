using System;

namespace TelnoTia.ESig
{
	/// <summary>
	/// 署名時に発生した例外のクラスです。
	/// </summary>
	/// <remarks>
	/// 署名例外-- 署名を生成時に出力される例外メッセージを保持するクラスです
	/// </remarks>
	public class ESigSignException : Exception
	{
		#region メンバ変数
		/// <summary>
		/// Holds the code passed to the three-argument constructor; the default constructor leaves
		/// it at 0.
		/// </summary>
		private long m_messageCode = 0;
		/// <summary>
		/// Unlike MessageCode, this value can be set after the exception is built.
		/// </summary>
		private long m_detailCode=0;
		#endregion
		#region コンストラクタ

		/// <summary>
		/// 既定のプロパティ値を使用して ESigSignException クラスの新しいインスタンスを初期化します。
		/// </summary>
		public ESigSignException()
		{
		}

		/// <summary>
		/// コードおよびメッセージを指定して、署名生成時に発生した例外を通知する ESigSignException クラスの新しいインスタンスを初期化します。
		/// </summary>
		/// <param name="code">エラーコード</param>
		/// <param name="massage">エラーメッセージ</param>
		/// <param name="detail">詳細エラーコード</param>
		public ESigSignException( long code, string massage, long detail ) 
			: base( massage )
		{
			m_messageCode = code;
			m_detailCode = detail;
		}
		#endregion

		#region プロパティ

		/// <summary>
		/// エラーコードを取得します。
		/// </summary>
		/// <value>
		/// エラーコード
		/// </value>
		public long MessageCode
		{
			get{ return m_messageCode; }
		}

		/// <summary>
		/// detailを取得します。
		/// </summary>
		/// <value>
		/// detail
		/// </value>
		public long DetailCode
		{
			get{ return m_detailCode; }
			set{ m_detailCode = value; }

		}

		#endregion

	}
}
