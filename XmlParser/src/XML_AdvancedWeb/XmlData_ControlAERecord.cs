using System.Xml.Linq;

namespace XmlParser.XML_AdvancedWeb {
///////////////////////////////////////////////////////////////////////////////
// XmlData
///////////////////////////////////////////////////////////////////////////////
#region XmlData

	/// <summary>
	/// 「操作盤AE設定一覧」Record
	/// </summary>
	public class XmlData_ControlAERecord : DataIfBase {

		//それぞれの派生クラスに登録が必要なのと今のところないので省略中
		/// <summary>
		/// モニタリング対象の登録
		/// </summary>
		/// <param name="e">モニタリング対象</param>
		public void AddMonitorValue(System.Enum e) { }

		/// <summary>
		/// AE装置番号(1～40) (セレクタ）
		/// </summary>
		public int AeNo {
			// AeNo (1 to 40) and AeSubNo (0 to 4) select the device. Their setters are private,
			// but ConnectionIP is public so it can be changed on an existing record.
			get { return get<XmlElm_ControlAERecord.XmlAttr_AeNo>().Value; }
			private set { set(new XmlElm_ControlAERecord.XmlAttr_AeNo { Value = value }); }
		}
		/// <summary>
		/// AE装置枝番号(0～4)  (セレクタ）
		/// </summary>
		public int AeSubNo {
			get { return get<XmlElm_ControlAERecord.XmlAttr_AeSubNo>().Value; }
			private set { set(new XmlElm_ControlAERecord.XmlAttr_AeSubNo { Value = value }); }
		}
		/// <summary>
		/// 接続先AE機器のIPアドレス
		/// </summary>
		public string ConnectionIP {
			get { return get<XmlElm_ControlAERecord.XmlAttr_ConnectionIP>().Value; }
			set { set(new XmlElm_ControlAERecord.XmlAttr_ConnectionIP { Value = value }); }
		}
		
		/// <summary>
		/// 全要素指定コンストラクタ
		/// </summary>
		/// <param name="aeNo">AE</param>
		/// <param name="aeSubNo">AE枝番</param>
		/// <param name="connectionIp">接続先IP</param>
		public XmlData_ControlAERecord(int aeNo, int aeSubNo, string connectionIp) {
			// The IP address is passed through Utility.checkStringIPv4Ex both when it is read and
			// when it is written, so what is stored may differ from the string that was given.
			AeNo = aeNo;
			AeSubNo = aeSubNo;
			ConnectionIP = connectionIp;
		}
		
		/// <summary>
		/// 無引数コンストラクタ
		/// </summary>
		public XmlData_ControlAERecord() { }
	}
#endregion

#region XmlElm
	/// <summary>
	/// 「操作盤AE設定一覧」Record定義
	/// </summary>
	public class XmlElm_ControlAERecord : XmlElmBase {

		/// <summary>
		/// XML要素名
		/// </summary>
		public static string Name = "ControlAeRecord";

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
			// Attributes are read in a fixed order; elements is cleared because a record has no
			// children.
			attributes.Clear();
			loadAttributeFromXElement<XmlAttr_AeNo>(xElm);
			loadAttributeFromXElement<XmlAttr_AeSubNo>(xElm);
			loadAttributeFromXElement<XmlAttr_ConnectionIP>(xElm);
			elements.Clear();
		}
#endregion

#region Attribute
		/// <summary>
		/// AE装置番号(1～40) (セレクタ）
		/// </summary>
		public class XmlAttr_AeNo : XmlIntAttrBase {
			/// <summary>
			/// XML属性名
			/// </summary>
			public static string Name = "AeNo";
			/// <summary>
			/// XML属性名
			/// </summary>
			public override string AttrName { get { return Name; } }
			/// <summary>
			/// MIN
			/// </summary>
			public override int MIN { get { return 1; } }
			/// <summary>
			/// MAX
			/// </summary>
			public override int MAX { get { return 40; } }
		}
		/// <summary>
		/// AE装置枝番号(0～4)  (セレクタ）
		/// </summary>
		public class XmlAttr_AeSubNo : XmlIntAttrBase {
			/// <summary>
			/// XML属性名
			/// </summary>
			public static string Name = "AeSubNo";
			/// <summary>
			/// XML属性名
			/// </summary>
			public override string AttrName { get { return Name; } }
			/// <summary>
			/// MIN
			/// </summary>
			public override int MIN { get { return 0; } }
			/// <summary>
			/// MAX
			/// </summary>
			public override int MAX { get { return 4; } }
		}
		/// <summary>
		/// 接続先AE機器のIPアドレス
		/// </summary>
		public class XmlAttr_ConnectionIP : XmlAttrBase {
			/// <summary>
			/// XML属性名
			/// </summary>
			public static string Name = "ConnectionIP";
			/// <summary>
			/// XML属性名
			/// </summary>
			public override string AttrName { get { return Name; } }
			
			/// <summary>
			/// string型へのダイレクトアクセス
			/// </summary>
			public string Value {
				get;
				set;
			}
			
			/// <summary>
			/// Xmlへの書き込み可能時の処理
			/// </summary>
			/// <param name="model"></param>
			/// <param name="ver"></param>
			/// <returns></returns>
			protected override string toXmlString(ScModelTypes model, ScVersion ver) {
				// Writing re-checks Value, so a value set directly on the property is still
				// checked before it is output.
				return Utility.checkStringIPv4Ex(Value);
			}

			/// <summary>
			/// Xml読み込み時の処理
			/// </summary>
			/// <param name="xmlString"></param>
			protected override void fromXmlString(string xmlString) {
				// The string read from the file is checked before it is stored, so Value holds the
				// checked result rather than the raw text.
				Value = Utility.checkStringIPv4Ex(xmlString);
			}
		}
#endregion
	}
#endregion
}
