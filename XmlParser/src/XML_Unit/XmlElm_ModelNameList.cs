using System.Xml.Linq;


namespace XmlParser.XML_Unit
{
	/// <summary>
	/// クラス名   ：XmlElm_ModelNameList<br/>
	/// クラス概要 ：Xml Dictionaryの要素<br/>
	/// </summary>
	public class XmlElm_ModelNameList : XmlElmBase
	{
		//---public メンバ ---
		/// <summary>
		/// XML属性 AeSubNo型定義クラスXmlElmBase.XmlAttribute<Int>のサブクラス
		/// </summary>
		public class XmlAttr_AeSubNo : XmlIntAttrBase
		{
			/// <summary>属性名称</summary>
			public override string AttrName {get{return Name;}}
			/// <summary>最小値</summary>
			public override int MIN {get{return 0;}}
			/// <summary>最大値</summary>
			public override int MAX {get{return 4;}}
			/// <summary>属性名称</summary>
			public static string Name = "AeSubNo";
		}
		/// <summary>
		/// This element name must match the tag in the settings file, or the element will not be
		/// found on load.
		/// </summary>
		public static string Name = "ModelNameList"; // 要素名称
		/// <summary>要素名称</summary>
		public override string ElemName {get{return Name;}}
		/// <summary>
		/// XElementを元にXmlElmBaseを更新する。継承先のXmlクラスで実装する。
		/// </summary>
		/// <param name="xElm">属性値を格納したXElement</param>
		internal override void LoadXElement(XElement xElm)
		{
			// Attributes and sub-elements are cleared first so that reloading the same object does
			// not keep values from an earlier load.
			this.attributes.Clear(); // 属性リストをクリア
			this.loadAttributeFromXElement<XmlAttr_AeSubNo>(xElm);
			// サブ要素　記載順にサブ要素を取得
			this.elements.Clear(); // サブ要素リストをクリア
			// Each ModelNameRecord child is read in the order it appears in the document, so the
			// record order follows the file.
			this.loadSubElementFromXElement<XmlElm_ModelNameRecord>(xElm);
		}
		#region コンストラクタ、デストラクタ
		#endregion コンストラクタ、デストラクタ
	}
}
