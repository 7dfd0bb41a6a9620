using System;

namespace XmlParser
{
	/// <summary>
	/// 列挙型の拡張メソッドを包含する静的クラスです。
	/// </summary>
	public static class EnumExMethods
	{
		/// <summary>
		/// 列挙型ScModelTypesにおいて、bが含まれているかを判定します。
		/// </summary>
		/// <param name="a">対象を含んでいるかの確認対象</param>
		/// <param name="b">対象に含まれているか確認する値</param>
		/// <returns>対象に含まれていればtrue</returns>
		/// <remarks>
		/// 'None'が指定されたら、含まれていると判定します。
		/// </remarks>
		public static bool Is ( this ScModelTypes a, ScModelTypes b ) {
			// None on either side counts as a match, so an unset model matches every model.
			if ( ScModelTypes.None == a || ScModelTypes.None == b ) {
				return true;
			}
			// A flags test: true if the two sets share at least one bit.
			return ( a & b ) != ScModelTypes.None;
		}

		// for XmlParser
		/// <summary>
		/// XMLC3コマンドを文字列に変換します。
		/// </summary>
		/// <param name="value"></param>
		/// <returns>変換した文字列</returns>
		public static string ToCommandString ( this XmlCommandType value ) {
			// Only these two strings are valid command names; any other value throws instead of
			// writing a bad command.
			switch ( value ) {
				case XmlCommandType.GetRequest:
					return "getRequest";
				case XmlCommandType.SetRequest:
					return "setRequest";
				default:
					throw new Exception ( string.Format ( "XmlCommandType - unknown value : {0}", value ) );
			}
		}
	}

}
