using System.Collections.Generic;

namespace XmlParser
{
	/// <summary>
	/// XMLの値属性のベースクラスです。
	/// </summary>
	public abstract class XmlValueAttrBase<T> : XmlAttrBase where T : struct
	{
		/// <summary>
		/// Maps each wire string to a value; both directions use this one table.
		/// </summary>
		protected abstract Dictionary<string, T> Tbl { get; }
		#region 値 - value
		/// <summary>
		/// 属性の値を取得または設定します。
		/// </summary>
		public T Value { get; set; }
		#endregion

		/// <summary>
		/// C3用XMLの文字列に変換します。
		/// </summary>
		/// <param name="model">C3製品型式</param>
		/// <param name="ver">C3バージョン</param>
		/// <returns>C3用XMLの文字列</returns>
		protected override string toXmlString ( ScModelTypes model, ScVersion ver ) {
			// A value missing from Tbl throws, which drops the enclosing element.
			return toStringFromTbl<T> ( Value, Tbl );
		}
		/// <summary>
		/// 文字列から値をロードします。
		/// </summary>
		/// <param name="xmlString">文字列</param>
		protected override void fromXmlString ( string xmlString ) {
			// An unknown wire string throws and leaves the previous Value unchanged.
			Value = toValueFromTbl<T> ( xmlString, Tbl );
		}
	}

}
