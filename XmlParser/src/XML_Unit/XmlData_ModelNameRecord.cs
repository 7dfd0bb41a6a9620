/*
 * Holds one record's Address and ModelName, each stored as its XmlElm_ModelNameRecord attribute
 * type through the base get/set. The setters are private, so only the two-argument constructor
 * assigns them.
 */
using System;


namespace XmlParser.XML_Unit
{
	/// <summary>
	/// クラス名   ：XmlData_ModelNameRecord<br/>
	/// クラス概要 ：Xmlの設定項目値<br/>
	/// </summary>
	public class XmlData_ModelNameRecord : DataIfBase
	{
		//--- プロパティ ---
		public int Address
		{
			get
			{
				return this.get<XmlElm_ModelNameRecord.XmlAttr_Address>().Value;
			}
			private set
			{
				this.set(new XmlElm_ModelNameRecord.XmlAttr_Address(){Value = value});
			}
		}
		public string ModelName
		{
			get
			{
				return this.get<XmlElm_ModelNameRecord.XmlAttr_ModelName>().Value;
			}
			private set
			{
				this.set(new XmlElm_ModelNameRecord.XmlAttr_ModelName(){Value = value});
			}
		}
		#region モニタリング用
		private void AddMonitorValue(Enum e)
		{
		}
		#endregion モニタリング用
		#region コンストラクタ、デストラクタ
		/// <summary>コンストラクタ</summary>
		public XmlData_ModelNameRecord(int address, string modelName)
		{
			// The limits for Address (0 to 250) and ModelName (50 characters) are defined on the
			// attribute classes and are not checked in this class.
			this.Address = address;
			this.ModelName = modelName;
		}
		/// <summary>コンストラクタ</summary>
		public XmlData_ModelNameRecord()
		{
		}
		#endregion コンストラクタ、デストラクタ
	}
}
