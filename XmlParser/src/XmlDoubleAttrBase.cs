using System;

namespace XmlParser
{
	/// <summary>
	/// XMLのDouble属性のベースクラスです。
	/// </summary>
	public abstract class XmlDoubleAttrBase : XmlAttrBase
	{
		/// <summary>
		/// 値の範囲（最小値）を取得します。
		/// </summary>
		public abstract double MIN { get; }
		/// <summary>
		/// 値の範囲（最大値）を取得します。
		/// </summary>
		public abstract double MAX { get; }
		/// <summary>
		/// C3に送信する際の小数点以下の桁数を取得します。
		/// </summary>
		/// <seealso cref="toXmlString(ScModelTypes, ScVersion)"/>
		public virtual int DECIMALS {
			get { return 2; }
		}
		/// <summary>
		/// 属性の値を取得または設定します。
		/// </summary>
		public double Value { get; set; }
		/// <summary>
		/// C3用XMLの文字列に変換します。
		/// </summary>
		/// <param name="model">C3製品型式</param>
		/// <param name="ver">C3バージョン</param>
		/// <returns>C3用XMLの文字列</returns>
		/// <exception cref="Exception">値が有効範囲内に収まっていません。</exception>
		protected override string toXmlString ( ScModelTypes model, ScVersion ver ) {
			Utility.checkValueEx ( Value, MIN, MAX );
			// This writes to the shared format object, which also feeds the number format of any
			// later call made with it.
			xmlNumberFormat.NumberDecimalDigits = DECIMALS;
			// With DECIMALS at its default of 2, 3.14159 is written as "3.14" and 2 as "2.00".
			return Value.ToString ( "F", xmlNumberFormat );
		}
		/// <summary>
		/// 文字列から値をロードします。
		/// </summary>
		/// <param name="xmlString">文字列</param>
		protected override void fromXmlString ( string xmlString ) {
			// Read back with the same invariant separators as used for sending.
			Value = double.Parse ( xmlString, xmlNumberFormat );
			// Received values must fall within MIN..MAX, both ends inclusive.
			Utility.checkValueEx ( Value, MIN, MAX );
		}
	}

}
