/*
 * Data object for one IoNameList: a list of XmlData_IoNameRecord items that carries an Address
 * attribute.
 */
using System;

namespace XmlParser.XML_AHC {
    /// <summary>
    /// XML『IoNameList』に対応するデータクラス
    /// </summary>
    public class XmlData_IoNameList : ListDataIfBase<XmlData_IoNameRecord> {
        //-----------------------------------------------------
        //プロパティ (XMLからの取得値/アクセス型メソッド)
        //-----------------------------------------------------
        /// <summary>XMLからの取得値：アドレス、条件：[201～250]</summary>
        public int Address {
            // The address is stored as an XmlAttr_Address object. It is read back through the base
            // get and replaced through set, so its declared range of 201 to 250 comes from that
            // attribute class.
            get => get<XmlElm_IoNameList.XmlAttr_Address>().Value;
            private set => set(new XmlElm_IoNameList.XmlAttr_Address {
                Value = value
            });
        }
        void AddMonitorValue(Enum e) {
        }
        //-----------------------------------------------------
        //コンストラクタ
        //-----------------------------------------------------
        public XmlData_IoNameList(int adrNo) {
            this.Address = adrNo;
        }
        /// <summary>
        /// The parameterless form sets no Address.
        /// </summary>
        public XmlData_IoNameList() { }
    }
}
