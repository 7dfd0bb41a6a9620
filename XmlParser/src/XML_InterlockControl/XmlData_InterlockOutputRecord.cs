/*
 * Represents one output-side interlock record as typed properties over DataIfBase. Which
 * constructor builds it decides how the record is addressed: either by Group, or by Address
 * together with Point. All four setters are private, so the values are fixed at construction. The
 * attribute classes come from XmlElm_InterlockOutputRecord.
 */
using System.Linq;
using System.Collections.Generic;

namespace XmlParser.XML_InterlockControl {
    /// <summary>
    /// OUTPUTモードのインターロック制御RECORD情報の管理情報クラス
    /// </summary>
    public class XmlData_InterlockOutputRecord : DataIfBase {
        /// <summary>
        /// SUBNOを設定する場合の番号<br/>
        /// 初期値は0<br/>
        /// </summary>
        public int AeSubNo {
            get {
                // An absent AeSubNo reads as 0. This pairs with the setter, which never stores 0,
                // so a record built with subNo 0 reads back 0 without the attribute ever being
                // written.
                if (!exists<XmlElm_InterlockOutputRecord.XmlAttr_AeSubNo>()) {
                    return 0;
                }
                return get<XmlElm_InterlockOutputRecord.XmlAttr_AeSubNo>().Value;
            }
            private set {
                // 0 stands for no sub number, and storing it is skipped; XmlAttr_AeSubNo's range
                // is 1 to 4, so 0 would lie below its MIN.
                if (value == 0) {
                    return;
                }
                set(new XmlElm_InterlockOutputRecord.XmlAttr_AeSubNo { Value = value });
            }
        }
        /// <summary>
        /// GROUP番号
        /// </summary>
        public int Group {
            get {
                return get<XmlElm_InterlockOutputRecord.XmlAttr_Group>().Value;
            }
            private set {
                set(new XmlElm_InterlockOutputRecord.XmlAttr_Group { Value = value });
            }
        }
        /// <summary>
        /// Address番号
        /// </summary>
        public int Address {
            get {
                return get<XmlElm_InterlockOutputRecord.XmlAttr_Address>().Value;
            }
            private set {
                set(new XmlElm_InterlockOutputRecord.XmlAttr_Address { Value = value });
            }
        }
        /// <summary>
        /// Pointの状態
        /// </summary>
        public IEnumerable<int> Point {
            get {
                return get<XmlElm_InterlockOutputRecord.XmlAttr_Point>().Value;
            }
            private set {
                set(new XmlElm_InterlockOutputRecord.XmlAttr_Point { Value = value });
            }
        }
        /// <summary>
        /// XmlData_InterlockOutputRecordを生成コンストラクタや<br/>
        /// インタロック制御（出力）レコードのXML保管インスタンスを初期化します<br/>
        /// </summary>
        /// <param name="subNo">SubNo値</param>
        /// <param name="groupNo">生成するインスタンスがアサインするグループ番号</param>
        public XmlData_InterlockOutputRecord(int subNo, int groupNo) {
            AeSubNo = subNo;
            // This constructor assigns Group but leaves Address and Point unset.
            Group = groupNo;
        }
        /// <summary>
        /// XmlData_InterlockOutputRecordを生成コンストラクタや<br/>
        /// インタロック制御（出力）レコードのXML保管インスタンスを初期化します<br/>
        /// </summary>
        /// <param name="subNo">SubNo値</param>
        /// <param name="address">アドレス番号</param>
        /// <param name="pointList">ポイントのリスト</param>
        public XmlData_InterlockOutputRecord(int subNo, int address, IEnumerable<int> pointList) {
            AeSubNo = subNo;
            Address = address;
            // ToList copies the sequence at construction, so later changes to the caller's list do
            // not reach the record. A null pointList makes ToList throw ArgumentNullException.
            Point = pointList.ToList();
        }
        /// <summary>
        /// 引数なしでインスタンスを初期化するコンストラクタ<br/>
        /// </summary>
        public XmlData_InterlockOutputRecord() {
        }
    }
}
