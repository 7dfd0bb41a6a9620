using System;
using System.Collections.Generic;
using static XmlParser.XML_AE50SystemData.XmlElm_AE50SystemData;

namespace XmlParser.XML_AE50SystemData
{
    /// <summary>
    /// AEｻｰﾋﾞｽﾂｰﾙ本体の情報を保持しているクラス
    /// </summary>
    public class XmlData_AE50SystemData : DataIfBase
    {
        /// <summary>
        /// 監視項目
        /// </summary>
        public enum MonitorValue
        {
            /// <summary>
            /// AeSubNo is not in this table; it is set only through the constructor.
            /// </summary>
            ConnectionIP
        }

        /// <summary>
        /// 各監視項目と、属性の関連付け
        /// </summary>
        private static Dictionary<Enum, Type> tbl = new Dictionary<Enum, Type>()
        {
            {MonitorValue.ConnectionIP, typeof(XmlAttr_ConnectionIP)}
        };

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="subNo"></param>
        public XmlData_AE50SystemData(int subNo) : this()
        {
            // AeSubNo is limited to 1 to 4 by its attribute.
            this.AeSubNo = subNo;
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public XmlData_AE50SystemData() : base(tbl)
        {
        }

        /// <summary>
        /// XmlElm_AE50SystemData::AeSubNo
        /// </summary>
        public int AeSubNo
        {
            get { return this.get<XmlAttr_AeSubNo>().Value; }
            // The setter is private, so the sub-number is fixed at construction or by loading.
            private set { this.set(new XmlElm_AE50SystemData.XmlAttr_AeSubNo() { Value = value }); }
        }

        /// <summary>
        /// XmlElm_AE50SystemData::ConnectionIP
        /// </summary>
        public string ConnectionIP
        {
            get { return this.get<XmlAttr_ConnectionIP>().Value; }
            set { this.set(new XmlElm_AE50SystemData.XmlAttr_ConnectionIP() { Value = value }); }
        }
    }
}
