using System.Xml.Linq;

namespace XmlParser.XML_AdvancedWeb {
///////////////////////////////////////////////////////////////////////////////
// XmlData
///////////////////////////////////////////////////////////////////////////////
#region XmlData

	/// <summary>
	/// 「AEシリアル番号階層対応表」Record
	/// </summary>
	public class XmlData_AdvancedWebFloorGroupRecord : DataIfBase {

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
			// Floor, AeNo, AeSubNo and Group select the record; X and Y place it on the map.
			// Setters are private, so a record is filled only through the full constructor or by
			// loading.
			get { return get<XmlElm_AdvancedWebFloorGroupRecord.XmlAttr_Floor>().Value; }
			private set { set(new XmlElm_AdvancedWebFloorGroupRecord.XmlAttr_Floor { Value = value }); }
		}
		/// <summary>
		/// AE装置番号(1～40) (セレクタ）
		/// </summary>
		public int AeNo {
			get { return get<XmlElm_AdvancedWebFloorGroupRecord.XmlAttr_AeNo>().Value; }
			private set { set(new XmlElm_AdvancedWebFloorGroupRecord.XmlAttr_AeNo { Value = value }); }
		}
		/// <summary>
		/// AE装置枝番号(0～4) (セレクタ）
		/// </summary>
		public int AeSubNo {
			get { return get<XmlElm_AdvancedWebFloorGroupRecord.XmlAttr_AeSubNo>().Value; }
			private set { set(new XmlElm_AdvancedWebFloorGroupRecord.XmlAttr_AeSubNo { Value = value }); }
		}
		/// <summary>
		/// グループ番号(1～50) (セレクタ）
		/// </summary>
		public int Group {
			get { return get<XmlElm_AdvancedWebFloorGroupRecord.XmlAttr_Group>().Value; }
			private set { set(new XmlElm_AdvancedWebFloorGroupRecord.XmlAttr_Group { Value = value }); }
		}
		/// <summary>
		/// X座標(0～1889 左上から左右方向)
		/// </summary>
		public int FloorX {
			// The X range 0 to 1889 and the Y range 0 to 899 are set by the attribute types below
			// and are measured from the top-left corner.
			get { return get<XmlElm_AdvancedWebFloorGroupRecord.XmlAttr_FloorX>().Value; }
			private set { set(new XmlElm_AdvancedWebFloorGroupRecord.XmlAttr_FloorX { Value = value }); }
		}
		/// <summary>
		/// Y座標(0～899 左上から上下方向)
		/// </summary>
		public int FloorY {
			get { return get<XmlElm_AdvancedWebFloorGroupRecord.XmlAttr_FloorY>().Value; }
			private set { set(new XmlElm_AdvancedWebFloorGroupRecord.XmlAttr_FloorY { Value = value }); }
		}
		
		/// <summary>
		/// 全要素指定コンストラクタ
		/// </summary>
		/// <param name="floorNo">階層</param>
		/// <param name="aeNo">AE</param>
		/// <param name="aeSubNo">AE枝番</param>
		/// <param name="groupNo">グループ</param>
		/// <param name="floorX">座標X</param>
		/// <param name="floorY">座標Y</param>
		public XmlData_AdvancedWebFloorGroupRecord(int floorNo, int aeNo, int aeSubNo, int groupNo, int floorX, int floorY) {
			// Each assignment goes through an attribute type that carries its own range: Floor 1
			// to 99, AeNo 1 to 40, AeSubNo 0 to 4, Group 1 to 50.
			Floor = floorNo;
			AeNo = aeNo;
			AeSubNo = aeSubNo;
			Group = groupNo;
			FloorX = floorX;
			FloorY = floorY;
		}
		
		/// <summary>
		/// 無引数コンストラクタ
		/// </summary>
		public XmlData_AdvancedWebFloorGroupRecord() { }
	}
#endregion

#region XmlElm
	/// <summary>
	/// 「AEシリアル番号階層対応表」Record定義
	/// </summary>
	public class XmlElm_AdvancedWebFloorGroupRecord : XmlElmBase {

		/// <summary>
		/// XML要素名
		/// </summary>
		public static string Name = "WebFGRecord";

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
			// Attributes are read in a fixed order; elements is cleared because a record has no
			// children.
			attributes.Clear();
			loadAttributeFromXElement<XmlAttr_Floor>(xElm);
			loadAttributeFromXElement<XmlAttr_AeNo>(xElm);
			loadAttributeFromXElement<XmlAttr_AeSubNo>(xElm);
			loadAttributeFromXElement<XmlAttr_Group>(xElm);
			loadAttributeFromXElement<XmlAttr_FloorX>(xElm);
			loadAttributeFromXElement<XmlAttr_FloorY>(xElm);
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
		/// AE装置番号(1～40) (セレクタ）
		/// </summary>
		public class XmlAttr_AeNo : XmlIntAttrBase {
			/// <summary>
			/// XML属性名
			/// </summary>
			public static string Name = "AeNo";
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
			public override int MAX { get { return 40; } }
		}
		/// <summary>
		/// AE装置枝番号(0～4) (セレクタ）
		/// </summary>
		public class XmlAttr_AeSubNo : XmlIntAttrBase {
			/// <summary>
			/// XML属性名
			/// </summary>
			public static string Name = "AeSubNo";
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
			public override int MAX { get { return 4; } }
		}
		/// <summary>
		/// グループ番号(1～50) (セレクタ）
		/// </summary>
		public class XmlAttr_Group : XmlIntAttrBase {
			/// <summary>
			/// XML属性名
			/// </summary>
			public static string Name = "Group";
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
			public override int MAX { get { return 50; } }
		}
		/// <summary>
		/// X座標(0～1889 左上から左右方向)
		/// </summary>
		public class XmlAttr_FloorX : XmlIntAttrBase {
			/// <summary>
			/// XML属性名
			/// </summary>
			public static string Name = "X";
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
			public override int MAX { get { return 1889; } }
		}
		/// <summary>
		/// Y座標(0～899 左上から上下方向)
		/// </summary>
		public class XmlAttr_FloorY : XmlIntAttrBase {
			/// <summary>
			/// XML属性名
			/// </summary>
			public static string Name = "Y";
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
			public override int MAX { get { return 899; } }
		}
#endregion
	}
#endregion
}
