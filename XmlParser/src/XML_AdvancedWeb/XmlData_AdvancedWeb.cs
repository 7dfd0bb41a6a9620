using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_AdvancedWeb {

#region XmlData

	/// <summary>
	/// 「WebSetting」
	/// </summary>
	public class XmlData_AdvancedWeb : DataIfBase {

		/// <summary>
		/// モニタリング対象
		/// </summary>
		private static Dictionary<System.Enum, System.Type> tbl = new Dictionary<System.Enum, System.Type>() {
			{ MonitorValue.FloorNum, typeof(XmlElm_AdvancedWeb.XmlAttr_FloorNum) },
		};

		/// <summary>
		/// モニタリング対象
		/// </summary>
		public enum MonitorValue {
			/// <summary></summary>
			FloorNum,
		}

		/// <summary>
		/// 最大階層数(0~99)
		/// </summary>
		public int FloorNum {
			// FloorNum is range-checked by its attribute type, which allows 0 to 99.
			get { return get<XmlElm_AdvancedWeb.XmlAttr_FloorNum>().Value; }
			set { set(new XmlElm_AdvancedWeb.XmlAttr_FloorNum { Value = value }); }
		}
		
		/// <summary>
		/// 無引数コンストラクタ
		/// </summary>
		public XmlData_AdvancedWeb() : base(tbl) { }
	}
#endregion

#region XmlElm
	/// <summary>
	/// 「WebSetting」定義
	/// </summary>
	public class XmlElm_AdvancedWeb : XmlElmBase {

		/// <summary>
		/// XML要素名
		/// </summary>
		public static string Name = "Web";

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
			// Both collections are cleared before reading, so loading the same object again
			// replaces its contents rather than merging.
			attributes.Clear();
			loadAttributeFromXElement<XmlAttr_FloorNum>(xElm);
			elements.Clear();
			// Only these three list kinds are read under Web; any other child element is ignored.
			loadSubElementFromXElement<XmlElm_ControlAEList>(xElm);
			loadSubElementFromXElement<XmlElm_AdvancedWebFloorGroupList>(xElm);
			loadSubElementFromXElement<XmlElm_AdvancedWebFloorList>(xElm);
		}
#endregion

#region CheckVersion
		/// <summary>
		/// 要素の存在チェック
		/// </summary>
		/// <param name="model">モデル指定</param>
		/// <param name="ver">バージョン指定</param>
		/// <returns></returns>
		protected override bool checkVersion(ScModelTypes model, ScVersion ver) {
			//V7.3以降
			return (double)ver >= 7.3;
		}
#endregion

#region Attribute
		/// <summary>
		/// 最大階層数(0~99)
		/// </summary>
		public class XmlAttr_FloorNum : XmlIntAttrBase {
			/// <summary>
			/// XML属性名
			/// </summary>
			public static string Name = "FloorNum";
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
			public override int MAX { get { return 99; } }
		}
#endregion
	}
#endregion
}
