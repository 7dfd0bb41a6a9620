/*
 * Reads and writes the bulk time-band master document. loadXElement rebuilds the parsed elements
 * from an XML root, SetData_AccountMaster appends one element built from top-level data, and
 * GetData_AccountMaster reads the first element back. The W_CORE time, Y_CORE date and Y_CORE time
 * lists go in and out through the generic addListData and getListData helpers. Each pair of Add
 * and Get calls names the same five element and data types.
 */
using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_AccountMaster {
///////////////////////////////////////////////////////////////////////////////
// XMLParser
///////////////////////////////////////////////////////////////////////////////

	/// <summary>
	/// 「時間帯マスタ(一括)」から呼び出される回路定義
	/// </summary>
	public class XMLParser_AccountMaster : XmlParser {
#region WCore
		/// <summary>
		/// 「時間帯マスタ(W_CORE時間)」の追加
		/// </summary>
		/// <param name="data">データ</param>
		public void AddData_WCoreTimeMasterList(XmlData_WCoreTimeMasterList data) {
			// The five type arguments run from XmlElm_AccountMaster down to the record data class
			// and match GetData_WCoreTimeMasterList's call exactly; change one and the other must
			// change with it, or the two sides no longer name the same element types.
			addListData<XmlElm_AccountMaster, XmlElm_WCoreTimeMasterList, XmlElm_WCoreTimeMasterRecord, XmlData_WCoreTimeMasterList, XmlData_WCoreTimeMasterRecord>(data);
		}
		/// <summary>
		/// 「時間帯マスタ(W_CORE時間)」の追加
		/// </summary>
		/// <param name="datas">データリスト</param>
		public void AddData_WCoreTimeMasterLists(IEnumerable<XmlData_WCoreTimeMasterList> datas) {
			// Adds each list in enumeration order through the single-list method; an empty
			// sequence adds nothing, and a null one throws when foreach asks for its enumerator.
			foreach (var data in datas) {
				AddData_WCoreTimeMasterList(data);
			}
		}

		/// <summary>
		/// 「時間帯マスタ(W_CORE時間)」の取得
		/// </summary>
		/// <returns>データのリスト</returns>
		public IEnumerable<XmlData_WCoreTimeMasterList> GetData_WCoreTimeMasterList() {
			return getListData<XmlElm_AccountMaster, XmlElm_WCoreTimeMasterList, XmlElm_WCoreTimeMasterRecord, XmlData_WCoreTimeMasterList, XmlData_WCoreTimeMasterRecord>();
		}
#endregion

		/// <summary>
		/// 無引数コンストラクタ
		/// </summary>
		public XMLParser_AccountMaster() { }

		/// <summary>
		/// モデル指定コンストラクタ
		/// </summary>
		/// <param name="model">モデル指定</param>
		/// <param name="ver">バージョン指定</param>
		public XMLParser_AccountMaster(ScModelTypes model, ScVersion ver) : base(model, ver) { }

#region loadXElement
		/// <summary>
		/// loadの本体
		/// </summary>
		/// <param name="xElmRoot">ルート要素</param>
		protected override void loadXElement(XElement xElmRoot) {
			// Runs before loadSubXElements, so whatever ClearData resets is done ahead of reading
			// the new root and not on top of it.
			ClearData();
			loadSubXElements<XmlElm_AccountMaster>(xElmRoot);
		}
#endregion

#region SetData
		/// <summary>
		/// データの格納
		/// </summary>
		/// <param name="data">「時間帯マスタ(一括)」</param>
		public void SetData_AccountMaster(XmlData_AccountMaster data) {
			// Each call appends a new element built from the data and replaces nothing, so two
			// calls leave two elements, and GetData_AccountMaster reads only the first of them
			// that has attributes.
			elements.Add(data.createXmlElm<XmlElm_AccountMaster>());
		}
#endregion

#region GetData
		/// <summary>
		/// データの取得
		/// </summary>
		/// <returns>「時間帯マスタ(一括)」</returns>
		public XmlData_AccountMaster GetData_AccountMaster() {
			// Starts from a default-constructed object, which comes back unchanged when no element
			// has any attributes.
			XmlData_AccountMaster data = new XmlData_AccountMaster();

			// foreach casts each entry to XmlElm_AccountMaster, so an element of another type in
			// the collection raises InvalidCastException here.
			foreach(XmlElm_AccountMaster xmlData in elements) {
				if(xmlData.Attributes.Count > 0) {
					data.load(xmlData.Attributes.Values);
					// Stops at the first element with attributes; any later ones are ignored.
					break;
				}
			}
			return data;
		}
#endregion

#region YCore
		/// <summary>
		/// 「時間帯マスタ(Y_CORE日付)」の追加
		/// </summary>
		/// <param name="data">データ</param>
		public void AddData_YCoreDateList(XmlData_YCoreDateList data) {
			// Same pattern for Y_CORE dates; the type list matches GetData_YCoreDateList below.
			addListData<XmlElm_AccountMaster, XmlElm_YCoreDateList, XmlElm_YCoreDateRecord, XmlData_YCoreDateList, XmlData_YCoreDateRecord>(data);
		}

		/// <summary>
		/// 「時間帯マスタ(Y_CORE日付)」の取得
		/// </summary>
		/// <returns>データのリスト</returns>
		public IEnumerable<XmlData_YCoreDateList> GetData_YCoreDateList() {
			return getListData<XmlElm_AccountMaster, XmlElm_YCoreDateList, XmlElm_YCoreDateRecord, XmlData_YCoreDateList, XmlData_YCoreDateRecord>();
		}

		/// <summary>
		/// 「時間帯マスタ(Y_CORE時間)」の追加
		/// </summary>
		/// <param name="data">データ</param>
		public void AddData_YCoreTimeMasterList(XmlData_YCoreTimeMasterList data) {
			addListData<XmlElm_AccountMaster, XmlElm_YCoreTimeMasterList, XmlElm_YCoreTimeMasterRecord, XmlData_YCoreTimeMasterList, XmlData_YCoreTimeMasterRecord>(data);
		}

		/// <summary>
		/// 「時間帯マスタ(Y_CORE時間)」の追加
		/// </summary>
		/// <param name="datas">データリスト</param>
		public void AddData_YCoreTimeMasterLists(IEnumerable<XmlData_YCoreTimeMasterList> datas) {
			// One add per list, in order, as in AddData_WCoreTimeMasterLists.
			foreach(var data in datas) {
				AddData_YCoreTimeMasterList(data);
			}
		}
		
		/// <summary>
		/// 「時間帯マスタ(Y_CORE時間)」の取得
		/// </summary>
		/// <returns>データのリスト</returns>
		public IEnumerable<XmlData_YCoreTimeMasterList> GetData_YCoreTimeMasterList() {
			return getListData<XmlElm_AccountMaster, XmlElm_YCoreTimeMasterList, XmlElm_YCoreTimeMasterRecord, XmlData_YCoreTimeMasterList, XmlData_YCoreTimeMasterRecord>();
		}


#endregion

	}
}
