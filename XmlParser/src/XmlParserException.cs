/*
 * Exceptions raised by attribute access and conversion. ValueNotFoundException reports an
 * attribute read before it was set or loaded. InvalidValueException reports text or a value that
 * an attribute could not convert, keeping any underlying exception as InnerException.
 */
using System;

namespace XmlParser
{
	/// <summary>
	/// XMLパーサー例外クラスです。
	/// </summary>
	public class XmlParserException : Exception
	{
		public XmlParserException () : base () { }
		public XmlParserException ( string msg, Exception innerEx ) : base ( msg, innerEx ) { }
	}
	/// <summary>
	/// 指定した属性は存在しません
	/// </summary>
	public class ValueNotFoundException : XmlParserException
	{
		/// <summary>
		/// 属性の名称
		/// </summary>
		public string ValueName { get; private set; }
		/// <summary>
		/// It has no message and no inner exception; the attribute name is the only detail it
		/// carries.
		/// </summary>
		public ValueNotFoundException ( string attrName )
			: base () {
			ValueName = attrName;
		}
	}

	/// <summary>
	/// 指定した属性に設定出来ない値が指定されました
	/// </summary>
	public class InvalidValueException : XmlParserException
	{
		/// <summary>
		/// 属性の名称
		/// </summary>
		public string ValueName { get; private set; }
		/// <summary>
		/// 属性の設定を試みた値
		/// </summary>
		public string Value { get; private set; }
		public InvalidValueException ( string attrName, string value, Exception innerEx )
			: base ( "", innerEx ) {
			ValueName = attrName;
			Value = value;
		}
	}

}
