using System;

namespace XmlParser
{
	/// <summary>
	/// XMLの文字列属性のベースクラスです。
	/// </summary>
	public abstract class XmlStringAttrBase : XmlAttrBase
	{
		/// <summary>
		/// 文字列属性の最大長を取得します。
		/// </summary>
		public abstract int MAX_LENGTH { get; }

		#region 値 - value
		/// <summary>
		/// 属性の値を取得または設定します。
		/// </summary>
		public string Value { get; set; }
		#endregion

		/// <summary>
		/// 属性値（C3用）に変換します。
		/// </summary>
		/// <param name="model">C3製品型式</param>
		/// <param name="ver">C3バージョン</param>
		/// <returns>属性値（C3用）</returns>
		/// <exception cref="Exception">属性値の変換に失敗しました。</exception>
		protected override string toXmlString ( ScModelTypes model, ScVersion ver ) {
			// Markup characters are removed before truncation, so MAX_LENGTH counts only the
			// characters that remain; with a limit of 5, "a<b>cdef" becomes "abcde".
			return Utility.CreateXmlString ( Value, MAX_LENGTH );
		}
		/// <summary>
		/// 文字列から値をロードします。
		/// </summary>
		/// <param name="xmlString">文字列</param>
		protected override void fromXmlString ( string xmlString ) {
			// Incoming strings are only truncated, not filtered, and a longer reply is cut without
			// error.
			Value = Utility.LeftString ( xmlString, MAX_LENGTH );
		}
	}

}
