/*
 * Data objects for Ic meter connections: XmlData_MeterIcConnectionList holds
 * XmlData_MeterIcConnectionRecord items, and each record exposes the five attributes of a
 * MeterIcConnectionRecord element as integers. Each property reads its value from the attribute
 * object of the matching XmlElm_MeterIcConnectionRecord nested class through the base get. It
 * writes by handing set a new instance of that class.
 */
using System;

namespace XmlParser.XML_Apportion{
    /// <summary>
    /// XML<MeterIcConnectionList>に対応するデータクラス
    /// １つクラスに対してXMLの<MeterIcConnectionRecord>が属する
    /// </summary>
    public class XmlData_MeterIcConnectionList : ListDataIfBase<XmlData_MeterIcConnectionRecord> {
        //-----------------------------------------------------
        //モニタリング用イベントハンドラ
        //-----------------------------------------------------
        void AddMonitorValue(Enum e) {
        }
    }

    /// <summary>
    /// XML<MeterIcConnectionRecord>に対応するデータクラス
    /// 各XML属性はプロパティとして利用できる。
    /// </summary>
    public class XmlData_MeterIcConnectionRecord : DataIfBase {

        /// <summary>接続済みメータのAE回線番号</summary>
        public int MeterAeSubNo {
            // Backed by the MeterAeSubNo attribute, declared 1 to 4.
            get => get<XmlElm_MeterIcConnectionRecord.XmlAttr_MeterAeSubNo>().Value;
            private set => set(new XmlElm_MeterIcConnectionRecord.XmlAttr_MeterAeSubNo {
                Value = value
            });
        }
        /// <summary>接続済みメータのアドレス</summary>
        public int MeterAddress {
            // Backed by the MeterAddress attribute, which allows 0 as well as 1 to 50.
            get => get<XmlElm_MeterIcConnectionRecord.XmlAttr_MeterAddress>().Value;
            private set => set(new XmlElm_MeterIcConnectionRecord.XmlAttr_MeterAddress {
                Value = value
            });
        }
        /// <summary>接続済みメータのメータ用ch</summary>
        public int MeterChannelNo {
            // Named MeterChannelNo but backed by the MeterNo attribute, declared 1 to 4.
            get => get<XmlElm_MeterIcConnectionRecord.XmlAttr_MeterNo>().Value;
            private set => set(new XmlElm_MeterIcConnectionRecord.XmlAttr_MeterNo {
                Value = value
            });
        }

        /// <summary>メータ接続済み再室内機のAE回路番号</summary>
        public int ConnectedUnitAeSubNo {
            get => get<XmlElm_MeterIcConnectionRecord.XmlAttr_UnitAeSubNo>().Value;
            private set => set(new XmlElm_MeterIcConnectionRecord.XmlAttr_UnitAeSubNo {
                Value = value
            });
        }

        /// <summary>メータ接続済み再室内機のアドレス</summary>
        public int ConnectedUnitAddress {
            // Backed by UnitAddress, declared 1 to 50 for this record type.
            get => get<XmlElm_MeterIcConnectionRecord.XmlAttr_UnitAddress>().Value;
            private set => set(new XmlElm_MeterIcConnectionRecord.XmlAttr_UnitAddress {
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
        public XmlData_MeterIcConnectionRecord(int meterAeSubno, int meterAddress, int meterCh, int unitAeSubno, int unitAddress) {
            // Assigns the five values in the order the loader reads the attributes. The setters
            // are private, and within this class only this constructor calls them.
            MeterAeSubNo = meterAeSubno;
            MeterAddress = meterAddress;
            MeterChannelNo = meterCh;

            ConnectedUnitAeSubNo = unitAeSubno;
            ConnectedUnitAddress = unitAddress;
        }
        /// <summary>
        /// The parameterless form sets no attributes.
        /// </summary>
        public XmlData_MeterIcConnectionRecord() { }
    }
}
