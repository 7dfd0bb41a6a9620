using System.Xml.Linq;

namespace XmlParser.XML_AdvancedWeb {
#region XmlData

	/// <summary>
	/// 「AEシリアル番号階層対応表」
	/// </summary>
	public class XmlData_AdvancedWebFloorGroupList : ListDataIfBase<XmlData_AdvancedWebFloorGroupRecord> {

		//それぞれの派生クラスに登録が必要なのと今のところないので省略中
		/// <summary>
		/// モニタリング対象の登録
		/// </summary>
		/// <param name="e">モニタリング対象</param>
		public void AddMonitorValue(System.Enum e) { }
	}
#endregion

#region XmlElm
	/// <summary>
	/// 「AEシリアル番号階層対応表」定義
	/// </summary>
	public class XmlElm_AdvancedWebFloorGroupList : XmlElmBase {

		/// <summary>
		/// XML要素名
		/// </summary>
		public static string Name = "WebFGList";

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
			// This list element has no attributes of its own; it only holds WebFGRecord children.
			attributes.Clear();
			elements.Clear();
			loadSubElementFromXElement<XmlElm_AdvancedWebFloorGroupRecord>(xElm);
		}
#endregion
	}
#endregion
}
