using System;
using System.Collections.Generic;
using static XmlParser.XML_Measure.XmlElm_Measure;

namespace XmlParser.XML_Measure
{
    /// <summary>
    /// OCノードの内容
    /// </summary>
    public class XmlData_MeasureOC : DataIfBase
    {
        /// <summary>モニタ種別毎に属性クラス型をキーとしたテーブル</summary>
        private static Dictionary<Enum, Type> tbl = new Dictionary<Enum, Type>()
        {
            {MonitorValue.Measurement,   typeof(XmlAttr_Measurement)},
        };

        #region モニタ種別定義
        /// <summary>モニタ種別</summary>
        public enum MonitorValue
        {
            /// <summary>
            /// This is the only monitored value on this node, and tbl holds just this one key.
            /// </summary>
            Measurement,
        }

        /// <summary>モニタアドレス設定プロパティ</summary>
        public int Address
        {
            // This node keeps its device number in XmlAttr_OCAddress, not XmlAttr_Address like the
            // Measure classes.
            get => base.get<XmlAttr_OCAddress>().Value;
            set => base.set(new XmlAttr_OCAddress() { Value = value });
        }

        /// <summary>拡張OC計測値プロパティ</summary>
        public MeasurementValues Measurement
        {
            get => base.get<XmlAttr_Measurement>().Value;
            set => base.set(new XmlAttr_Measurement() { Value = value });
        }
        #endregion ここまで

        #region コンストラクタ定義
        /// <summary>コンストラクタ</summary>
        /// <param name="address">アドレス指定</param>
        public XmlData_MeasureOC(int address) : this()
        {
            // Address is set after this() has passed tbl to the base.
            Address = address;
        }

        /// <summary>コンストラクタ</summary>
        internal XmlData_MeasureOC() : base(tbl)
        { }
        #endregion ここまで
    }
}
