using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_Account {

#region XmlData

	/// <summary>
	/// 「ログイン有効時間」
	/// </summary>
	public class XmlData_Account : DataIfBase {

		/// <summary>
		/// モニタリング対象
		/// </summary>
		private static Dictionary<System.Enum, System.Type> tbl = new Dictionary<System.Enum, System.Type>() {
			{ MonitorValue.Day, typeof(XmlElm_Account.XmlAttr_Day) },
			{ MonitorValue.Hour, typeof(XmlElm_Account.XmlAttr_Hour) },
			{ MonitorValue.Minute, typeof(XmlElm_Account.XmlAttr_Minute) },
		};

		/// <summary>
		/// モニタリング対象
		/// </summary>
		public enum MonitorValue {
			/// <summary></summary>
			Day,
			/// <summary></summary>
			Hour,
			/// <summary></summary>
			Minute,
		}

		/// <summary>
		/// 「日」(0～28)
		/// </summary>
		public int Day {
			// The login expiry is split into day, hour and minute fields. Day is limited to 0 to
			// 28, so an expiry such as 28 days 23 hours 59 minutes is the largest value possible.
			get { return get<XmlElm_Account.XmlAttr_Day>().Value; }
			set { set(new XmlElm_Account.XmlAttr_Day { Value = value }); }
		}
		/// <summary>
		/// 「時」(0～23)
		/// </summary>
		public int Hour {
			get { return get<XmlElm_Account.XmlAttr_Hour>().Value; }
			set { set(new XmlElm_Account.XmlAttr_Hour { Value = value }); }
		}
		/// <summary>
		/// 「分」(0～59)
		/// </summary>
		public int Minute {
			get { return get<XmlElm_Account.XmlAttr_Minute>().Value; }
			set { set(new XmlElm_Account.XmlAttr_Minute { Value = value }); }
		}
		
		/// <summary>
		/// 無引数コンストラクタ
		/// </summary>
		public XmlData_Account() : base(tbl) { }
	}
#endregion

#region XmlElm
	/// <summary>
	/// 「ログイン有効時間」定義
	/// </summary>
	public class XmlElm_Account : XmlElmBase {

		/// <summary>
		/// XML要素名
		/// </summary>
		public static string Name = "Account";

		/// <summary>
		/// XML要素名
		/// </summary>
		public override string ElemName { get { return Name; } }

#region LoadXElement
		/// <summary>
		/// XElementから情報を読み取る
		/// </summary>
		/// <param name="xElm">XElement</param>
		internal override void LoadXElement(XElement xElm) {
			// Day, Hour and Minute are each read separately and each checked against its own range
			// by its attribute type.
			attributes.Clear();
			loadAttributeFromXElement<XmlAttr_Day>(xElm);
			loadAttributeFromXElement<XmlAttr_Hour>(xElm);
			loadAttributeFromXElement<XmlAttr_Minute>(xElm);
			elements.Clear();
		}
#endregion

#region Attribute
		/// <summary>
		/// 「日」(0～28)
		/// </summary>
		public class XmlAttr_Day : XmlIntAttrBase {
			/// <summary>
			/// XML属性名
			/// </summary>
			public static string Name = "Day";
			/// <summary>
			/// XML属性名
			/// </summary>
			public override string AttrName { get { return Name; } }
			/// <summary>
			/// MIN
			/// </summary>
			public override int MIN { get { return 0; } }
			/// <summary>
			/// MAX
			/// </summary>
			public override int MAX { get { return 28; } }
		}
		/// <summary>
		/// 「時」(0～23)
		/// </summary>
		public class XmlAttr_Hour : XmlIntAttrBase {
			/// <summary>
			/// XML属性名
			/// </summary>
			public static string Name = "Hour";
			/// <summary>
			/// XML属性名
			/// </summary>
			public override string AttrName { get { return Name; } }
			/// <summary>
			/// MIN
			/// </summary>
			public override int MIN { get { return 0; } }
			/// <summary>
			/// MAX
			/// </summary>
			public override int MAX { get { return 23; } }
		}
		/// <summary>
		/// 「分」(0～59)
		/// </summary>
		public class XmlAttr_Minute : XmlIntAttrBase {
			/// <summary>
			/// XML属性名
			/// </summary>
			public static string Name = "Minute";
			/// <summary>
			/// XML属性名
			/// </summary>
			public override string AttrName { get { return Name; } }
			/// <summary>
			/// MIN
			/// </summary>
			public override int MIN { get { return 0; } }
			/// <summary>
			/// MAX
			/// </summary>
			public override int MAX { get { return 59; } }
		}
#endregion
	}
#endregion
}
