/*
 * Declares the UserAuth element and its five attributes. On load, each attribute present in the
 * received element is converted and stored; an attribute that fails conversion is recorded in
 * Errors and left out, and the other attributes still load. String attributes are cut to
 * MAX_LENGTH on load and also stripped of the characters < > & " ' when sent. AuthKey replaces
 * that load rule with its own format check.
 */
using System.Collections.Generic;

namespace XmlParser.XML_UserAuth
{
	public class XmlElm_UserAuth : XmlElmBase
	{
		public static string Name = "UserAuth";
		/// <summary>
		/// 要素名を取得します
		/// </summary>
		public override string ElemName {
			get { return Name; }
		}
		/// <summary>
		/// XElementからロードします。
		/// </summary>
		internal override void LoadXElement ( System.Xml.Linq.XElement xElm ) {
			// The attribute and child lists are cleared so that reloading an instance leaves
			// nothing from a previous load.
			attributes.Clear ();
			loadAttributeFromXElement<XmlAttr_AuthKey> ( xElm );
			loadAttributeFromXElement<XmlAttr_User> ( xElm );
			loadAttributeFromXElement<XmlAttr_Password> ( xElm );
			loadAttributeFromXElement<XmlAttr_PasswordKey> ( xElm );
			loadAttributeFromXElement<XmlAttr_UserCategory> ( xElm );
			elements.Clear ();
		}

		public class XmlAttr_AuthKey : XmlStringAttrBase
		{
			public static string Name = "AuthKey";
			public override string AttrName { get { return Name; } }
			public override int MAX_LENGTH { get { return 5; } }
			/// <summary>
			/// 文字列から値をロードします。
			/// </summary>
			/// <param name="xmlString">文字列</param>
			protected override void fromXmlString ( string xmlString ) {
				var invalidFlag = false;
				if ( xmlString.Length == 5 ) {
					var lastChar = int.Parse ( xmlString[ 4 ].ToString () );
					if ( ( lastChar >= 1 ) && ( lastChar <= 4 ) ) {
						invalidFlag = true;
					}
				}
				if ( invalidFlag == false ) {
					throw new InvalidValueException ( AttrName, xmlString, null );
				}
				Value = xmlString;
			}
		}
		public class XmlAttr_User : XmlStringAttrBase
		{
			public static string Name = "User";
			public override string AttrName { get { return Name; } }
			public override int MAX_LENGTH { get { return 20; } }
		}
		public class XmlAttr_Password : XmlStringAttrBase
		{
			public static string Name = "Password";
			public override string AttrName { get { return Name; } }
			public override int MAX_LENGTH { get { return 19; } }
		}
		public class XmlAttr_PasswordKey : XmlStringAttrBase
		{
			public static string Name = "PasswordKey";
			public override string AttrName { get { return Name; } }
			public override int MAX_LENGTH { get { return 5; } }
		}

		public class XmlAttr_UserCategory : XmlValueAttrBase<UserCategoryValues>
		{
			public static string Name = "UserCategory";
			public override string AttrName { get { return Name; } }
			protected override Dictionary<string, UserCategoryValues> Tbl { get { return tbl; } }
			/// <summary>
			/// Conversion works in both directions through this table: a name missing from it, or a
			/// value with no entry, raises InvalidValueException.
			/// </summary>
			private Dictionary<string, UserCategoryValues> tbl =
				new Dictionary<string, UserCategoryValues> () {
					{ "Maintenance", UserCategoryValues.Maintenance },
					{ "Administrator", UserCategoryValues.Administrator },
					{ "PublicUser", UserCategoryValues.PublicUser },
					{ "", UserCategoryValues.None },
				};
		}
	}
}
