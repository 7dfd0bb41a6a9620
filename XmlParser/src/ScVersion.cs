/*
 * Wraps a double as a version number; implicit conversions both ways let versions be assigned and
 * compared like plain numbers, and UNKNOWN holds double.MaxValue, the largest double.
 */
using System;

namespace XmlParser
{
	/// <summary>
	/// C3バージョン
	/// </summary>
	[Serializable]
	public struct ScVersion
	{
		/// <summary>
		/// 未知のバージョンを表します。
		/// </summary>
		public static ScVersion UNKNOWN = double.MaxValue;
		public ScVersion ( double d ) {
			m_value = d;
		}
		public static implicit operator double ( ScVersion v ) {
			return v.m_value;
		}
		public static implicit operator ScVersion ( double d ) {
			ScVersion v;
			v.m_value = d;
			return v;
		}
		/// <summary>
		/// バージョン情報を保持する値
		/// </summary>
		private double m_value;
	}

}
