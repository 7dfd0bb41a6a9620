/*
 * Exposes the UserAuth attributes as typed properties over the attribute dictionary of the base
 * class. Each setter stores a new attribute object keyed by its type, and each getter throws
 * ValueNotFoundException while that attribute is absent. AuthKey and UserCategory have private
 * setters, so callers fill them only by loading received XML or by asking for them with
 * AddMonitorValue.
 */
using System;
using System.Collections.Generic;

namespace XmlParser.XML_UserAuth
{
	/// <summary>
	/// ユーザー認証XMLプロトコルのデータインタフェースクラス
	/// </summary>
	public class XmlData_UserAuth : DataIfBase
	{
		public enum MonitorValue { AuthKey, UserCategory };
		/// <summary>
		/// Only these two values can be requested through AddMonitorValue; the attribute it creates
		/// is sent as "*" instead of a value.
		/// </summary>
		private static Dictionary<Enum, Type> tbl = new Dictionary<Enum, Type> ()
		{
			{ MonitorValue.AuthKey, typeof(XmlElm_UserAuth.XmlAttr_AuthKey) },
			{ MonitorValue.UserCategory, typeof(XmlElm_UserAuth.XmlAttr_UserCategory) },
		};
		public XmlData_UserAuth () : base ( tbl ) { }
		/// <summary>
		/// 認証キーを取得または設定します
		/// </summary>
		public string AuthKey {
			get { return @get<XmlElm_UserAuth.XmlAttr_AuthKey> ().Value; }
			// Stays private, so outside code gets this value only from a load or a monitor request
			// and never sets it directly.
			private set { @set ( new XmlElm_UserAuth.XmlAttr_AuthKey () { Value = value } ); }
		}
		/// <summary>
		/// ユーザー名を取得または設定します
		/// </summary>
		public string User {
			get { return @get<XmlElm_UserAuth.XmlAttr_User> ().Value; }
			set { @set ( new XmlElm_UserAuth.XmlAttr_User () { Value = value } ); }
		}
		/// <summary>
		/// ユーザーパスワードを取得または設定します
		/// </summary>
		public string Password {
			get { return @get<XmlElm_UserAuth.XmlAttr_Password> ().Value; }
			set { @set ( new XmlElm_UserAuth.XmlAttr_Password () { Value = value } ); }
		}
		/// <summary>
		/// ユーザーパスワード暗号化キーを取得または設定します
		/// </summary>
		public string PasswordKey {
			get { return @get<XmlElm_UserAuth.XmlAttr_PasswordKey> ().Value; }
			set { @set ( new XmlElm_UserAuth.XmlAttr_PasswordKey () { Value = value } ); }
		}
		/// <summary>
		/// ユーザー権限を取得または設定します
		/// </summary>
		public UserCategoryValues UserCategory {
			// The value comes through the name table of XmlAttr_UserCategory, so only the names
			// listed there convert in either direction.
			get { return @get<XmlElm_UserAuth.XmlAttr_UserCategory> ().Value; }
			private set { @set ( new XmlElm_UserAuth.XmlAttr_UserCategory () { Value = value } ); }
		}
	}

}
