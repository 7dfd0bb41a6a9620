using System;
using System.Collections.Generic;
using static XmlParser.XML_GuiData.XmlElm_GuiData;

namespace XmlParser.XML_GuiData
{
    /// <summary>
    /// GUIデータの情報を保持しているクラス
    /// </summary>
    public class XmlData_GuiData : DataIfBase
    {
        /// <summary>
        /// 監視項目
        /// </summary>
        public enum MonitorValue
        {
            /// <summary>
            /// Single monitored item, mapped to the RoomTemp attribute through tbl below.
            /// </summary>
            RoomTemp
        }

        /// <summary>
        /// 各監視項目と、属性の関連付け
        /// </summary>
        private static Dictionary<Enum, Type> tbl = new Dictionary<Enum, Type>()
        {
            {MonitorValue.RoomTemp, typeof(XmlAttr_RoomTemp)}
        };

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public XmlData_GuiData() : base(tbl)
        {

        }

        /// <summary>
        /// XmlElm_GuiData::RoomTemp
        /// </summary>
        public RoomTempLCDValues RoomTemp
        {
            // Reading the value goes through the stored RoomTemp attribute instance.
            get { return this.get<XmlAttr_RoomTemp>().Value; }
            // Setting the value replaces the stored attribute with a new instance.
            set { this.set(new XmlElm_GuiData.XmlAttr_RoomTemp() { Value = value }); }
        }
    }
}
