/*
 * Maps system data between parsed XML and an XmlData_SystemData object. Loading clears the element
 * list, then loads XmlElm_SystemData sub-elements from the root. SetData_SystemData appends one
 * element built from the data, and GetData_SystemData reads back only the first element.
 */
using System.Xml.Linq;

namespace XmlParser.XML_SystemData
{
	public class XMLParser_SystemData : XmlParser
	{
		#region コンストラクタ
		public XMLParser_SystemData() { }
		public XMLParser_SystemData(ScModelTypes model, ScVersion ver) : base(model, ver) { }
		#endregion コンストラクタ
		#region メソッド
		/// <summary>
		/// パースしたXElementのListを取り出し、要素毎に属性値を取得する。
		/// </summary>
		protected override void loadXElement(XElement xElmRoot)
		{
			this.elements.Clear(); // サブ要素をクリア
			this.loadSubXElements<XmlElm_SystemData>(xElmRoot);
		}
		/// <summary>
		/// データクラスの属性を要素として追加する。
		/// </summary>
		/// <param name="data">システムデータクラス。</param>
		public void SetData_SystemData(XmlData_SystemData data)
		{
			this.elements.Add(data.createXmlElm<XmlElm_SystemData>());
		}
		public XmlData_SystemData GetData_SystemData()
		{
			XmlData_SystemData data = new XmlData_SystemData();
			foreach(XmlElm_SystemData elm in elements)
			{
				// An empty element list skips this loop and returns a freshly constructed object
				// with nothing loaded.
				data.load(elm.Attributes.Values);
				// サブ要素は1つのはずなので、1回で抜ける
				break;
			}
			return data;
		}
		#endregion メソッド
	}
}
