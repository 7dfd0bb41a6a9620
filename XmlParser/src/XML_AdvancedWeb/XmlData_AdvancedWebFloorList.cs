using System.Xml.Linq;

namespace XmlParser.XML_AdvancedWeb {
#region XmlData

	/// <summary>
	/// 「階層名称表示対応表」
	/// </summary>
	public class XmlData_AdvancedWebFloorList : ListDataIfBase<XmlData_AdvancedWebFloorRecord> {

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
	/// 「階層名称表示対応表」定義
	/// </summary>
	public class XmlElm_AdvancedWebFloorList : XmlElmBase {

		/// <summary>
		/// XML要素名
		/// </summary>
		public static string Name = "WebFList";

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
			// This list element has no attributes of its own; it only holds WebFRecord children.
			attributes.Clear();
			elements.Clear();
			loadSubElementFromXElement<XmlElm_AdvancedWebFloorRecord>(xElm);
		}
#endregion
	}
#endregion
}
