/*
 * Data object for one PuApportionDataList: a list of XmlData_PuApportionDataRecord items tagged
 * with an AeSubNo attribute. It also has a static helper that lists the permitted AeSubNo values.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace XmlParser.XML_Apportion{
    /// <summary>
    /// XML<PuApportionDataList>に対応するデータクラス
    /// １つクラスに対してXMLの<PuApportionDataRecord>が属する
    /// </summary>
    public class XmlData_PuApportionDataList : ListDataIfBase<XmlData_PuApportionDataRecord> {
        /// <summary>AeSubNoの適切な取りうる値の場合取得</summary>
        public static IEnumerable<int> GetAeSubNoRange() {
            // A new attribute instance is created only to read its MIN and MAX. With 1 and 4 the
            // range has 4 − 1 + 1 = 4 values: 1, 2, 3, 4.
            var attr = new XmlElm_PuApportionDataList.XmlAttr_AeSubNo();
            return Enumerable.Range(attr.MIN, attr.MAX - attr.MIN + 1);
        }

        /// <summary>AE回路番号</summary>
        public int AeSubNo {
            // Read and written through the AeSubNo attribute object of XmlElm_PuApportionDataList,
            // whose bounds GetAeSubNoRange reports.
            get => get<XmlElm_PuApportionDataList.XmlAttr_AeSubNo>().Value;
            private set => set(new XmlElm_PuApportionDataList.XmlAttr_AeSubNo {
                Value = value
            });
        }
        //-----------------------------------------------------
        //モニタリング用イベントハンドラ
        //-----------------------------------------------------
        void AddMonitorValue(Enum e) {
        }
        //コンストラクタ
        public XmlData_PuApportionDataList(int aeSubNo) {
            AeSubNo = aeSubNo;
        }
        public XmlData_PuApportionDataList() { }
    }
}
