using System;
using System.Collections.Generic;
using System.Linq;

namespace XmlParser
{
	/// <summary>
	/// XMLの接続文字列属性のベースクラスです。
	/// </summary>
	public abstract class XmlConnectStringAttrBase : XmlAttrBase
	{
		/// <summary>
		/// 文字列属性の最大長を取得します。
		/// </summary>
		public abstract int MAX_LENGTH { get; }
		/// <summary>
		/// 接続文字列の区切り文字列を取得します。
		/// </summary>
		public abstract string SeparateString { get; }
		/// <summary>
		/// 接続文字列の要素数を取得します。
		/// </summary>
		public abstract int SeparateNum { get; }
		/// <summary>
		/// 値が不正かを取得します
		/// </summary>
		/// <returns></returns>
		public abstract bool IsValueRangeError ();

		/// <summary>
		/// 接続文字列の属性値を取得または設定します。
		/// </summary>
		public IEnumerable<string> Value { get; set; }
		/// <summary>
		/// 属性値をXMLの文字列に変換します。
		/// </summary>
		/// <param name="model">C3製品型式</param>
		/// <param name="ver">C3バージョン</param>
		/// <returns>属性値（C3用）</returns>
		/// <exception cref="Exception">
		/// 要素数が<see cref="SeparateNum"/>と一致しません。
		/// 要素がnullです。
		/// </exception>
		protected override string toXmlString ( ScModelTypes model, ScVersion ver ) {
			// Value must hold exactly SeparateNum parts; null Value throws here too.
			if ( Value.Count () != SeparateNum ) { throw new Exception (); }
			if ( IsValueRangeError () ) { throw new Exception (); }
			string str = "";
			// If every part is empty, an empty string is sent instead of a run of separators; with
			// three parts and "," this gives "" rather than ",,".
			if ( Value.Any ( d => !d.Equals ( "" ) ) ) {
				str = string.Join ( SeparateString, Value );
			}
			// Filtering and truncation run after joining, so MAX_LENGTH limits the joined string,
			// separators included.
			return Utility.CreateXmlString ( str, MAX_LENGTH );
		}
		/// <summary>
		/// 文字列から値をロードします。
		/// </summary>
		/// <param name="xmlString">文字列</param>
		protected override void fromXmlString ( string xmlString ) {
			var xmlStrCut = Utility.LeftString ( xmlString, MAX_LENGTH );
			// Every character of SeparateString is a separator on its own, so with ",;" both ","
			// and ";" split the string.
			Value = xmlStrCut.Split ( SeparateString.ToCharArray () );
			// The part count is checked after truncation, so a reply cut at MAX_LENGTH can fail
			// this check.
			if ( Value.Count () != SeparateNum ) { throw new Exception (); }
			if ( IsValueRangeError () ) { throw new Exception (); }
		}
	}
}
