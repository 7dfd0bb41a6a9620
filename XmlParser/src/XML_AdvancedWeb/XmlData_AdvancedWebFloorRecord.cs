using System.Xml.Linq;

namespace XmlParser.XML_AdvancedWeb {
///////////////////////////////////////////////////////////////////////////////
// XmlData
///////////////////////////////////////////////////////////////////////////////
#region XmlData

	/// <summary>
	/// 「階層名称表示対応表」Record
	/// </summary>
	public class XmlData_AdvancedWebFloorRecord : DataIfBase {

		//それぞれの派生クラスに登録が必要なのと今のところないので省略中
		/// <summary>
		/// モニタリング対象の登録
		/// </summary>
		/// <param name="e">モニタリング対象</param>
		public void AddMonitorValue(System.Enum e) { }

		/// <summary>
		/// 階層番号(1～99) (セレクタ）
		/// </summary>
		public int Floor {
			// Floor is the selector for this record and is limited to 1 to 99; the setters are
			// private, so values come only from the constructor or from loading.
			get { return get<XmlElm_AdvancedWebFloorRecord.XmlAttr_Floor>().Value; }
			private set { set(new XmlElm_AdvancedWebFloorRecord.XmlAttr_Floor { Value = value }); }
		}
		/// <summary>
		/// 階層名称
		/// </summary>
		public string FloorName1 {
			get { return get<XmlElm_AdvancedWebFloorRecord.XmlAttr_FloorName1>().Value; }
			private set { set(new XmlElm_AdvancedWebFloorRecord.XmlAttr_FloorName1 { Value = value }); }
		}
		/// <summary>
		/// 階層名称
		/// </summary>
		public string FloorName2 {
			get { return get<XmlElm_AdvancedWebFloorRecord.XmlAttr_FloorName2>().Value; }
			private set { set(new XmlElm_AdvancedWebFloorRecord.XmlAttr_FloorName2 { Value = value }); }
		}
		
		/// <summary>
		/// 全要素指定コンストラクタ
		/// </summary>
		/// <param name="floorNo">階層番号</param>
		/// <param name="floorName1">階層名</param>
		/// <param name="floorName2">階層名</param>
		public XmlData_AdvancedWebFloorRecord(int floorNo, string floorName1, string floorName2) {
			// FloorName1 keeps at most 3 characters and is emptied if it holds anything but
			// letters or digits; FloorName2 allows 20 characters.
			Floor = floorNo;
			FloorName1 = floorName1;
			FloorName2 = floorName2;
		}
		
		/// <summary>
		/// 無引数コンストラクタ
		/// </summary>
		public XmlData_AdvancedWebFloorRecord() { }
	}
#endregion

#region XmlElm
	/// <summary>
	/// 「階層名称表示対応表」Record定義
	/// </summary>
	public class XmlElm_AdvancedWebFloorRecord : XmlElmBase {

		/// <summary>
		/// XML要素名
		/// </summary>
		public static string Name = "WebFRecord";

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
			attributes.Clear();
			loadAttributeFromXElement<XmlAttr_Floor>(xElm);
			loadAttributeFromXElement<XmlAttr_FloorName1>(xElm);
			loadAttributeFromXElement<XmlAttr_FloorName2>(xElm);
			elements.Clear();
		}
#endregion

#region Attribute
		/// <summary>
		/// 階層番号(1～99) (セレクタ）
		/// </summary>
		public class XmlAttr_Floor : XmlIntAttrBase {
			/// <summary>
			/// XML属性名
			/// </summary>
			public static string Name = "Floor";
			/// <summary>
			/// XML属性名
			/// </summary>
			public override string AttrName { get { return Name; } }
			/// <summary>
			/// MIN
			/// </summary>
			public override int MIN { get { return 1; } }
			/// <summary>
			/// MAX
			/// </summary>
			public override int MAX { get { return 99; } }
		}
		/// <summary>
		/// 階層名称
		/// </summary>
		public class XmlAttr_FloorName1 : XmlStringAttrBase {
			/// <summary>
			/// XML属性名
			/// </summary>
			public static string Name = "FloorName1";
			/// <summary>
			/// XML属性名
			/// </summary>
			public override string AttrName { get { return Name; } }
			/// <summary>
			/// MAX_LENGTH
			/// </summary>
			public override int MAX_LENGTH { get { return 3; } }

			/// <summary>
			/// Documentの読み込みデータの後処理
			/// </summary>
			/// <param name="xmlString"></param>
			protected override void fromXmlString(string xmlString) {
				// The base class reads the value first; the check after it can still replace that
				// value with an empty string.
				base.fromXmlString(xmlString);
				// [1]の動作に合わせる
				if (System.Text.RegularExpressions.Regex.IsMatch(xmlString, "[^0-9|a-z|A-Z]")) {
					// Any character outside the pattern empties the whole name, for example "2F"
					// is kept but "B-1" becomes empty. The pattern also lets the '|' character
					// through.
					Value = string.Empty;
				}
			}
			/// <summary>
			/// Documentへのデータ書き込みデータの後処理
			/// </summary>
			/// <param name="model"></param>
			/// <param name="ver"></param>
			/// <returns></returns>
			protected override string toXmlString(ScModelTypes model, ScVersion ver) {
				// Writing applies the same character rule as reading, so a name set in code that
				// fails the rule is written out empty.
				string strValue = base.toXmlString(model, ver);
				// [1]の動作に合わせる
				if (System.Text.RegularExpressions.Regex.IsMatch(strValue, "[^0-9|a-z|A-Z]")) {
					strValue = string.Empty;
				}
				return strValue;
			}
		}
		/// <summary>
		/// 階層名称
		/// </summary>
		public class XmlAttr_FloorName2 : XmlStringAttrBase {
			/// <summary>
			/// XML属性名
			/// </summary>
			public static string Name = "FloorName2";
			/// <summary>
			/// XML属性名
			/// </summary>
			public override string AttrName { get { return Name; } }
			/// <summary>
			/// MAX_LENGTH
			/// </summary>
			public override int MAX_LENGTH { get { return 20; } }
		}
#endregion
	}
#endregion
}
