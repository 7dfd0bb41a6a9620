using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Xml.Linq;

namespace XmlParser
{
	/// <summary>
	/// XMLの属性のベースクラスです。
	/// </summary>
	public abstract class XmlAttrBase
	{
		/// <summary>
		/// 属性名を取得します。
		/// </summary>
		public abstract string AttrName { get; }
		/// <summary>
		/// C3用XMLの文字列に変換します。
		/// </summary>
		/// <param name="model">C3製品型式</param>
		/// <param name="ver">C3バージョン</param>
		/// <returns>C3用XMLの文字列</returns>
		protected abstract string toXmlString ( ScModelTypes model, ScVersion ver );
		/// <summary>
		/// 文字列から値をロードします。
		/// </summary>
		/// <param name="xmlString">文字列</param>
		protected abstract void fromXmlString ( string xmlString );
		/// <summary>
		/// 当該属性のモニタ機能の要求の有無を取得または設定します。
		/// </summary>
		internal bool doMonitor { get; set; }
		/// <summary>
		/// 当該属性のバージョンを確認します。
		/// </summary>
		/// <param name="model">C3製品形式</param>
		/// <param name="ver">C3バージョン</param>
		/// <returns></returns>
		protected virtual bool checkVersion ( ScModelTypes model, ScVersion ver ) {
			// The base accepts every model and version; a subclass overrides this to leave the
			// attribute out for unsupported targets.
			return true;
		}
		/// <summary>
		/// 値情報テーブルから変換テーブルを使用して値を変換します。
		/// </summary>
		/// <typeparam name="T">値情報の型名</typeparam>
		/// <param name="value">値情報</param>
		/// <param name="tbl">値情報テーブル</param>
		/// <returns>C3用属性値の文字列</returns>
		protected string toStringFromTbl<T> ( T value, Dictionary<string, T> tbl ) where T : struct {
			// Reverse lookup by value: if several keys map to the same value, the first key found
			// is sent.
			string str = null;
			if ( tbl.ContainsValue ( value ) ) {
				str = tbl.First ( v => v.Value.Equals ( value ) ).Key;
			}
			else {
				// A value missing from the table cannot be sent, so it is reported as an invalid
				// value for this attribute.
				throw new InvalidValueException ( AttrName, value.ToString (), null );
			}
			return str;
		}
		/// <summary>
		/// C3用属性値から変換テーブルを使用して値情報テーブルに登録された値に変換します。
		/// </summary>
		/// <typeparam name="T">値情報の型名</typeparam>
		/// <param name="str">C3用属性値</param>
		/// <param name="tbl">値情報テーブル</param>
		/// <returns>値情報テーブルに登録された値</returns>
		protected T toValueFromTbl<T> ( string str, Dictionary<string, T> tbl ) where T : struct {
			// Key lookup is exact and case-sensitive; a reply string outside the table is rejected
			// rather than mapped to a default.
			var value = new T ();
			if ( tbl.ContainsKey ( str ) ) {
				value = tbl[ str ];
			}
			else {
				throw new InvalidValueException ( AttrName, str, null );
			}
			return value;
		}
		/// <summary>
		/// 浮動小数点数の書式設定情報
		/// </summary>
		protected NumberFormatInfo xmlNumberFormat = new NumberFormatInfo {
			NegativeSign = "-",
			NumberDecimalSeparator = ".",
		};

		/// <summary>
		/// XAttributeを作成します。
		/// </summary>
		/// <param name="model">C3製品型式</param>
		/// <param name="ver">C3バージョン</param>
		/// <returns>XAttribute</returns>
		public XAttribute CreateXAttribute ( ScModelTypes model, ScVersion ver ) {
			if ( !checkVersion ( model, ver ) ) { return null; }
			string str;
			// A monitored attribute sends "*" instead of its value, so toXmlString and its range
			// checks are not run for it.
			if ( doMonitor ) {
				str = "*";
			}
			else {
				str = toXmlString ( model, ver );
				// A null string from a subclass leaves the attribute out of the element.
				if ( str == null ) { return null; }
			}
			return new XAttribute ( AttrName, str );
		}
		/// <summary>
		/// 属性値をXML文字列から読み込みます。
		/// </summary>
		/// <param name="xmlStr">XML文字列</param>
		/// <exception cref="InvalidValueException">変換出来ません。</exception>
		/// <seealso cref="toXmlString(ScModelTypes, ScVersion)"/>
		public void LoadValueFromXmlString ( string xmlStr ) {
			try {
				fromXmlString ( xmlStr );
			}
			catch ( InvalidValueException ) {
				throw;
			}
			catch ( Exception e ) {
				throw new InvalidValueException ( AttrName, xmlStr, e );
			}
		}
	}

}
