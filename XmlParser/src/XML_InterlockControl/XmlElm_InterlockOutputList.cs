/*
 * Defines the XML element for an output-side interlock list: its element name, one nested
 * attribute class per attribute, a shared base for the temperature attributes, and the loader.
 * Index uses XmlIntAttrBase bounds. Enumerated attributes extend XmlValueAttrBase and supply a Tbl
 * that pairs XML texts with enum members. The six temperature attributes extend XmlAttr_TempBase,
 * which turns a nullable double into text and back, correcting the value on write and checking it
 * on read. LoadXElement reads fifteen attribute classes and then the nested InterlockOutputRecord
 * elements.
 */
using System.Xml.Linq;
using System.Collections.Generic;

namespace XmlParser.XML_InterlockControl {
    /// <summary>
    /// OUTPUTモードのインターロック制御LIST情報の要素クラス
    /// </summary>
    public class XmlElm_InterlockOutputList : XmlElmBase {
        /// <summary>
        /// 要素名称を示す文字列値
        /// </summary>
        public static string Name = "InterlockOutputList";
        /// <summary>
        /// 要素名を定義するプロパティ定義
        /// </summary>
        public override string ElemName {
            get {
                // Returns the static Name, InterlockOutputList, for every instance.
                return Name;
            }
        }
        /// <summary>
        /// XmlAttrBaseクラスを継承した温度属性値保存用クラスの親クラスを定義<br/>
        /// 返却する属性名は派生クラスで指定する
        /// </summary>
        public abstract class XmlAttr_TempBase : XmlAttrBase {
            /// <summary>
            /// 値
            /// </summary>
            public double? Value {
                // An auto-property with a public setter, so a caller may assign any double or
                // null; in this class, range handling happens in toXmlString and fromXmlString
                // below.
                get;
                set;
            }
            /// <summary>
            /// 限界最小値
            /// </summary>
            public virtual double MIN {
                // Lower bound used both ways: fromXmlString checks against it and toXmlString
                // passes it to fixValue.
                get {
                    // MIN and MAX are virtual, but none of the six temperature classes in this
                    // file overrides them, so all of them share 4.5 to 90.0.
                    return 4.5;
                }
            }
            /// <summary>
            /// 限界最大値
            /// </summary>
            public virtual double MAX {
                get {
                    // Upper bound, used the same two ways as MIN.
                    return 90.0;
                }
            }
            /// <summary>
            /// 保存値を範囲内に補正してXMLの属性値文字列に変換する
            /// </summary>
            /// <param name="model">モデル種別</param>
            /// <param name="ver">バージョン</param>
            protected override string toXmlString(ScModelTypes model, ScVersion ver) {
                // A null Value is written as an empty string. This matches fromXmlString, which
                // turns blank text back into null.
                if (Value == null) {
                    return "";
                }
                // Utility.fixValue receives the value with MIN 4.5, MAX 90.0 and DECIMALS 1, and
                // its result is written back into Value, so writing the XML also changes the
                // stored value.
                Value = Utility.fixValue((double)Value, MIN, MAX, DECIMALS);
                // The decimal digit count is set on xmlNumberFormat right before formatting, taken
                // from DECIMALS, which is 1 unless a subclass overrides it.
                xmlNumberFormat.NumberDecimalDigits = DECIMALS;
                // The double is formatted with xmlNumberFormat as the format provider, the same
                // object fromXmlString parses with.
                return ((double)Value).ToString(xmlNumberFormat);
            }
            /// <summary>
            /// 小数点以下の桁数
            /// </summary>
            public virtual int DECIMALS {
                // Virtual like MIN and MAX; used both when correcting the value and when setting
                // the number format's decimal digits.
                get {
                    return 1;
                }
            }
            /// <summary>
            /// XMLの属性値文字列から値を読み込み、範囲を検査する
            /// </summary>
            /// <param name="xmlString">格納する値</param>
            protected override void fromXmlString(string xmlString) {
                // Blank or whitespace-only text is treated as no value and yields null without
                // parsing.
                if (string.IsNullOrWhiteSpace(xmlString)) {
                    Value = null;
                    return;
                }
                // double.Parse throws FormatException for text that is not a number, so malformed
                // text fails here before any range check.
                Value = double.Parse(xmlString, xmlNumberFormat);
                // Reading checks rather than corrects. Value has already been assigned when
                // checkValueEx tests it against 4.5 and 90.0, so the parsed number stays in Value
                // whatever the check does; for example 27.5 lies inside both bounds.
                Utility.checkValueEx((double)Value, MIN, MAX);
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
                    return Name;
                }
            }
            /// <summary>
            /// 限界最小値
            /// </summary>
            public override int MIN {
                get {
                    // Same 1 to 200 index range as the input list's XmlAttr_Index.
                    return 1;
                }
            }
            /// <summary>
            /// 限界最大値
            /// </summary>
            public override int MAX {
                get {
                    return 200;
                }
            }
        }
        /// <summary>
        /// XmlValueAttrBaseクラスを継承したインタロック条件の属性値保存用クラスの属性名を定義するクラス
        /// </summary>
        public class XmlAttr_Drive : XmlValueAttrBase<OutputDriveValues> {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "Drive";
            /// <summary>
            /// 属性名
            /// </summary>
            /// <remarks>
            /// OUT(属性名):DRIVE(属性名）:ON(属性値)
            /// </remarks>
            public override string AttrName {
                get {
                    // The attribute name Drive matches the input list's, but this class maps to
                    // OutputDriveValues.
                    return Name;
                }
            }
            /// <summary>
            /// 保管するEnumと属性値文字のリスト定義
            /// </summary>
            private Dictionary<string, OutputDriveValues> tbl = new Dictionary<string, OutputDriveValues>() {
                { "ON", OutputDriveValues.ON},
                { "OFF", OutputDriveValues.OFF},
            };
            /// <summary>
            /// OUT.DRIVEの属性値テーブルを示すプロパティ定義
            /// </summary>
            protected override Dictionary<string, OutputDriveValues> Tbl {
                get {
                    // Returns this instance's own dictionary with the texts ON and OFF.
                    return tbl;
                }
            }
        }
        /// <summary>
        /// XmlValueAttrBaseクラスを継承したインタロック条件の属性値保存用クラスの属性名を定義するクラス
        /// </summary>
        public class XmlAttr_Mode : XmlValueAttrBase<OutputModeValues> {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "Mode";
            /// <summary>
            /// 属性名
            /// </summary>
            /// <remarks>
            /// OUT(属性名):MODE(属性名）:COOL(属性値)
            /// </remarks>
            public override string AttrName {
                get {
                    // Returns the static Name, Mode; the remark's COOL is one of the nine texts in
                    // tbl.
                    return Name;
                }
            }
            /// <summary>
            /// 保管するEnumと属性値文字のリスト定義
            /// </summary>
            private Dictionary<string, OutputModeValues> tbl = new Dictionary<string, OutputModeValues>() {
                { "COOL", OutputModeValues.COOL},
                { "HEAT", OutputModeValues.HEAT},
                { "DRY", OutputModeValues.DRY},
                { "FAN", OutputModeValues.FAN},
                { "AUTO", OutputModeValues.AUTO},
                { "SETBACK", OutputModeValues.SETBACK},
                { "HEATRECOVERY", OutputModeValues.HEATRECOVERY},
                { "LC_AUTO", OutputModeValues.LC_AUTO},
                { "BYPASS", OutputModeValues.BYPASS},
            };
            /// <summary>
            /// OUT.MODEの属性値テーブルを示すプロパティ定義
            /// </summary>
            protected override Dictionary<string, OutputModeValues> Tbl {
                get {
                    // Nine texts, spelled the same as the input list's Mode texts, map here to
                    // OutputModeValues; for example COOL becomes OutputModeValues.COOL.
                    return tbl;
                }
            }
        }
        /// <summary>
        /// XmlAttr_TempBaseクラスを継承したインタロック条件の属性値保存用クラスの属性名を定義するクラス
        /// </summary>
        public class XmlAttr_SetTemp : XmlAttr_TempBase {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "SetTemp";
            /// <summary>
            /// 属性名
            /// </summary>
            /// <remarks>
            /// OUT:SETTEMP:27.5
            /// </remarks>
            public override string AttrName {
                get {
                    // SetTemp and SetTemp1 through SetTemp5 differ only in the name returned here;
                    // value handling, range and decimals all come from XmlAttr_TempBase. The
                    // remark's 27.5 falls inside 4.5 to 90.0 and has one decimal.
                    return Name;
                }
            }
        }
        /// <summary>
        /// XmlAttr_TempBaseクラスを継承したインタロック条件の属性値保存用クラスの属性名を定義するクラス
        /// </summary>
        public class XmlAttr_SetTemp1 : XmlAttr_TempBase {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "SetTemp1";
            /// <summary>
            /// 属性名
            /// </summary>
            /// <remarks>
            /// OUT:SETTEMP1:27.5
            /// </remarks>
            public override string AttrName {
                get {
                    // Only the name differs from SetTemp.
                    return Name;
                }
            }
        }
        /// <summary>
        /// XmlAttr_TempBaseクラスを継承したインタロック条件の属性値保存用クラスの属性名を定義するクラス
        /// </summary>
        public class XmlAttr_SetTemp2 : XmlAttr_TempBase {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "SetTemp2";
            /// <summary>
            /// 属性名
            /// </summary>
            /// <remarks>
            /// OUT:SETTEMP2:27.5
            /// </remarks>
            public override string AttrName {
                get {
                    // Name SetTemp2; everything else is inherited from XmlAttr_TempBase.
                    return Name;
                }
            }
        }
        /// <summary>
        /// XmlAttr_TempBaseクラスを継承したインタロック条件の属性値保存用クラスの属性名を定義するクラス
        /// </summary>
        public class XmlAttr_SetTemp3 : XmlAttr_TempBase {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "SetTemp3";
            /// <summary>
            /// 属性名
            /// </summary>
            /// <remarks>
            /// OUT:SETTEMP3:27.5
            /// </remarks>
            public override string AttrName {
                get {
                    return Name;
                }
            }
        }
        /// <summary>
        /// XmlAttr_TempBaseクラスを継承したインタロック条件の属性値保存用クラスの属性名を定義するクラス
        /// </summary>
        public class XmlAttr_SetTemp4 : XmlAttr_TempBase {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "SetTemp4";
            /// <summary>
            /// 属性名
            /// </summary>
            /// <remarks>
            /// OUT:SETTEMP4:27.5
            /// </remarks>
            public override string AttrName {
                get {
                    // Name SetTemp4; everything else is inherited from XmlAttr_TempBase.
                    return Name;
                }
            }
        }
        /// <summary>
        /// XmlAttr_TempBaseクラスを継承したインタロック条件の属性値保存用クラスの属性名を定義するクラス
        /// </summary>
        public class XmlAttr_SetTemp5 : XmlAttr_TempBase {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "SetTemp5";
            /// <summary>
            /// 属性名
            /// </summary>
            /// <remarks>
            /// OUT:SETTEMP5:27.5
            /// </remarks>
            public override string AttrName {
                get {
                    return Name;
                }
            }
        }
        /// <summary>
        /// XmlValueAttrBaseクラスを継承したインタロック条件の属性値保存用クラスの属性名を定義するクラス
        /// </summary>
        public class XmlAttr_AirDirection : XmlValueAttrBase<AirDirectionValues> {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "AirDirection";
            /// <summary>
            /// 属性名
            /// </summary>
            /// <remarks>
            /// OUT(属性名):AIRDIRECTION(属性名）:SWING(属性値)
            /// </remarks>
            public override string AttrName {
                get {
                    return Name;
                }
            }
            /// <summary>
            /// 保管するEnumと属性値文字のリスト定義
            /// </summary>
            private Dictionary<string, AirDirectionValues> tbl = new Dictionary<string, AirDirectionValues>() {
                { "HORIZONTAL", AirDirectionValues.HORIZONTAL},
                { "MID0", AirDirectionValues.MID0},
                { "MID1", AirDirectionValues.MID1},
                { "MID2", AirDirectionValues.MID2},
                { "VERTICAL", AirDirectionValues.VERTICAL},
                { "SWING", AirDirectionValues.SWING},
                { "AUTO", AirDirectionValues.AUTO},
            };
            /// <summary>
            /// OUT.AIRDIRECTIONの属性値テーブルを示すプロパティ定義
            /// </summary>
            protected override Dictionary<string, AirDirectionValues> Tbl {
                get {
                    // Seven texts map to AirDirectionValues: HORIZONTAL, MID0, MID1, MID2,
                    // VERTICAL, SWING and AUTO.
                    return tbl;
                }
            }
        }
        /// <summary>
        /// XmlValueAttrBaseクラスを継承したインタロック条件の属性値保存用クラスの属性名を定義するクラス
        /// </summary>
        public class XmlAttr_FanSpeed : XmlValueAttrBase<FanSpeedValues> {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "FanSpeed";
            /// <summary>
            /// 属性名
            /// </summary>
            /// <remarks>
            /// OUT(属性名):FANSPEED(属性名）:HIGH(属性値)
            /// </remarks>
            public override string AttrName {
                get {
                    return Name;
                }
            }
            /// <summary>
            /// 保管するEnumと属性値文字のリスト定義
            /// </summary>
            private Dictionary<string, FanSpeedValues> tbl = new Dictionary<string, FanSpeedValues>() {
                { "HIGH", FanSpeedValues.HIGH},
                { "MID1", FanSpeedValues.MID1},
                { "MID2", FanSpeedValues.MID2},
                { "LOW", FanSpeedValues.LOW},
                { "AUTO", FanSpeedValues.AUTO},
            };
            /// <summary>
            /// OUT.FANSPEEDの属性値テーブルを示すプロパティ定義
            /// </summary>
            protected override Dictionary<string, FanSpeedValues> Tbl {
                get {
                    // Five texts map to FanSpeedValues: HIGH, MID1, MID2, LOW and AUTO. MID1 and
                    // AUTO also appear in AirDirection's table but map to a different enum there.
                    return tbl;
                }
            }
        }
        /// <summary>
        /// XmlValueAttrBaseクラスを継承したインタロック条件の属性値保存用クラスの属性名を定義するクラス
        /// </summary>
        public class XmlAttr_DriveItem : XmlValueAttrBase<ProhibitItemValues> {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "DriveItem";
            /// <summary>
            /// 属性名
            /// </summary>
            /// <remarks>
            /// OUT(属性名):DRIVEITEM(属性名）:CHK_ON(属性値)
            /// </remarks>
            public override string AttrName {
                get {
                    return Name;
                }
            }
            /// <summary>
            /// 保管するEnumと属性値文字のリスト定義
            /// </summary>
            private Dictionary<string, ProhibitItemValues> tbl = new Dictionary<string, ProhibitItemValues>() {
                { "CHK_ON", ProhibitItemValues.CHK_ON},
                { "CHK_OFF", ProhibitItemValues.CHK_OFF},
            };
            /// <summary>
            /// OUT.DRIVEITEMの属性値テーブルを示すプロパティ定義
            /// </summary>
            protected override Dictionary<string, ProhibitItemValues> Tbl {
                get {
                    // DriveItem, ModeItem and SetTempItem each build an identical CHK_ON and
                    // CHK_OFF table over ProhibitItemValues; only their attribute names tell them
                    // apart.
                    return tbl;
                }
            }
        }
        /// <summary>
        /// XmlValueAttrBaseクラスを継承したインタロック条件の属性値保存用クラスの属性名を定義するクラス
        /// </summary>
        public class XmlAttr_ModeItem : XmlValueAttrBase<ProhibitItemValues> {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "ModeItem";
            /// <summary>
            /// 属性名
            /// </summary>
            /// <remarks>
            /// OUT(属性名):MODEITEM(属性名）:CHK_ON(属性値)
            /// </remarks>
            public override string AttrName {
                get {
                    return Name;
                }
            }
            /// <summary>
            /// 保管するEnumと属性値文字のリスト定義
            /// </summary>
            private Dictionary<string, ProhibitItemValues> tbl = new Dictionary<string, ProhibitItemValues>() {
                { "CHK_ON", ProhibitItemValues.CHK_ON},
                { "CHK_OFF", ProhibitItemValues.CHK_OFF},
            };
            /// <summary>
            /// OUT.MODEITEMの属性値テーブルを示すプロパティ定義
            /// </summary>
            protected override Dictionary<string, ProhibitItemValues> Tbl {
                get {
                    // Same two texts as DriveItem, stored under the name ModeItem.
                    return tbl;
                }
            }
        }
        /// <summary>
        /// XmlValueAttrBaseクラスを継承したインタロック条件の属性値保存用クラスの属性名を定義するクラス
        /// </summary>
        public class XmlAttr_SetTempItem : XmlValueAttrBase<ProhibitItemValues> {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "SetTempItem";
            /// <summary>
            /// 属性名
            /// </summary>
            /// <remarks>
            /// OUT(属性名):SETTEMPITEM(属性名）:CHK_ON(属性値)
            /// </remarks>
            public override string AttrName {
                get {
                    return Name;
                }
            }
            /// <summary>
            /// 保管するEnumと属性値文字のリスト定義
            /// </summary>
            private Dictionary<string, ProhibitItemValues> tbl = new Dictionary<string, ProhibitItemValues>() {
                { "CHK_ON", ProhibitItemValues.CHK_ON},
                { "CHK_OFF", ProhibitItemValues.CHK_OFF},
            };
            /// <summary>
            /// OUT.SETTEMPITEMの属性値テーブルを示すプロパティ定義
            /// </summary>
            protected override Dictionary<string, ProhibitItemValues> Tbl {
                get {
                    // Same two texts again, stored under the name SetTempItem.
                    return tbl;
                }
            }
        }
        /// <summary>
        /// XmlValueAttrBaseクラスを継承したインタロック条件の属性値保存用クラスの属性名を定義するクラス
        /// </summary>
        public class XmlAttr_FreeOut : XmlValueAttrBase<FreeOutValues> {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "FreeOut";
            /// <summary>
            /// 属性名
            /// </summary>
            /// <remarks>
            /// OUT(属性名):FREEOUT(属性名）:OFF(属性値)
            /// </remarks>
            public override string AttrName {
                get {
                    return Name;
                }
            }
            /// <summary>
            /// 保管するEnumと属性値文字のリスト定義
            /// </summary>
            private Dictionary<string, FreeOutValues> tbl = new Dictionary<string, FreeOutValues>() {
                { "ON", FreeOutValues.ON},
                { "OFF", FreeOutValues.OFF},
            };
            /// <summary>
            /// OUT.FREEOUTの属性値テーブルを示すプロパティ定義
            /// </summary>
            protected override Dictionary<string, FreeOutValues> Tbl {
                get {
                    // ON and OFF map to FreeOutValues; the input list has FreeIn instead.
                    return tbl;
                }
            }
        }
        /// <summary>
        /// 要素が持つ属性とサブ要素を読み込む処理
        /// </summary>
        internal override void LoadXElement(XElement xElm) {
            // Clearing first makes a repeated load replace the earlier attributes instead of
            // adding to them.
            attributes.Clear();
            // Fifteen attribute classes are read: Index, Drive, Mode, the six SetTemp variants,
            // AirDirection, FanSpeed, the three Item attributes and FreeOut. A class left out here
            // is never read from XML.
            loadAttributeFromXElement<XmlAttr_Index>(xElm);
            loadAttributeFromXElement<XmlAttr_Drive>(xElm);
            loadAttributeFromXElement<XmlAttr_Mode>(xElm);
            loadAttributeFromXElement<XmlAttr_SetTemp>(xElm);
            loadAttributeFromXElement<XmlAttr_SetTemp1>(xElm);
            loadAttributeFromXElement<XmlAttr_SetTemp2>(xElm);
            loadAttributeFromXElement<XmlAttr_SetTemp3>(xElm);
            loadAttributeFromXElement<XmlAttr_SetTemp4>(xElm);
            loadAttributeFromXElement<XmlAttr_SetTemp5>(xElm);
            loadAttributeFromXElement<XmlAttr_AirDirection>(xElm);
            loadAttributeFromXElement<XmlAttr_FanSpeed>(xElm);
            loadAttributeFromXElement<XmlAttr_DriveItem>(xElm);
            loadAttributeFromXElement<XmlAttr_ModeItem>(xElm);
            loadAttributeFromXElement<XmlAttr_SetTempItem>(xElm);
            loadAttributeFromXElement<XmlAttr_FreeOut>(xElm);
            // Child elements are cleared the same way before the nested records are read.
            elements.Clear();
            // Only InterlockOutputRecord children are requested, so this list element is the
            // parent of its output records.
            loadSubElementFromXElement<XmlElm_InterlockOutputRecord>(xElm);
        }
    }
}
