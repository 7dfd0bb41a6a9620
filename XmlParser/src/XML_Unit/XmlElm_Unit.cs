using System.Xml.Linq;


namespace XmlParser.XML_Unit
{
	/// <summary>
	/// クラス名   ：XmlElm_Unit<br/>
	/// クラス概要 ：Xml Dictionaryの要素<br/>
	/// </summary>
	public class XmlElm_Unit : XmlElmBase
	{
		//---public メンバ ---
		public static string Name = "Unit"; // 要素名称
		/// <summary>要素名称</summary>
		public override string ElemName {get{return Name;}}
		/// <summary>
		/// XElementを元にXmlElmBaseを更新する。継承先のXmlクラスで実装する。
		/// </summary>
		/// <param name="xElm">属性値を格納したXElement</param>
		internal override void LoadXElement(XElement xElm)
		{
			this.attributes.Clear(); // 属性リストをクリア
			// サブ要素　記載順にサブ要素を取得
			this.elements.Clear(); // サブ要素リストをクリア
			// Only ModelNameList children are taken from a Unit element, each carrying its own
			// AeSubNo.
			this.loadSubElementFromXElement<XmlElm_ModelNameList>(xElm);
		}
		//--- protemcted メンバ ---
		// 対象机種/バージョンの属性を持っているか
		// True : 属性を持っている
		// False：属性を持っていない
		protected override bool checkVersion(ScModelTypes model, ScVersion ver)
		{
			// Unit is supported only from version 7.4 upward, and the model is not checked; the
			// comparison depends on ScVersion converting to double.
			bool flag =
				((double)ver >= 7.4);
			return flag;
		}
		#region コンストラクタ、デストラクタ
		#endregion コンストラクタ、デストラクタ
	}
}
