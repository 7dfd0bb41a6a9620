/*
 * Holds the two selector values of one W_CORE time master list, Season and WIndex. Each is kept as
 * an attribute object of XmlElm_WCoreTimeMasterList through the base get and set. The records come
 * from the ListDataIfBase base typed on XmlData_WCoreTimeMasterRecord. Because the setters are
 * private, only the two-argument constructor can assign the values.
 */
namespace XmlParser.XML_AccountMaster {
///////////////////////////////////////////////////////////////////////////////
// XmlData - 詳細
///////////////////////////////////////////////////////////////////////////////
	/// <summary>
	/// 「時間帯マスタ(W_CORE時間)」
	/// </summary>
	public class XmlData_WCoreTimeMasterList : ListDataIfBase<XmlData_WCoreTimeMasterRecord> {
		/// <summary>
		///  作成対象とする"平休"
		/// </summary>
		public WCoreSeasonValues Season {
			// Reads the Season attribute object's value, so it reflects whatever the constructor
			// or the base stored.
			get { return get<XmlElm_WCoreTimeMasterList.XmlAttr_Season>().Value; }
			private set { set(new XmlElm_WCoreTimeMasterList.XmlAttr_Season { Value = value }); }
		}
		/// <summary>
		/// 作成対象とする"時間帯"-Index
		/// </summary>
		public WCoreWIndexValues WIndex {
			get { return get<XmlElm_WCoreTimeMasterList.XmlAttr_WIndex>().Value; }
			private set { set(new XmlElm_WCoreTimeMasterList.XmlAttr_WIndex { Value = value }); }
		}

		// === 以下共通操作
		private void AddMonitorValue(System.Enum e) { }
		/// <summary>
		/// 全要素指定コンストラクタ
		/// </summary>
		/// <param name="season">平休</param>
		/// <param name="wIndex">時間帯-Index</param>
		public XmlData_WCoreTimeMasterList(WCoreSeasonValues season, WCoreWIndexValues wIndex) {
			// Each assignment wraps the value in a new attribute object and hands it to the base
			// set.
			Season = season;
			WIndex = wIndex;
		}
		/// <summary>
		/// 全要素未指定コンストラクタ
		/// </summary>
		public XmlData_WCoreTimeMasterList() { }
	}
}
