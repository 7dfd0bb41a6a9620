/*
 * Exposes the interlock control's ModeAll setting as a typed property over the DataIfBase
 * attribute store. The getter and the setter both go through the XmlAttr_ModeAll attribute type.
 * The static tbl pairs MonitorValue.ModeAll with that same type and is handed to the base
 * constructor; static field initializers run before any instance constructor, so tbl is already
 * filled when base(tbl) receives it.
 */
using System.Collections.Generic;
using System;

namespace XmlParser.XML_InterlockControl {
    /// <summary>
    /// InterlockControl情報
    /// </summary>
    public class XmlData_InterlockControl : DataIfBase {
        /// <summary>
        /// モード管理のモニター値公開Enum
        /// </summary>
        public enum MonitorValue {
            /// <summary>
            /// Only monitor key; tbl maps it to XmlAttr_ModeAll.
            /// </summary>
            ModeAll,
        }
        /// <summary>
        /// XmlData_InterlockControlを生成コンストラクタや<br/>
        /// インタロック制御情報のXML保管インスタンスを初期化します<br/>
        /// </summary>
        public XmlData_InterlockControl() : base(tbl) {
        }
        /// <summary>
        /// ModeAllの値
        /// </summary>
        public ModeAllValues ModeAll {
            get {
                return get<XmlElm_InterlockControl.XmlAttr_ModeAll>().Value;
            }
            set {
                set(new XmlElm_InterlockControl.XmlAttr_ModeAll { Value = value });
            }
        }
        /// <summary>
        /// モニター値と属性クラスの対応テーブル
        /// </summary>
        private static Dictionary<Enum, Type> tbl = new Dictionary<Enum, Type>() {
             { MonitorValue.ModeAll, typeof(XmlElm_InterlockControl.XmlAttr_ModeAll) },
        };
    }
}
