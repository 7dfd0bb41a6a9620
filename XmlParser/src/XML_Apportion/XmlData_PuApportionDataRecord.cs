/*
 * Data object for one PuApportionDataRecord. It exposes the record's Address and standby power as
 * typed properties backed by the XmlElm_PuApportionDataRecord attribute classes. Their setters are
 * private, and within this class only the two-argument constructor calls them.
 */
using System;

namespace XmlParser.XML_Apportion{
    /// <summary>
    /// XML<PuApportionDataRecord>に対応するデータクラス
    /// 各XML属性はプロパティとして利用できる。
    /// </summary>
    public class XmlData_PuApportionDataRecord : DataIfBase {
        /// <summary>アドレス</summary>
        public int Address {
            // Backed by the Address attribute, declared 51 to 100.
            get => get<XmlElm_PuApportionDataRecord.XmlAttr_Address>().Value;
            private set => set(new XmlElm_PuApportionDataRecord.XmlAttr_Address {
                Value = value
            });
        }

        /// <summary>待機時およびOFF 時電力</summary>
        public double StandbyPowerConsumption {
            // Backed by the Standby attribute, declared 0 to 1 with 3 decimal places.
            get => get<XmlElm_PuApportionDataRecord.XmlAttr_Standby>().Value;
            private set => set(new XmlElm_PuApportionDataRecord.XmlAttr_Standby {
                Value = value
            });
        }
        //-----------------------------------------------------
        //モニタリング用イベントハンドラ
        //-----------------------------------------------------
        void AddMonitorValue(Enum e) {
        }
        //-----------------------------------------------------
        //コンストラクタ
        //-----------------------------------------------------
        public XmlData_PuApportionDataRecord(int puAddress, double standbyPC) {
            Address = puAddress;
            StandbyPowerConsumption = standbyPC;
        }
        /// <summary>
        /// The parameterless form leaves both attributes unset.
        /// </summary>
        public XmlData_PuApportionDataRecord() { }
    }
}
