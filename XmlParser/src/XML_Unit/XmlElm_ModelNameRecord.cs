using System.Xml.Linq;


namespace XmlParser.XML_Unit
{
	/// <summary>
	/// クラス名   ：XmlElm_ModelNameRecord<br/>
	/// クラス概要 ：Xml Dictionaryの要素<br/>
	/// </summary>
	public class XmlElm_ModelNameRecord : XmlElmBase
	{
		//---public メンバ ---
		/// <summary>
		/// XML属性 Address型定義クラスXmlElmBase.XmlAttribute<Int>のサブクラス
		/// </summary>
		public class XmlAttr_Address : XmlIntAttrBase
		{
			/// <summary>属性名称</summary>
			public override string AttrName {get{return Name;}}
			/// <summary>最小値</summary>
			public override int MIN {get{return 0;}}
			/// <summary>最大値</summary>
			public override int MAX {get{return 250;}}
			/// <summary>属性名称</summary>
			public static string Name = "Address";
		}
		/// <summary>
		/// XML属性 ModelName型定義クラスXmlElmBase.XmlAttribute<String>のサブクラス
		/// </summary>
		public class XmlAttr_ModelName : XmlStringAttrBase
		{
			/// <summary>属性名称</summary>
			public override string AttrName {get{return Name;}}
			/// <summary>文字列最大長</summary>
			public override int MAX_LENGTH {get{return 50;}}
			/// <summary>属性名称</summary>
			public static string Name = "ModelName";
		}
		/// <summary>
		/// This element name must match the tag in the settings file; each record is a leaf with no
		/// sub-elements.
		/// </summary>
		public static string Name = "ModelNameRecord"; // 要素名称
		/// <summary>要素名称</summary>
		public override string ElemName {get{return Name;}}
		/// <summary>
		/// XElementを元にXmlElmBaseを更新する。継承先のXmlクラスで実装する。
		/// </summary>
		/// <param name="xElm">属性値を格納したXElement</param>
		internal override void LoadXElement(XElement xElm)
		{
			this.attributes.Clear(); // 属性リストをクリア
			// Address and ModelName are the only attributes read; any other attribute on the
			// element is ignored.
			this.loadAttributeFromXElement<XmlAttr_Address>(xElm);
			this.loadAttributeFromXElement<XmlAttr_ModelName>(xElm);
			// サブ要素　記載順にサブ要素を取得
			this.elements.Clear(); // サブ要素リストをクリア
		}
		#region コンストラクタ、デストラクタ
		#endregion コンストラクタ、デストラクタ
	}
}
