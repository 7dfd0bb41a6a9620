/*
 * Defines the XML element for one output-side interlock record, an attribute-only leaf under the
 * output list. It has the same four attributes as the input record, AeSubNo, Group, Address and
 * Point, but with tighter limits: Address runs 1 to 50 instead of 1 to 100, and Point's pattern
 * length is 3 instead of 4. LoadXElement reads the four attributes and clears the child list
 * without loading any children. XmlData_InterlockOutputRecord reads and writes these attributes
 * through its properties.
 */
using System.Xml.Linq;

namespace XmlParser.XML_InterlockControl {
    /// <summary>
    /// OUTPUTモードのインターロック制御RECORD情報の要素クラス
    /// </summary>
    public class XmlElm_InterlockOutputRecord : XmlElmBase {
        /// <summary>
        /// 要素名称を示す文字列値
        /// </summary>
        public static string Name = "InterlockOutputRecord";
        /// <summary>
        /// 要素名を定義するプロパティ定義
        /// </summary>
        public override string ElemName {
            get {
                return Name;
            }
        }
        /// <summary>
        /// AESUBNO属性オブジェクトを定義するクラス
        /// </summary>
        public class XmlAttr_AeSubNo : XmlIntAttrBase {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "AeSubNo";
            /// <summary>
            /// 属性名を定義するプロパティ定義
            /// </summary>
            public override string AttrName {
                // Same name, AeSubNo, as the input record's attribute.
                get {
                    return Name;
                }
            }
            /// <summary>
            /// 限界最小値
            /// </summary>
            public override int MIN {
                get {
                    // AeSubNo accepts 1 to 4; XmlData_InterlockOutputRecord never stores 0, which
                    // lies below this MIN.
                    return 1;
                }
            }
            /// <summary>
            /// 限界最大値
            /// </summary>
            public override int MAX {
                get {
                    return 4;
                }
            }
        }
        /// <summary>
        /// GROUP属性オブジェクトを定義するクラス
        /// </summary>
        public class XmlAttr_Group : XmlIntAttrBase {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "Group";
            /// <summary>
            /// 属性名を定義するプロパティ定義
            /// </summary>
            public override string AttrName {
                get {
                    return Name;
                }
            }
            /// <summary>
            /// 限界最小値
            /// </summary>
            public override int MIN {
                get {
                    return 1;
                }
            }
            /// <summary>
            /// 限界最大値
            /// </summary>
            public override int MAX {
                get {
                    // Group spans 1 to 50; a record built with a group number uses this attribute
                    // and leaves Address and Point unset.
                    return 50;
                }
            }
        }
        /// <summary>
        /// Address属性オブジェクトを定義するクラス
        /// </summary>
        public class XmlAttr_Address : XmlIntAttrBase {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "Address";
            /// <summary>
            /// 属性名を定義するプロパティ定義
            /// </summary>
            public override string AttrName {
                get {
                    return Name;
                }
            }
            /// <summary>
            /// 限界最小値
            /// </summary>
            public override int MIN {
                get {
                    return 1;
                }
            }
            /// <summary>
            /// 限界最大値
            /// </summary>
            public override int MAX {
                get {
                    // Address stops at 50 here, half the input record's 100.
                    return 50;
                }
            }
        }
        /// <summary>
        /// Point属性オブジェクトを定義するクラス
        /// </summary>
        public class XmlAttr_Point : XmlAttr_PointBase {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "Point";
            /// <summary>
            /// 属性名を定義するプロパティ定義
            /// </summary>
            public override string AttrName {
                get {
                    return Name;
                }
            }
            /// <summary>
            /// POINTの入力パターン文字列長
            /// </summary>
            public override int STR_LENGTH {
                get {
                    // Pattern length 3, one shorter than the input record's Point.
                    return 3;
                }
            }
        }
        /// <summary>
        /// 要素が持つ属性を読み込む処理
        /// </summary>
        internal override void LoadXElement(XElement xElm) {
            // Clearing first makes a repeated load replace the earlier attributes rather than add
            // to them.
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_AeSubNo>(xElm);
            loadAttributeFromXElement<XmlAttr_Group>(xElm);
            loadAttributeFromXElement<XmlAttr_Address>(xElm);
            // Point, the last of the four, is the only attribute here read through
            // XmlAttr_PointBase rather than XmlIntAttrBase.
            loadAttributeFromXElement<XmlAttr_Point>(xElm);
            // Cleared although nothing is loaded afterwards, so a record holds no child elements.
            elements.Clear();
        }
    }
}
