using System.Xml.Linq;

namespace XmlParser.XML_AdvancedWeb {
#region XmlData

	/// <summary>
	/// 「操作盤AE設定一覧」
	/// </summary>
	public class XmlData_ControlAEList : ListDataIfBase<XmlData_ControlAERecord> {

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
	/// 「操作盤AE設定一覧」定義
	/// </summary>
	public class XmlElm_ControlAEList : XmlElmBase {

		/// <summary>
		/// XML要素名
		/// </summary>
		public static string Name = "ControlAeList";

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
			// This list element has no attributes of its own; it only holds ControlAeRecord
			// children.
			attributes.Clear();
			elements.Clear();
			loadSubElementFromXElement<XmlElm_ControlAERecord>(xElm);
		}
#endregion
	}
#endregion
}
