/*
 * Defines the XML element for an input-side interlock list: its element name, one nested attribute
 * class per attribute, and the loader that fills the element from an XElement. Integer attributes
 * extend XmlIntAttrBase and give MIN and MAX bounds. Enumerated attributes extend XmlValueAttrBase
 * and supply a Tbl dictionary that pairs each XML text with an enum member. LoadXElement reads
 * each attribute class in turn and then the nested InterlockInputRecord elements, so an attribute
 * class left out of that method is never read from XML.
 */
using System.Xml.Linq;
using System.Collections.Generic;

namespace XmlParser.XML_InterlockControl {
    /// <summary>
    /// INPUTモードのインターロック制御LIST情報の要素クラス
    /// </summary>
    public class XmlElm_InterlockInputList : XmlElmBase {
        /// <summary>
        /// 要素名称を示す文字列値
        /// </summary>
        public static string Name = "InterlockInputList";
        /// <summary>
        /// 要素名を定義するプロパティ定義
        /// </summary>
        public override string ElemName {
            // ElemName overrides the XmlElmBase member and returns the static Name,
            // InterlockInputList.
            get {
                return Name;
            }
        }
        /// <summary>
        /// INDEX属性オブジェクトを定義するクラス
        /// </summary>
        public class XmlAttr_Index : XmlIntAttrBase {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "Index";
            /// <summary>
            /// 属性名を定義するプロパティ定義
            /// </summary>
            public override string AttrName {
                get {
                    // Returns the static Name, Index; the output list's index attribute uses the
                    // same name.
                    return Name;
                }
            }
            /// <summary>
            /// 限界最小値
            /// </summary>
            public override int MIN {
                // MIN and MAX override members of XmlIntAttrBase, so that base class receives 1
                // and 200 as this attribute's bounds.
                get {
                    return 1;
                }
            }
            /// <summary>
            /// 限界最大値
            /// </summary>
            public override int MAX {
                get {
                    // With MIN 1 and MAX 200 an index runs from 1 to 200;
                    // XmlData_InterlockOutputList.IndexRange builds its list from these two
                    // bounds.
                    return 200;
                }
            }
        }
        /// <summary>
        /// XmlValueAttrBaseクラスを継承したインタロック条件の属性値保存用クラスの属性名を定義するクラス
        /// </summary>
        public class XmlAttr_Drive : XmlValueAttrBase<InputDriveValues> {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "Drive";
            /// <summary>
            /// 属性名
            /// </summary>
            /// <remarks>
            /// IN(属性名):DRIVE(属性名）:ON(属性値)
            /// </remarks>
            public override string AttrName {
                get {
                    // Drive is also an attribute name on the output list, but that class maps to
                    // OutputDriveValues instead.
                    return Name;
                }
            }
            /// <summary>
            /// 保管するEnumと属性値文字のリスト定義
            /// </summary>
            private Dictionary<string, InputDriveValues> tbl = new Dictionary<string, InputDriveValues>() {
                { "ON", InputDriveValues.ON},
                { "OFF", InputDriveValues.OFF},
            };
            /// <summary>
            /// IN.DRIVEの属性値テーブルを示すプロパティ定義
            /// </summary>
            protected override Dictionary<string, InputDriveValues> Tbl {
                // Tbl overrides the XmlValueAttrBase member, handing that base class the private
                // tbl.
                get {
                    // tbl is an instance field, so each attribute object builds its own copy of
                    // the two texts ON and OFF.
                    return tbl;
                }
            }
        }
        /// <summary>
        /// XmlValueAttrBaseクラスを継承したインタロック条件の属性値保存用クラスの属性名を定義するクラス
        /// </summary>
        public class XmlAttr_Mode : XmlValueAttrBase<InputModeValues> {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "Mode";
            /// <summary>
            /// 属性名
            /// </summary>
            /// <remarks>
            /// IN(属性名):MODE(属性名）:COOL(属性値)
            /// </remarks>
            public override string AttrName {
                get {
                    return Name;
                }
            }
            /// <summary>
            /// 保管するEnumと属性値文字のリスト定義
            /// </summary>
            private Dictionary<string, InputModeValues> tbl = new Dictionary<string, InputModeValues>() {
                { "COOL", InputModeValues.COOL},
                { "HEAT", InputModeValues.HEAT},
                { "DRY", InputModeValues.DRY},
                { "FAN", InputModeValues.FAN},
                { "AUTO", InputModeValues.AUTO},
                { "SETBACK", InputModeValues.SETBACK},
                { "HEATRECOVERY", InputModeValues.HEATRECOVERY},
                { "LC_AUTO", InputModeValues.LC_AUTO},
                { "BYPASS", InputModeValues.BYPASS},
            };
            /// <summary>
            /// IN.MODEの属性値テーブルを示すプロパティ定義
            /// </summary>
            protected override Dictionary<string, InputModeValues> Tbl {
                get {
                    // Nine texts map to InputModeValues, for example HEAT to InputModeValues.HEAT.
                    // The dictionary was built with its default case-sensitive comparer, so a
                    // lookup of heat would not find HEAT.
                    return tbl;
                }
            }
        }
        /// <summary>
        /// XmlValueAttrBaseクラスを継承したインタロック条件の属性値保存用クラスの属性名を定義するクラス
        /// </summary>
        public class XmlAttr_ErrorSign : XmlValueAttrBase<ErrorSignValues> {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "ErrorSign";
            /// <summary>
            /// 属性名
            /// </summary>
            /// <remarks>
            /// IN(属性名):ERRORSIGN(属性名）:ON(属性値)
            /// </remarks>
            public override string AttrName {
                get {
                    return Name;
                }
            }
            /// <summary>
            /// 保管するEnumと属性値文字のリスト定義
            /// </summary>
            private Dictionary<string, ErrorSignValues> tbl = new Dictionary<string, ErrorSignValues>() {
                { "ON", ErrorSignValues.ON},
                { "OFF", ErrorSignValues.OFF},
            };
            /// <summary>
            /// IN.ERRORSIGNの属性値テーブルを示すプロパティ定義
            /// </summary>
            protected override Dictionary<string, ErrorSignValues> Tbl {
                get {
                    // ErrorSignValues uses the same ON and OFF texts as Drive, but each table is
                    // typed to its own enum, so the values cannot be mixed.
                    return tbl;
                }
            }
        }
        /// <summary>
        /// XmlValueAttrBaseクラスを継承したインタロック条件の属性値保存用クラスの属性名を定義するクラス
        /// </summary>
        public class XmlAttr_FreeIn : XmlValueAttrBase<FreeInValues> {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "FreeIn";
            /// <summary>
            /// 属性名
            /// </summary>
            /// <remarks>
            /// IN(属性名):FREEIN(属性名）:OFF(属性値)
            /// </remarks>
            public override string AttrName {
                get {
                    return Name;
                }
            }
            /// <summary>
            /// 保管するEnumと属性値文字のリスト定義
            /// </summary>
            private Dictionary<string, FreeInValues> tbl = new Dictionary<string, FreeInValues>() {
                { "ON", FreeInValues.ON},
                { "OFF", FreeInValues.OFF},
            };
            /// <summary>
            /// IN.FREEINの属性値テーブルを示すプロパティ定義
            /// </summary>
            protected override Dictionary<string, FreeInValues> Tbl {
                get {
                    // Same ON and OFF pair, mapped to FreeInValues.
                    return tbl;
                }
            }
        }
        /// <summary>
        /// XmlValueAttrBaseクラスを継承したインタロック条件の属性値保存用クラスの属性名を定義するクラス
        /// </summary>
        public class XmlAttr_DefrostStatus : XmlValueAttrBase<DefrostStatusValues> {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "DefrostStatus";
            /// <summary>
            /// 属性名
            /// </summary>
            /// <remarks>
            /// IN(属性名):DEFROSTSTATUS(属性名）:ON(属性値)
            /// </remarks>
            public override string AttrName {
                get {
                    return Name;
                }
            }
            /// <summary>
            /// 保管するEnumと属性値文字のリスト定義
            /// </summary>
            private Dictionary<string, DefrostStatusValues> tbl = new Dictionary<string, DefrostStatusValues>() {
                { "ON", DefrostStatusValues.ON},
                { "OFF", DefrostStatusValues.OFF},
            };
            /// <summary>
            /// IN.DEFROSTSTATUSの属性値テーブルを示すプロパティ定義
            /// </summary>
            protected override Dictionary<string, DefrostStatusValues> Tbl {
                get {
                    // Same ON and OFF pair, mapped to DefrostStatusValues.
                    return tbl;
                }
            }
        }
        /// <summary>
        /// XmlValueAttrBaseクラスを継承したインタロック条件の属性値保存用クラスの属性名を定義するクラス
        /// </summary>
        public class XmlAttr_Logic : XmlValueAttrBase<LogicValues> {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "Logic";
            /// <summary>
            /// 属性名
            /// </summary>
            /// <remarks>
            /// IN(属性名):LOGIC(属性名）:ANY(属性値)
            /// </remarks>
            public override string AttrName {
                // Logic belongs only to the input side: ErrorSign, FreeIn, DefrostStatus, Logic
                // and ModeChange have no class on the output list.
                get {
                    return Name;
                }
            }
            /// <summary>
            /// 保管するEnumと属性値文字のリスト定義
            /// </summary>
            private Dictionary<string, LogicValues> tbl = new Dictionary<string, LogicValues>() {
                { "ANY", LogicValues.ANY},
                { "ALL", LogicValues.ALL},
            };
            /// <summary>
            /// IN.LOGICの属性値テーブルを示すプロパティ定義
            /// </summary>
            protected override Dictionary<string, LogicValues> Tbl {
                get {
                    // Two texts, ANY and ALL, map to LogicValues.
                    return tbl;
                }
            }
        }
        /// <summary>
        /// XmlValueAttrBaseクラスを継承したインタロック条件の属性値保存用クラスの属性名を定義するクラス
        /// </summary>
        public class XmlAttr_ModeChange : XmlValueAttrBase<ModeChangeValues> {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "ModeChange";
            /// <summary>
            /// 属性名
            /// </summary>
            /// <remarks>
            /// IN(属性名):MODECHANGE(属性名）:ENTER(属性値)
            /// </remarks>
            public override string AttrName {
                // ModeChange, like Logic, maps two texts and appears only on the input side.
                get {
                    return Name;
                }
            }
            /// <summary>
            /// 保管するEnumと属性値文字のリスト定義
            /// </summary>
            private Dictionary<string, ModeChangeValues> tbl = new Dictionary<string, ModeChangeValues>() {
                { "ENTER", ModeChangeValues.ENTER},
                { "LEAVE", ModeChangeValues.LEAVE},
            };
            /// <summary>
            /// IN.MODECHANGEの属性値テーブルを示すプロパティ定義
            /// </summary>
            protected override Dictionary<string, ModeChangeValues> Tbl {
                get {
                    // Two texts, ENTER and LEAVE, map to ModeChangeValues.
                    return tbl;
                }
            }
        }
        /// <summary>
        /// 要素が持つ属性とサブ要素を読み込む処理
        /// </summary>
        internal override void LoadXElement(XElement xElm) {
            // Clearing first makes a repeated load replace the previous attributes rather than add
            // to them.
            attributes.Clear();
            // Each call takes one attribute class as its type argument. There are eight: Index,
            // then the seven enumerated ones.
            loadAttributeFromXElement<XmlAttr_Index>(xElm);
            loadAttributeFromXElement<XmlAttr_Drive>(xElm);
            loadAttributeFromXElement<XmlAttr_Mode>(xElm);
            loadAttributeFromXElement<XmlAttr_ErrorSign>(xElm);
            loadAttributeFromXElement<XmlAttr_FreeIn>(xElm);
            loadAttributeFromXElement<XmlAttr_DefrostStatus>(xElm);
            loadAttributeFromXElement<XmlAttr_Logic>(xElm);
            loadAttributeFromXElement<XmlAttr_ModeChange>(xElm);
            // Child elements are cleared the same way before the nested records are read.
            elements.Clear();
            // Only InterlockInputRecord children are requested, making this list element the
            // parent of its input records.
            loadSubElementFromXElement<XmlElm_InterlockInputRecord>(xElm);
        }
    }
}
