// 
// 2011/06/02 ログイン有効時間　
// 

using System.Xml.Linq;

namespace XmlParser.XML_Account {
///////////////////////////////////////////////////////////////////////////////
// XMLParser
///////////////////////////////////////////////////////////////////////////////

	/// <summary>
	/// 「ログイン有効時間」から呼び出される回路定義
	/// </summary>
	public class XMLParser_Account : XmlParser {
		
		/// <summary>
		/// 無引数コンストラクタ
		/// </summary>
		public XMLParser_Account() { }

		/// <summary>
		/// モデル指定コンストラクタ
		/// </summary>
		/// <param name="model">モデル指定</param>
		/// <param name="ver">バージョン指定</param>
		public XMLParser_Account(ScModelTypes model, ScVersion ver) : base(model, ver) { }

#region loadXElement
		/// <summary>
		/// loadの本体
		/// </summary>
		/// <param name="xElmRoot">ルート要素</param>
		protected override void loadXElement(XElement xElmRoot) {
			// Clearing first means a second load replaces the earlier data instead of adding to
			// it.
			ClearData();
			loadSubXElements<XmlElm_Account>(xElmRoot);
		}
#endregion

#region SetData
		/// <summary>
		/// データの格納
		/// </summary>
		/// <param name="data">「ログイン有効時間」</param>
		public void SetData_Account(XmlData_Account data) {
			// Each call adds another Account element; GetData_Account reads back only the first
			// one that has attributes.
			elements.Add(data.createXmlElm<XmlElm_Account>());
		}
#endregion

#region GetData
		/// <summary>
		/// データの取得
		/// </summary>
		/// <returns>「ログイン有効時間」</returns>
		public XmlData_Account GetData_Account() {
			XmlData_Account data = new XmlData_Account();

			// Elements with no attributes are skipped, so the first one that has attributes is the
			// one read.
			foreach(XmlElm_Account xmlData in elements) {
				if(xmlData.Attributes.Count > 0) {
					data.load(xmlData.Attributes.Values);
					break;
				}
			}
			// When no element has attributes, this is a new object with nothing loaded.
			return data;
		}
#endregion
	}
}
