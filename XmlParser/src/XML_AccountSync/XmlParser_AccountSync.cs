// V7.2.00
// 

using System.Xml.Linq;

namespace XmlParser.XML_AccountSync {
///////////////////////////////////////////////////////////////////////////////
// XMLParser
///////////////////////////////////////////////////////////////////////////////

	/// <summary>
	/// 「時間帯マスタ同期」から呼び出される回路定義
	/// </summary>
	public class XMLParser_AccountSync : XmlParser {
		
		/// <summary>
		/// 無引数コンストラクタ
		/// </summary>
		public XMLParser_AccountSync() { }

		/// <summary>
		/// モデル指定コンストラクタ
		/// </summary>
		/// <param name="model">モデル指定</param>
		/// <param name="ver">バージョン指定</param>
		public XMLParser_AccountSync(ScModelTypes model, ScVersion ver) : base(model, ver) { }

#region loadXElement
		/// <summary>
		/// loadの本体
		/// </summary>
		/// <param name="xElmRoot">ルート要素</param>
		protected override void loadXElement(XElement xElmRoot) {
			// Clearing first means a second load replaces the earlier data instead of adding to
			// it.
			ClearData();
			loadSubXElements<XmlElm_AccountSync>(xElmRoot);
		}
#endregion

#region SetData
		/// <summary>
		/// データの格納
		/// </summary>
		/// <param name="data">「時間帯マスタ同期」</param>
		public void SetData_AccountSync(XmlData_AccountSync data) {
			// This parser has no GetData method; AccountSync is only ever written out.
			elements.Add(data.createXmlElm<XmlElm_AccountSync>());
		}
#endregion

	}
}
