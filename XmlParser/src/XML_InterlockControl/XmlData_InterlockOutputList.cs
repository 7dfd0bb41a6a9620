/*
 * Represents one output-side interlock list entry as typed properties over the ListDataIfBase
 * attribute store, with XmlData_InterlockOutputRecord as its item type. Each value property wraps
 * one XmlElm_InterlockOutputList attribute class. Its getter fetches that attribute and returns
 * its Value, and its setter builds a new attribute object holding the value and passes it to set.
 * The matching Exists_ property asks exists about the same attribute type. Index has a private
 * setter, so only a constructor assigns it, and IndexRange lists the index numbers an entry may
 * take.
 */
using System.Linq;
using System.Collections.Generic;
using System;

namespace XmlParser.XML_InterlockControl {
    /// <summary>
    /// OUTPUTモードのインターロック制御LIST情報の管理情報クラス
    /// </summary>
    public class XmlData_InterlockOutputList : ListDataIfBase<XmlData_InterlockOutputRecord> {
        /// <summary>
        /// INDEXの有効範囲
        /// </summary>
        public static IEnumerable<int> IndexRange() {
            // A throwaway attribute instance is created only to read its MIN and MAX overrides.
            XmlElm_InterlockInputList.XmlAttr_Index MIN_MAX = new XmlElm_InterlockInputList.XmlAttr_Index();
            // Range takes a start and a count, so the count is MAX - MIN + 1 to include both ends:
            // with MIN 1 and MAX 200 this is Range(1, 200), yielding 1 through 200.
            return Enumerable.Range(MIN_MAX.MIN, MIN_MAX.MAX - MIN_MAX.MIN + 1);
        }
        /// <summary>
        /// XmlData_InterlockOutputListを生成コンストラクタ<br/>
        /// インタロック制御（出力）リストのXML保管インスタンスを初期化します<br/>
        /// </summary>
        /// <param name="index">初期化するINDEX番号</param>
        public XmlData_InterlockOutputList(int index) {
            // Goes through the private setter, so the index is stored as an XmlAttr_Index
            // attribute like every other value; the parameterless constructor leaves it unset.
            Index = index;
        }
        /// <summary>
        /// INDEX番号
        /// </summary>
        public int Index {
            get {
                return get<XmlElm_InterlockOutputList.XmlAttr_Index>().Value;
            }
            // Private, so only a constructor of this class can assign the index.
            private set {
                set(new XmlElm_InterlockOutputList.XmlAttr_Index { Value = value });
            }
        }
        /// <summary>
        /// DRIVEモードの値
        /// </summary>
        public OutputDriveValues Drive {
            get {
                // The getter does not check exists first; a caller that may meet an entry without
                // this attribute can test Exists_Drive before reading.
                return get<XmlElm_InterlockOutputList.XmlAttr_Drive>().Value;
            }
            // Each assignment builds a new attribute object rather than changing the one already
            // stored.
            set {
                set(new XmlElm_InterlockOutputList.XmlAttr_Drive { Value = value });
            }
        }
        /// <summary>
        /// DRIVEモードの値を有効か無効かのステータス
        /// </summary>
        public bool Exists_Drive {
            get {
                // Reports whether a Drive attribute is held, regardless of its value.
                return exists<XmlElm_InterlockOutputList.XmlAttr_Drive>();
            }
        }
        /// <summary>
        /// MODEの値
        /// </summary>
        public OutputModeValues Mode {
            get {
                // Mode uses OutputModeValues, a separate enum from the input side's
                // InputModeValues, even though the XML texts are spelled the same.
                return get<XmlElm_InterlockOutputList.XmlAttr_Mode>().Value;
            }
            set {
                set(new XmlElm_InterlockOutputList.XmlAttr_Mode { Value = value });
            }
        }
        /// <summary>
        /// MODEの値を有効か無効かのステータス
        /// </summary>
        public bool Exists_Mode {
            get {
                return exists<XmlElm_InterlockOutputList.XmlAttr_Mode>();
            }
        }
        /// <summary>
        /// SETTEMPの値
        /// </summary>
        public double? SetTemp {
            get {
                // Returns the attribute's nullable Value as it is, so null here can come from an
                // attribute read from blank XML text.
                return get<XmlElm_InterlockOutputList.XmlAttr_SetTemp>().Value;
            }
            // The nullable double lets a caller assign null; XmlAttr_TempBase then writes an empty
            // attribute string for it instead of a number.
            set {
                set(new XmlElm_InterlockOutputList.XmlAttr_SetTemp { Value = value });
            }
        }
        /// <summary>
        /// SETTEMPの値を有効か無効かのステータス
        /// </summary>
        public bool Exists_SetTemp {
            get {
                return exists<XmlElm_InterlockOutputList.XmlAttr_SetTemp>();
            }
        }
        /// <summary>
        /// SETTEMP1の値
        /// </summary>
        public double? SetTemp1 {
            get {
                // SetTemp1 through SetTemp5 follow the same pattern as SetTemp, each bound to its
                // own attribute class. All of them share the 4.5 to 90.0 bounds and the single
                // decimal defined in XmlAttr_TempBase.
                return get<XmlElm_InterlockOutputList.XmlAttr_SetTemp1>().Value;
            }
            set {
                set(new XmlElm_InterlockOutputList.XmlAttr_SetTemp1 { Value = value });
            }
        }
        /// <summary>
        /// SETTEMP1の値を有効か無効かのステータス
        /// </summary>
        public bool Exists_SetTemp1 {
            get {
                // Checks SetTemp1 only; holding SetTemp says nothing about whether SetTemp1 is
                // held.
                return exists<XmlElm_InterlockOutputList.XmlAttr_SetTemp1>();
            }
        }
        /// <summary>
        /// SETTEMP2の値
        /// </summary>
        public double? SetTemp2 {
            get {
                return get<XmlElm_InterlockOutputList.XmlAttr_SetTemp2>().Value;
            }
            set {
                set(new XmlElm_InterlockOutputList.XmlAttr_SetTemp2 { Value = value });
            }
        }
        /// <summary>
        /// SETTEMP2の値を有効か無効かのステータス
        /// </summary>
        public bool Exists_SetTemp2 {
            get {
                return exists<XmlElm_InterlockOutputList.XmlAttr_SetTemp2>();
            }
        }
        /// <summary>
        /// SETTEMP3の値
        /// </summary>
        public double? SetTemp3 {
            get {
                return get<XmlElm_InterlockOutputList.XmlAttr_SetTemp3>().Value;
            }
            set {
                set(new XmlElm_InterlockOutputList.XmlAttr_SetTemp3 { Value = value });
            }
        }
        /// <summary>
        /// SETTEMP3の値を有効か無効かのステータス
        /// </summary>
        public bool Exists_SetTemp3 {
            get {
                return exists<XmlElm_InterlockOutputList.XmlAttr_SetTemp3>();
            }
        }
        /// <summary>
        /// SETTEMP4の値
        /// </summary>
        public double? SetTemp4 {
            get {
                return get<XmlElm_InterlockOutputList.XmlAttr_SetTemp4>().Value;
            }
            set {
                set(new XmlElm_InterlockOutputList.XmlAttr_SetTemp4 { Value = value });
            }
        }
        /// <summary>
        /// SETTEMP4の値を有効か無効かのステータス
        /// </summary>
        public bool Exists_SetTemp4 {
            get {
                return exists<XmlElm_InterlockOutputList.XmlAttr_SetTemp4>();
            }
        }
        /// <summary>
        /// SETTEMP5の値
        /// </summary>
        public double? SetTemp5 {
            get {
                return get<XmlElm_InterlockOutputList.XmlAttr_SetTemp5>().Value;
            }
            set {
                set(new XmlElm_InterlockOutputList.XmlAttr_SetTemp5 { Value = value });
            }
        }
        /// <summary>
        /// SETTEMP5の値を有効か無効かのステータス
        /// </summary>
        public bool Exists_SetTemp5 {
            get {
                return exists<XmlElm_InterlockOutputList.XmlAttr_SetTemp5>();
            }
        }
        /// <summary>
        /// AIRDIRECTIONの値
        /// </summary>
        public AirDirectionValues AirDirection {
            get {
                // The attribute class's table pairs each XML text with an enum member, for example
                // SWING with AirDirectionValues.SWING.
                return get<XmlElm_InterlockOutputList.XmlAttr_AirDirection>().Value;
            }
            set {
                set(new XmlElm_InterlockOutputList.XmlAttr_AirDirection { Value = value });
            }
        }
        /// <summary>
        /// AIRDIRECTIONの値を有効か無効かのステータス
        /// </summary>
        public bool Exists_AirDirection {
            get {
                return exists<XmlElm_InterlockOutputList.XmlAttr_AirDirection>();
            }
        }
        /// <summary>
        /// FANSPEEDの値
        /// </summary>
        public FanSpeedValues FanSpeed {
            get {
                // FanSpeedValues has its own table of five texts, so MID1 here is a different
                // member from AirDirection's MID1.
                return get<XmlElm_InterlockOutputList.XmlAttr_FanSpeed>().Value;
            }
            set {
                set(new XmlElm_InterlockOutputList.XmlAttr_FanSpeed { Value = value });
            }
        }
        /// <summary>
        /// FANSPEEDの値を有効か無効かのステータス
        /// </summary>
        public bool Exists_FanSpeed {
            get {
                return exists<XmlElm_InterlockOutputList.XmlAttr_FanSpeed>();
            }
        }
        /// <summary>
        /// DRIVEITEMの値
        /// </summary>
        public ProhibitItemValues DriveItem {
            get {
                // DriveItem, ModeItem and SetTempItem all use ProhibitItemValues with the same
                // CHK_ON and CHK_OFF texts. Each is stored under its own attribute class, so the
                // three values are held apart.
                return get<XmlElm_InterlockOutputList.XmlAttr_DriveItem>().Value;
            }
            set {
                set(new XmlElm_InterlockOutputList.XmlAttr_DriveItem { Value = value });
            }
        }
        /// <summary>
        /// DRIVEITEMの値を有効か無効かのステータス
        /// </summary>
        public bool Exists_DriveItem {
            get {
                return exists<XmlElm_InterlockOutputList.XmlAttr_DriveItem>();
            }
        }
        /// <summary>
        /// MODEITEMの値
        /// </summary>
        public ProhibitItemValues ModeItem {
            get {
                return get<XmlElm_InterlockOutputList.XmlAttr_ModeItem>().Value;
            }
            set {
                set(new XmlElm_InterlockOutputList.XmlAttr_ModeItem { Value = value });
            }
        }
        /// <summary>
        /// MODEITEMの値を有効か無効かのステータス
        /// </summary>
        public bool Exists_ModeItem {
            get {
                return exists<XmlElm_InterlockOutputList.XmlAttr_ModeItem>();
            }
        }
        /// <summary>
        /// SETTEMPITEMの値
        /// </summary>
        public ProhibitItemValues SetTempItem {
            get {
                return get<XmlElm_InterlockOutputList.XmlAttr_SetTempItem>().Value;
            }
            set {
                set(new XmlElm_InterlockOutputList.XmlAttr_SetTempItem { Value = value });
            }
        }
        /// <summary>
        /// SETTEMPITEMの値を有効か無効かのステータス
        /// </summary>
        public bool Exists_SetTempItem {
            get {
                return exists<XmlElm_InterlockOutputList.XmlAttr_SetTempItem>();
            }
        }
        /// <summary>
        /// FREEOUTの値
        /// </summary>
        public FreeOutValues FreeOut {
            get {
                // Same get and set pattern, using the ON and OFF texts of FreeOutValues.
                return get<XmlElm_InterlockOutputList.XmlAttr_FreeOut>().Value;
            }
            set {
                set(new XmlElm_InterlockOutputList.XmlAttr_FreeOut { Value = value });
            }
        }
        /// <summary>
        /// FREEOUTの値を有効か無効かのステータス
        /// </summary>
        public bool Exists_FreeOut {
            get {
                // Last of the Exists_ checks: every optional value property in this class has one,
                // while Index does not.
                return exists<XmlElm_InterlockOutputList.XmlAttr_FreeOut>();
            }
        }
        /// <summary>
        /// 引数なしでインスタンスを初期化するコンストラクタ<br/>
        /// </summary>
        public XmlData_InterlockOutputList() {
        }
    }
}
