using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_AccountSync {

#region XmlData

	/// <summary>
	/// 「時間帯マスタ同期」
	/// </summary>
	public class XmlData_AccountSync : DataIfBase {

		/// <summary>
		/// 「Core1時間帯作成」
		/// </summary>
		public CreateCoreTimeValues CreateCoreTime {
			// The property is set-only: a value loaded from a file stays on the element and is
			// written out again, but cannot be read here.
			set { set(new XmlElm_AccountSync.XmlAttr_CreateCoreTime { Value = value }); }
		}
		
		/// <summary>
		/// 無引数コンストラクタ
		/// </summary>
		public XmlData_AccountSync() { }
	}
#endregion

#region XmlElm
	/// <summary>
	/// 「時間帯マスタ同期」定義
	/// </summary>
	public class XmlElm_AccountSync : XmlElmBase {

		/// <summary>
		/// XML要素名
		/// </summary>
		public static string Name = "AccountSync";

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
			attributes.Clear();
			loadAttributeFromXElement<XmlAttr_CreateCoreTime>(xElm);
			elements.Clear();
		}
#endregion

#region CheckVersion
		/// <summary>
		/// 要素の存在チェック
		/// </summary>
		/// <param name="model">モデル指定</param>
		/// <param name="ver">バージョン指定</param>
		/// <returns></returns>
		protected override bool checkVersion(ScModelTypes model, ScVersion ver) {
			// Both conditions must be true: the model must be part of the AE_200_Series family and
			// the version at least 7.2. Otherwise checkVersion returns false.
			bool checked0 = true;

			//200/300/500シリーズ
			checked0 &= model.Is(ScModelTypes.AE_200_Series);
			//V7.2.00以降
			checked0 &= (double)ver >= 7.2;

			return checked0;
		}
#endregion

#region Attribute
		/// <summary>
		/// 「Core1時間帯作成」
		/// </summary>
		public class XmlAttr_CreateCoreTime : XmlValueAttrBase<CreateCoreTimeValues> {
			/// <summary>
			/// XML属性名
			/// </summary>
			public static string Name = "CreateCoreTime";
			/// <summary>
			/// XML属性名
			/// </summary>
			public override string AttrName { get { return Name; } }

			/// <summary>
			/// Only CORETIME has an XML string, so it is the only value this attribute can write or
			/// read.
			/// </summary>
			private Dictionary<string, CreateCoreTimeValues> tbl = new Dictionary<string, CreateCoreTimeValues>() {
				{ "CORETIME", CreateCoreTimeValues.CORETIME },
			};

			/// <summary>
			/// ValueとXmlStringとの対応テーブル
			/// </summary>
			protected override Dictionary<string, CreateCoreTimeValues> Tbl { get { return tbl; } }
		}

#endregion
	}
#endregion

}
