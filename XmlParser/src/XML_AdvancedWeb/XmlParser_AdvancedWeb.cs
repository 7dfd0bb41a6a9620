// 
// WebSetting
// 

using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_AdvancedWeb {
///////////////////////////////////////////////////////////////////////////////
// XMLParser
///////////////////////////////////////////////////////////////////////////////

	/// <summary>
	/// 「WebSetting」から呼び出される回路定義
	/// </summary>
	public class XMLParser_AdvancedWeb : XmlParser {

		/// <summary>
		/// 「AEシリアル番号階層対応表」の追加
		/// </summary>
		/// <param name="data">データ</param>
		public void AddData_AdvancedWebFloorGroupList(XmlData_AdvancedWebFloorGroupList data) {
			// Adds a floor-group list under XmlElm_AdvancedWeb; the five type arguments must stay
			// identical to those in GetData_AdvancedWebFloorGroupList so both sides name the same
			// list and record classes.
			addListData<XmlElm_AdvancedWeb, XmlElm_AdvancedWebFloorGroupList, XmlElm_AdvancedWebFloorGroupRecord, XmlData_AdvancedWebFloorGroupList, XmlData_AdvancedWebFloorGroupRecord>(data);
		}

		/// <summary>
		/// 「AEシリアル番号階層対応表」の取得
		/// </summary>
		/// <returns>データのリスト</returns>
		public IEnumerable<XmlData_AdvancedWebFloorGroupList> GetData_AdvancedWebFloorGroupList() {
			return getListData<XmlElm_AdvancedWeb, XmlElm_AdvancedWebFloorGroupList, XmlElm_AdvancedWebFloorGroupRecord, XmlData_AdvancedWebFloorGroupList, XmlData_AdvancedWebFloorGroupRecord>();
		}


		/// <summary>
		/// 「階層名称表示対応表」の追加
		/// </summary>
		/// <param name="data">データ</param>
		public void AddData_AdvancedWebFloorList(XmlData_AdvancedWebFloorList data) {
			// Same pattern for the floor-name list, paired with GetData_AdvancedWebFloorList.
			addListData<XmlElm_AdvancedWeb, XmlElm_AdvancedWebFloorList, XmlElm_AdvancedWebFloorRecord, XmlData_AdvancedWebFloorList, XmlData_AdvancedWebFloorRecord>(data);
		}

		/// <summary>
		/// 「階層名称表示対応表」の取得
		/// </summary>
		/// <returns>データのリスト</returns>
		public IEnumerable<XmlData_AdvancedWebFloorList> GetData_AdvancedWebFloorList() {
			return getListData<XmlElm_AdvancedWeb, XmlElm_AdvancedWebFloorList, XmlElm_AdvancedWebFloorRecord, XmlData_AdvancedWebFloorList, XmlData_AdvancedWebFloorRecord>();
		}

		/// <summary>
		/// 無引数コンストラクタ
		/// </summary>
		public XMLParser_AdvancedWeb() { }

		/// <summary>
		/// モデル指定コンストラクタ
		/// </summary>
		/// <param name="model">モデル指定</param>
		/// <param name="ver">バージョン指定</param>
		public XMLParser_AdvancedWeb(ScModelTypes model, ScVersion ver) : base(model, ver) { }

#region loadXElement
		/// <summary>
		/// loadの本体
		/// </summary>
		/// <param name="xElmRoot">ルート要素</param>
		protected override void loadXElement(XElement xElmRoot) {
			// Called first, so whatever ClearData resets happens before the new root is read.
			ClearData();
			// XmlElm_AdvancedWeb.LoadXElement reads FloorNum and then the ControlAeList, WebFGList
			// and WebFList sub-elements, the same element types named in this class's list Add and
			// Get calls.
			loadSubXElements<XmlElm_AdvancedWeb>(xElmRoot);
		}
#endregion

#region SetData
		/// <summary>
		/// データの格納
		/// </summary>
		/// <param name="data">「WebSetting」</param>
		public void SetData_AdvancedWeb(XmlData_AdvancedWeb data) {
			// Appends a new element on each call; a second call adds a second element and does not
			// replace the first.
			elements.Add(data.createXmlElm<XmlElm_AdvancedWeb>());
		}
#endregion

#region GetData
		/// <summary>
		/// データの取得
		/// </summary>
		/// <returns>「WebSetting」</returns>
		public XmlData_AdvancedWeb GetData_AdvancedWeb() {
			// Only the element's attributes, here FloorNum, go into this object, and the three
			// lists come through their own getters. If no element has attributes, the default
			// object is returned.
			XmlData_AdvancedWeb data = new XmlData_AdvancedWeb();

			// The foreach cast needs each entry to be an XmlElm_AdvancedWeb; the first one with
			// any attributes wins and the loop stops.
			foreach(XmlElm_AdvancedWeb xmlData in elements) {
				if(xmlData.Attributes.Count > 0) {
					data.load(xmlData.Attributes.Values);
					break;
				}
			}
			return data;
		}
#endregion

		/// <summary>
		/// 「操作盤AE設定一覧」の追加
		/// </summary>
		/// <param name="data">データ</param>
		public void AddData_ControlAEList(XmlData_ControlAEList data) {
			// Control-panel AE list, paired with GetData_ControlAEList's identical type list.
			addListData<XmlElm_AdvancedWeb, XmlElm_ControlAEList, XmlElm_ControlAERecord, XmlData_ControlAEList, XmlData_ControlAERecord>(data);
		}

		/// <summary>
		/// 「操作盤AE設定一覧」の取得
		/// </summary>
		/// <returns>データのリスト</returns>
		public IEnumerable<XmlData_ControlAEList> GetData_ControlAEList() {
			return getListData<XmlElm_AdvancedWeb, XmlElm_ControlAEList, XmlElm_ControlAERecord, XmlData_ControlAEList, XmlData_ControlAERecord>();
		}

	}
}
