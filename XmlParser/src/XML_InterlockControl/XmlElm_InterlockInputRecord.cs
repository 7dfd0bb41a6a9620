/*
 * Defines the XML element for one input-side interlock record, which carries attributes only and
 * no child elements. Three integer attributes have MIN and MAX bounds: AeSubNo 1 to 4, Group 1 to
 * 50 and Address 1 to 100. Point derives from XmlAttr_PointBase with a pattern length of 4.
 * LoadXElement reads these four attributes and clears the child element list without loading any
 * children.
 */
using System.Xml.Linq;

namespace XmlParser.XML_InterlockControl {
    /// <summary>
    /// INPUTモードのインターロック制御RECORD情報の要素クラス
    /// </summary>
    public class XmlElm_InterlockInputRecord : XmlElmBase {
        /// <summary>
        /// 要素名称を示す文字列値
        /// </summary>
        public static string Name = "InterlockInputRecord";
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
                // Returns the static Name, AeSubNo, which is spelled the same in both record
                // classes.
                get {
                    return Name;
                }
            }
            /// <summary>
            /// 限界最小値
            /// </summary>
            public override int MIN {
                get {
                    // Same 1 to 4 bounds as the output record's AeSubNo.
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
                    // Group tops out at 50, the same as on the output record.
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
                    // Address goes up to 100 here, while the output record's Address stops at 50.
                    return 100;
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
                    // STR_LENGTH is 4 for input records against 3 for output records, so the two
                    // Point attributes are set up with different pattern lengths.
                    return 4;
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
            loadAttributeFromXElement<XmlAttr_Point>(xElm);
            // Cleared even though nothing is loaded after it, so a record element keeps no
            // children from an earlier state.
            elements.Clear();
        }
    }
}
