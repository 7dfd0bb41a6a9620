/*
 * Holds a list's AeSubNo, stored as an XmlAttr_AeSubNo attribute through the base get/set. The
 * setter is private, so only the int constructor assigns it.
 */
using System.Collections.Generic;
using System.Linq;
using System;


namespace XmlParser.XML_Unit
{
	/// <summary>
	/// クラス名   ：XmlData_ModelNameList<br/>
	/// クラス概要 ：Xmlの設定項目値<br/>
	/// </summary>
	public class XmlData_ModelNameList : ListDataIfBase<XmlData_ModelNameRecord>
	{
		//--- プロパティ ---
		public int AeSubNo
		{
			get
			{
				return this.get<XmlElm_ModelNameList.XmlAttr_AeSubNo>().Value;
			}
			private set
			{
				this.set(new XmlElm_ModelNameList.XmlAttr_AeSubNo(){Value = value});
			}
		}
		/// <summary>AeSubNo ListNo範囲</summary>
		public static IEnumerable<int> GetAeSubNoRange()
		{
			XmlElm_ModelNameList.XmlAttr_AeSubNo attr = new XmlElm_ModelNameList.XmlAttr_AeSubNo();
			// The count is MAX - MIN + 1 so that both bounds are included; with MIN 0 and MAX 4
			// this yields 0, 1, 2, 3, 4.
			return Enumerable.Range(attr.MIN, attr.MAX - attr.MIN + 1);
		}
		#region モニタリング用
		private void AddMonitorValue(Enum e)
		{
		}
		#endregion モニタリング用
		#region コンストラクタ、デストラクタ
		/// <summary>コンストラクタ</summary>
		public XmlData_ModelNameList(int aeSubNo)
		{
			this.AeSubNo = aeSubNo;
		}
		/// <summary>コンストラクタ</summary>
		public XmlData_ModelNameList()
		{
		}
		#endregion コンストラクタ、デストラクタ
	}
}
