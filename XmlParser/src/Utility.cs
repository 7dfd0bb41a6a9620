using System;
using System.Net.Mail;
using System.Text.RegularExpressions;

namespace XmlParser
{
	/// <summary>
	/// ユーティリティクラス
	/// </summary>
	static class Utility
	{
		#region XML文字列生成系
		/// <summary>
		/// 不正文字の削除と指定された文字数で先頭から切り出した文字列を生成します。
		/// </summary>
		/// <param name="input">入力文字列</param>
		/// <param name="length">指定文字数</param>
		/// <returns>生成した文字列</returns>
		public static string CreateXmlString ( string input, int length ) {
			return LeftString ( DeleteInvalidCharacters ( input ), length );
		}
		/// <summary>
		/// 不正な文字を正規表現を使用して削除します。
		/// </summary>
		/// <param name="input">入力文字列</param>
		/// <returns>変換後の文字列</returns>
		public static string DeleteInvalidCharacters ( string input ) {
			// 文字列から不正を文字を削除する
			return Regex.Replace ( input, "[<>&\"']", "" );
		}
		/// <summary>
		/// 文字列を先頭から指定文字数で切り出した文字列を返します。
		/// </summary>
		/// <param name="input">入力文字列</param>
		/// <param name="length">指定する文字数</param>
		/// <returns>切り出した文字列</returns>
		public static string LeftString ( string input, int length ) {
			// A string no longer than length is returned unchanged; null input throws.
			string result = input;
			if ( input.Length > length ) {
				result = input.Substring ( 0, length );
			}
			return result;
		}
		#endregion
		#region パラメータ検査系
		/// <summary>
		/// IPV4の形式であるかを検査します。
		/// </summary>
		/// <param name="value">文字列</param>
		/// <returns>指定した文字列</returns>
		/// <exception cref="Exception">IPV4用の形式ではない文字列が指定された</exception>
		public static string checkStringIPv4Ex ( string value ) {
			// Null, empty or whitespace-only input counts as "not set" and returns an empty string
			// rather than an error.
			if ( string.IsNullOrWhiteSpace ( value ) ) {
				return string.Empty;
			}
			string[] strs = value.Split ( '.' );
			if ( strs.Length != 4 ) {
				throw new Exception ( "IPv4 format error." );
			}
			foreach ( var str in strs ) {
				if ( !int.TryParse ( str, out int num ) || !( 0 <= num && num <= 255 ) ) {
					throw new Exception ( "IPv4 format error." );
				}
			}
			return value;
		}
		/// <summary>
		/// 指定した文字列の長さと指定した長さが一致するか検査します。
		/// </summary>
		/// <param name="value">文字列</param>
		/// <param name="length">指定する長さ</param>
		/// <returns>指定した文字列</returns>
		public static string checkStringLengthEx ( string value, int length ) {
			// The length must match exactly, and null input throws.
			if ( value.Length != length ) {
				throw new Exception ();
			}
			return value;
		}
		/// <summary>
		/// 文字列がメールアドレスの形式であるかを検査します。
		/// </summary>
		/// <param name="value">文字列</param>
		/// <returns>指定した文字列</returns>
		/// <exception cref="Exception">メールアドレスの形式ではない文字列が指定された</exception>
		public static string checkStringMailAddress ( string value ) {
			// Blank input counts as "not set" and returns an empty string.
			if ( string.IsNullOrWhiteSpace ( value ) ) {
				return string.Empty;
			}
			try {
				// The MailAddress constructor is used only as a format check; the object is
				// discarded and the input string is returned unchanged.
				var mail = new MailAddress ( value );
			}
			catch ( Exception ) {
				throw new Exception ( "MailAddress format error." );
			}
			return value;
		}

		/// <summary>
		/// 'IComparable'をもったオブジェクトであれば、範囲内に収まっているかを検査します。
		/// </summary>
		/// <typeparam name="T">オブジェクトの型</typeparam>
		/// <param name="value">オブジェクト</param>
		/// <param name="min">範囲の最低値</param>
		/// <param name="max">範囲の最高値</param>
		/// <returns>判定結果（範囲内であればtrue）</returns>
		public static bool checkValue<T> ( T value, T min, T max ) where T : IComparable {
			// Both bounds are inclusive: with min 1 and max 4, both 1 and 4 pass.
			return ( ( value.CompareTo ( min ) >= 0 ) && ( value.CompareTo ( max ) <= 0 ) );
		}
		/// <summary>
		/// 'IComparable'をもったオブジェクトであれば、範囲内に収まっているかを検査します。
		/// </summary>
		/// <typeparam name="T">オブジェクトの型</typeparam>
		/// <param name="value">オブジェクト</param>
		/// <param name="min">範囲の最低値</param>
		/// <param name="max">範囲の最高値</param>
		/// <exception cref="Exception">範囲外の値が指定された</exception>
		public static void checkValueEx<T> ( T value, T min, T max ) where T : IComparable {
			// The exception carries no message, so callers must attach the attribute name
			// themselves.
			if ( !checkValue ( value, min, max ) ) {
				throw new Exception ();
			}
		}
		#endregion
		#region 値補正系
		/// <summary>
		/// 'IComparable'をもったオブジェクトであれば、範囲内に値を補正します。
		/// <para>
		/// 指定された値が範囲内であれば、その値を返します。<para/>
		/// 元の値が範囲未満であれば、範囲の最低値を返します。<para/>
		/// 元の値が範囲を超えていれば、範囲の最高値を返します。
		/// </para></summary>
		/// <typeparam name="T">オブジェクトの型</typeparam>
		/// <param name="value">オブジェクト</param>
		/// <param name="min">範囲の最低値</param>
		/// <param name="max">範囲の最高値</param>
		/// <returns>補正された値</returns>
		public static T fixValue<T> ( T value, T min, T max ) where T : IComparable {
			T val = value;
			// Clamps to min first, then to max; with min above max the result is always max.
			val = ( val.CompareTo ( min ) >= 0 ) ? val : min;
			val = ( val.CompareTo ( max ) <= 0 ) ? val : max;
			return val;
		}
		/// <summary>
		/// 指定された値を範囲内に補正します。
		/// </summary>
		/// <param name="value">値</param>
		/// <param name="min">範囲の最低値</param>
		/// <param name="max">範囲の最高値</param>
		/// <param name="disits">小数部分の桁数</param>
		/// <returns>補正された値</returns>
		/// <seealso cref="fixValue{T}(T, T, T)"/>
		public static double fixValue ( double value, double min, double max, int disits ) {
			// The value is clamped before rounding, with halves rounded away from zero: value
			// 2.345, range 0..10, 2 digits gives 2.35.
			return Math.Round ( fixValue ( value, min, max ), disits, MidpointRounding.AwayFromZero );
		}
		#endregion //値補正系
	}

}
