using System;

namespace XmlParser
{
	/// <summary>
	/// XMLのInt属性のベースクラスです。
	/// </summary>
	public abstract class XmlIntAttrBase : XmlAttrBase
	{
		/// <summary>
		/// 値の範囲（最小値）を取得します。
		/// </summary>
		public abstract int MIN { get; }
		/// <summary>
		/// 値の範囲（最大値）を取得します。
		/// </summary>
		public abstract int MAX { get; }

		#region 値 - value
		/// <summary>
		/// 属性の値を取得または設定します。
		/// </summary>
		public int Value { get; set; }
		#endregion

		/// <summary>
		/// C3用XMLの文字列に変換します。
		/// </summary>
		/// <param name="model">C3製品型式</param>
		/// <param name="ver">C3バージョン</param>
		/// <returns>C3用XMLの文字列</returns>
		/// <exception cref="Exception">値の範囲内に収まっていません</exception>
		protected override string toXmlString ( ScModelTypes model, ScVersion ver ) {
			// The range check runs before sending, so an out-of-range value throws and
			// CreateXElement drops the whole element.
			Utility.checkValueEx<int> ( Value, MIN, MAX );
			return Value.ToString ();
		}
		/// <summary>
		/// 文字列から値をロードします。
		/// </summary>
		/// <param name="xmlString">文字列</param>
		protected override void fromXmlString ( string xmlString ) {
			// Parse accepts a leading "-"; overflow or bad format throws, and
			// LoadValueFromXmlString wraps it as InvalidValueException.
			Value = int.Parse ( xmlString, xmlNumberFormat );
			// The received value is checked against the same MIN..MAX bounds as sent values, both
			// ends inclusive.
			Utility.checkValueEx<int> ( Value, MIN, MAX );
		}
	}

}
