/*
 * Holds the form-side copy of up to 200 interlock and run-control settings for one CC and moves
 * them between the screen and the CcModel data model. The outer class keeps a fixed list of
 * MAX_NUM InterLockCtrlInfo entries, one for each setting number from 1 to 200. It loads all of
 * them from the CC picked by LoadFromModel and writes all of them back through SaveToModel after
 * clearing the model's settings. Each InterLockCtrlInfo converts its own fields through enum
 * mapping tables and builds the display strings, icons and validity checks the screen asks for,
 * reading a CC and group-name dictionary that the outer class hands to every entry. Saving and the
 * change check read the CC that LoadFromModel picks, so it must run first. Copy, paste, insert and
 * delete change only the in-memory list; nothing reaches the model until SaveToModel.
 */
using CcModel;
using ISTool.GUI.Resources;
using ISTool.GUI.Utility;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using Form = ISTool.GUI.Controller;

namespace ISTool.GUI.FormData
{
    /// <summary>
    /// インターロック/運転制御情報のデータクラス
    /// </summary>
    public class InterLockCtrlData
    {
        #region 画面上の構造
        #region Enum
        /// <summary>
        /// Kind of input that triggers a setting. Nothing marks an unused slot: IsExistSetting is
        /// then false and SaveToModel writes nothing for it. Nothing has no row in the model
        /// mapping table, so it must never reach toModel_InputKind.
        /// </summary>
        public enum InputKindList
        {
            GroupDriveStop,
            GroupDriveMode,
            GroupError,
            Contact,
            Defrost,
            Nothing
        }
        /// <summary>
        /// Input condition; ClearData resets it to AllON. For GroupDriveStop and Contact inputs,
        /// AllON and AnyON pick the on icon in GetInputEquipIcon and the other two values pick the
        /// off icon.
        /// </summary>
        public enum InputCondList
        {
            AllON,
            AllOFF,
            AnyON,
            AnyOFF
        }

        /// <summary>
        /// Operation modes used both as the input mode condition (InputCond2) and as the output
        /// mode (OutputMode). Nothing means no mode is set and drops that part from the display
        /// strings.
        /// </summary>
        public enum ModeList
        {
            Cool,
            Dry,
            Fan,
            Heat,
            Auto,
            SetBack,
            HeatRecovery,
            LCAuto,
            Bypass,
            Nothing,
        }

        public enum OutputModelList
        {
            Group,
            Contact,
            Nothing
        }
        public enum OutputDriveList
        {
            Drive,
            Stop,
            Nothing
        }
        public enum OutputFanSpeedList
        {
            Low,
            Mid2,
            Mid1,
            High,
            Auto,
            Nothing
        }
        public enum OutputAirDirectionList
        {
            Vertical,
            Mid2,
            Mid1,
            Mid0,
            Horizontal,
            Auto,
            Swing,
            Nothing
        }
        /// <summary>
        /// Shared by the three item flags OutputDriveItem, OutputModeItem and OutputSetTempItem.
        /// ChkON maps to the Operation_Prohibit icon, ChkOFF to Operation_Permit and Nothing to no
        /// icon.
        /// </summary>
        public enum OutputOpeStopList
        {
            ChkON,
            ChkOFF,
            Nothing
        }
        public enum OutputFreeOutList
        {
            ON,
            OFF,
            Nothing
        }
        #endregion

        #region Serializable Class
        /// <summary>
        /// GUI用の機器情報クラス。
        /// システム接続空調機用。
        /// インターロック/運転制御ごとにクラスを持つ。
        /// </summary>
        [Serializable]
        public class InterLockCtrlInfo
        {
            #region テーブル辞書

            /// <summary>
            /// Form-to-model enum tables. The toModel_ methods index them by form value, and the
            /// toForm_ methods scan them for the first row whose model value matches. Inside this
            /// nested class this name hides the outer class's string table of the same name, so
            /// ToString_Kind outside reads a different dictionary. This table has no Nothing row: a
            /// form value of Nothing throws KeyNotFoundException, and a model kind with no row
            /// throws InvalidOperationException on load.
            /// </summary>
            private static Dictionary<InputKindList, CcModel.InterlockCtrl.InputKindList> m_tbl_InputKind = new Dictionary<InputKindList, CcModel.InterlockCtrl.InputKindList>
            {
                {InputKindList.GroupDriveStop   , CcModel.InterlockCtrl.InputKindList.Drive},
                {InputKindList.GroupDriveMode   , CcModel.InterlockCtrl.InputKindList.Mode},
                {InputKindList.GroupError       , CcModel.InterlockCtrl.InputKindList.ErrorSign},
                {InputKindList.Contact          , CcModel.InterlockCtrl.InputKindList.FreeIn},
                {InputKindList.Defrost          , CcModel.InterlockCtrl.InputKindList.Defrost}
            };
            private static Dictionary<InputCondList, CcModel.InterlockCtrl.InputCondList> m_tbl_InputCond = new Dictionary<InputCondList, CcModel.InterlockCtrl.InputCondList>
            {
                {InputCondList.AllON    , CcModel.InterlockCtrl.InputCondList.AllOn},
                {InputCondList.AllOFF   , CcModel.InterlockCtrl.InputCondList.AllOff},
                {InputCondList.AnyON    , CcModel.InterlockCtrl.InputCondList.AnyOn},
                {InputCondList.AnyOFF   , CcModel.InterlockCtrl.InputCondList.AnyOff}
            };
            /// <summary>
            /// Used for both InputCond2 and OutputMode in both directions. Every ModeList value has
            /// a row here, including Nothing, so mode conversions never miss.
            /// </summary>
            private static Dictionary<ModeList, CcModel.InterlockCtrl.ModeList> m_tbl_Mode = new Dictionary<ModeList, CcModel.InterlockCtrl.ModeList>
            {
                {ModeList.Cool      , CcModel.InterlockCtrl.ModeList.Cool},
                {ModeList.Heat      , CcModel.InterlockCtrl.ModeList.Heat},
                {ModeList.Dry       , CcModel.InterlockCtrl.ModeList.Dry},
                {ModeList.Fan       , CcModel.InterlockCtrl.ModeList.Fan},
                {ModeList.Auto      , CcModel.InterlockCtrl.ModeList.Auto},
                {ModeList.SetBack   , CcModel.InterlockCtrl.ModeList.SetBack},
                {ModeList.HeatRecovery  , CcModel.InterlockCtrl.ModeList.HeatRecovery},
                {ModeList.LCAuto        , CcModel.InterlockCtrl.ModeList.LCAuto},
                {ModeList.Bypass        , CcModel.InterlockCtrl.ModeList.Bypass},
                {ModeList.Nothing   , CcModel.InterlockCtrl.ModeList.Nothing}
            };
            /// <summary>
            /// As with the input-kind table, this name hides the outer string table
            /// m_tbl_OutputModel inside this class; the outer ToString_Model reads the string one.
            /// </summary>
            private static Dictionary<OutputModelList, CcModel.InterlockCtrl.OutputModelList> m_tbl_OutputModel = new Dictionary<OutputModelList, CcModel.InterlockCtrl.OutputModelList>
            {
                {OutputModelList.Group      , CcModel.InterlockCtrl.OutputModelList.Group},
                {OutputModelList.Contact    , CcModel.InterlockCtrl.OutputModelList.Contact},
                {OutputModelList.Nothing    , CcModel.InterlockCtrl.OutputModelList.Nothing}
            };
            private static Dictionary<OutputDriveList, CcModel.InterlockCtrl.OutputDriveList> m_tbl_OutputDrive = new Dictionary<OutputDriveList, CcModel.InterlockCtrl.OutputDriveList>
            {
                {OutputDriveList.Drive      , CcModel.InterlockCtrl.OutputDriveList.Drive},
                {OutputDriveList.Stop       , CcModel.InterlockCtrl.OutputDriveList.Stop},
                {OutputDriveList.Nothing    , CcModel.InterlockCtrl.OutputDriveList.Nothing}
            };
            private static Dictionary<OutputFanSpeedList, CcModel.InterlockCtrl.OutputFanSpeedList> m_tbl_OutputFanSpeed = new Dictionary<OutputFanSpeedList, CcModel.InterlockCtrl.OutputFanSpeedList>
            {
                {OutputFanSpeedList.Low     , CcModel.InterlockCtrl.OutputFanSpeedList.Low},
                {OutputFanSpeedList.Mid2    , CcModel.InterlockCtrl.OutputFanSpeedList.Mid2},
                {OutputFanSpeedList.Mid1    , CcModel.InterlockCtrl.OutputFanSpeedList.Mid1},
                {OutputFanSpeedList.High    , CcModel.InterlockCtrl.OutputFanSpeedList.High},
                {OutputFanSpeedList.Auto    , CcModel.InterlockCtrl.OutputFanSpeedList.Auto},
                {OutputFanSpeedList.Nothing , CcModel.InterlockCtrl.OutputFanSpeedList.Nothing}
            };
            private static Dictionary<OutputAirDirectionList, CcModel.InterlockCtrl.OutputAirDirectionList> m_tbl_OutputAirDirection = new Dictionary<OutputAirDirectionList, CcModel.InterlockCtrl.OutputAirDirectionList>
            {
                {OutputAirDirectionList.Vertical    , CcModel.InterlockCtrl.OutputAirDirectionList.Vertical},
                {OutputAirDirectionList.Mid2        , CcModel.InterlockCtrl.OutputAirDirectionList.Mid2},
                {OutputAirDirectionList.Mid1        , CcModel.InterlockCtrl.OutputAirDirectionList.Mid1},
                {OutputAirDirectionList.Mid0        , CcModel.InterlockCtrl.OutputAirDirectionList.Mid0},
                {OutputAirDirectionList.Horizontal  , CcModel.InterlockCtrl.OutputAirDirectionList.Horizontal},
                {OutputAirDirectionList.Auto        , CcModel.InterlockCtrl.OutputAirDirectionList.Auto},
                {OutputAirDirectionList.Swing       , CcModel.InterlockCtrl.OutputAirDirectionList.Swing},
                {OutputAirDirectionList.Nothing     , CcModel.InterlockCtrl.OutputAirDirectionList.Nothing}
            };
            private static Dictionary<OutputOpeStopList, CcModel.InterlockCtrl.OutputOpeStopList> m_tbl_OutputOpeStop = new Dictionary<OutputOpeStopList, CcModel.InterlockCtrl.OutputOpeStopList>
            {
                {OutputOpeStopList.ChkON    , CcModel.InterlockCtrl.OutputOpeStopList.ChkON},
                {OutputOpeStopList.ChkOFF   , CcModel.InterlockCtrl.OutputOpeStopList.ChkOFF},
                {OutputOpeStopList.Nothing  , CcModel.InterlockCtrl.OutputOpeStopList.Nothing}
            };
            private static Dictionary<OutputFreeOutList, CcModel.InterlockCtrl.OutputFreeOutList> m_tbl_OutputFreeOut = new Dictionary<OutputFreeOutList, CcModel.InterlockCtrl.OutputFreeOutList>
            {
                {OutputFreeOutList.ON       , CcModel.InterlockCtrl.OutputFreeOutList.ON},
                {OutputFreeOutList.OFF      , CcModel.InterlockCtrl.OutputFreeOutList.OFF},
                {OutputFreeOutList.Nothing  , CcModel.InterlockCtrl.OutputFreeOutList.Nothing}
            };
            #endregion

            /// <summary>
            /// The CC this entry reads from and writes to. It stays null after the parameterless
            /// constructor until LoadFromModel sets it, and every member that reads it needs it
            /// set. CopyData keeps it out of the deep copy and gives the copy the same reference.
            /// </summary>
            private CC ccData;

            #region プロパティ
            public bool IsActive { get; set; }
            public InputKindList InputKind { get; set; }
            public InputCondList InputCond1 { get; set; }
            /// <summary>
            /// Mode condition paired with the input; GetInputCondString adds it on a second line
            /// whenever it is not Nothing.
            /// </summary>
            public ModeList InputCond2 { get; set; }
            /// <summary>
            /// Input equipment. loadEquipment refills it from the model's sorted set, so after a
            /// load it follows that set's order; on save its entries become typed group, contact or
            /// outdoor objects.
            /// </summary>
            public List<EquipmentData> InputEquipList { get; set; }
            public OutputModelList OutputModel { get; set; }
            /// <summary>運転/停止出力時の「運転/停止」</summary>
            public OutputDriveList OutputDrive { get; set; }
            public ModeList OutputMode { get; set; }
            /// <summary>
            /// Copied to and from the model unchanged; the display methods here read only SetTemp1
            /// to SetTemp5.
            /// </summary>
            public decimal? SetTemp { get; set; }
            /// <summary>
            /// Values are held in the model's Celsius units, since ToData_SetTemp converts
            /// Fahrenheit entries back. GetSetTempTwoValue and GetSetTempOneValue read them as
            /// follows. SetTemp1 is the Cool/Dry value and the cool side of Auto. SetTemp2 is the
            /// Heat value and the heat side of Auto. SetTemp3 is the single Auto value. SetTemp4
            /// and SetTemp5 are the cool and heat sides of SetBack.
            /// </summary>
            public decimal? SetTemp1 { get; set; }
            public decimal? SetTemp2 { get; set; }
            public decimal? SetTemp3 { get; set; }
            public decimal? SetTemp4 { get; set; }
            public decimal? SetTemp5 { get; set; }
            public OutputFanSpeedList OutputFanSpeed { get; set; }
            public OutputAirDirectionList OutputAirDirection { get; set; }
            /// <summary>
            /// Each of the three item flags is shown on its own in GetOutputMoveString, through its
            /// own string table.
            /// </summary>
            public OutputOpeStopList OutputDriveItem { get; set; }
            public OutputOpeStopList OutputModeItem { get; set; }
            public OutputOpeStopList OutputSetTempItem { get; set; }
            public OutputFreeOutList OutputFreeOut { get; set; }
            /// <summary>
            /// Output equipment. Unlike the input list, it is saved through AddOutputEquip with
            /// CcNo, No and Contact rather than as typed objects. IsEOA and GetOutputEquipList take
            /// its first entry as the reference for the rest.
            /// </summary>
            public List<EquipmentData> OutputEquipList { get; set; }

            /// <summary>
            /// Only the input kind decides whether a slot counts as set; output fields alone do not
            /// make SaveToModel write it.
            /// </summary>
            public bool IsExistSetting { get { return InputKind == InputKindList.Nothing ? false : true; } }
            /// <summary>全システム接続空調機のグループ名/グループ番号/空調機名の辞書</summary>
            public Dictionary<int, Dictionary<int, string>> AllGroupName { get; set; }

            /// <summary>AEコントローラ選択のドロップダウンリストを表示するかどうか</summary>
            public bool ShowAESelector
            {
                get
                {
                    return ccData.IsAE200;
                }
            }
            #endregion
            /// <summary>
            /// ドロップダウンリストに表示する系統番号リストを返します
            /// </summary>
            public IEnumerable<int> SubCCNoList
            {
                get
                {
                    // The range comes from the parent CC among SystemCCs, and First throws if none
                    // is marked parent. With UseMnet numbering starts at 0, otherwise at 1. For
                    // SubCCNoMax 3 the list is 0,1,2,3 with UseMnet and 1,2,3 without.
                    var parentCC = ccData.SystemCCs.First(cc => cc.IsParent);
                    if (parentCC.UseMnet)
                    {
                        return Enumerable.Range(0, parentCC.SubCCNoMax + 1);
                    }

                    return Enumerable.Range(1, parentCC.SubCCNoMax);
                }
            }

            /// <summary>
            /// 設定の空調機出力が冷温同時かどうかを判断して返す
            /// </summary>
            public bool IsEOA
            {
                get
                {
                    bool ret = false;
                    // Only a group output with at least one entry is judged, and the first entry's
                    // group IsEOA decides. GetOutputEquipList filters the remaining entries
                    // against that same first entry.
                    if (OutputModel == OutputModelList.Group && OutputEquipList.Count() > 0)
                    {
                        var firstEquip = OutputEquipList.First();
                        ret = GetJudgeEOA(firstEquip.CcNo.CcSubNo, firstEquip.No);
                    }
                    return ret;
                }
            }

            #region 初期化
            /// <summary>
            /// Resets every form field to its empty state and gives both equipment lists new
            /// instances, so lists handed out earlier are no longer the ones this entry holds.
            /// InputKind becomes Nothing, which makes the slot count as unset.
            /// </summary>
            public void ClearData()
            {
                #region データ初期化
                IsActive = false;
                InputKind = InputKindList.Nothing;
                InputCond1 = InputCondList.AllON;
                InputCond2 = ModeList.Nothing;
                InputEquipList = new List<EquipmentData>();
                OutputModel = OutputModelList.Nothing;
                OutputDrive = OutputDriveList.Nothing;
                OutputMode = ModeList.Nothing;
                SetTemp = null;
                SetTemp1 = null;
                SetTemp2 = null;
                SetTemp3 = null;
                SetTemp4 = null;
                SetTemp5 = null;
                OutputFanSpeed = OutputFanSpeedList.Nothing;
                OutputAirDirection = OutputAirDirectionList.Nothing;
                OutputDriveItem = OutputOpeStopList.Nothing;
                OutputModeItem = OutputOpeStopList.Nothing;
                OutputSetTempItem = OutputOpeStopList.Nothing;
                OutputFreeOut = OutputFreeOutList.Nothing;
                OutputEquipList = new List<EquipmentData>();
                #endregion
            }

            /// <summary>
            /// Leaves ccData and AllGroupName null. The outer class creates its 200 slots this way,
            /// and they get their CC only through LoadFromModel.
            /// </summary>
            public InterLockCtrlInfo()
            {
                ClearData();
            }
            /// <summary>
            /// Creates an empty slot already bound to a CC and group-name dictionary. InsertData
            /// and DeleteData use it so blank entries work without a reload.
            /// </summary>
            public InterLockCtrlInfo(CC cc, Dictionary<int, Dictionary<int, string>> allName)
            {
                ClearData();
                ccData = cc;
                AllGroupName = allName;
            }
            #endregion

            #region モデルからのロード/保存
            /// <summary>
            /// モデルクラスからのデータロード
            /// </summary>
            /// <param name="cc"></param>
            /// <param name="ctrlNo"></param>
            public void LoadFromModel(CC cc, int ctrlNo, Dictionary<int, Dictionary<int, string>> allName)
            {
                // Binds the CC and names before looking up the setting, so even a number with no
                // model entry ends up bound. When the lookup returns null the other fields keep
                // their current values. The outer LoadFromModel clears every slot first, so in
                // that path they stay empty.
                ccData = cc;
                AllGroupName = allName;

                var ctrlData = ccData.InterlockCtrl.Get(ctrlNo);
                if (ctrlData == null) { return; }
                #region データロード
                IsActive = ctrlData.IsActive;
                // Each toForm_ conversion throws InvalidOperationException if the model value has
                // no row in its table.
                InputKind = toForm_InputKind(ctrlData.InputKind);
                InputCond1 = toForm_InputCond(ctrlData.InputCond1);
                InputCond2 = toForm_Mode(ctrlData.InputCond2);
                loadEquipment(InputEquipList, ctrlData.InputEquipList);
                OutputModel = toForm_OutputModel(ctrlData.OutputModel);
                OutputDrive = toForm_OutputDrive(ctrlData.OutputDrive);
                OutputMode = toForm_Mode(ctrlData.OutputMode);
                SetTemp = ctrlData.SetTemp;
                SetTemp1 = ctrlData.SetTemp1;
                SetTemp2 = ctrlData.SetTemp2;
                SetTemp3 = ctrlData.SetTemp3;
                SetTemp4 = ctrlData.SetTemp4;
                SetTemp5 = ctrlData.SetTemp5;
                OutputFanSpeed = toForm_OutputFanSpeed(ctrlData.OutputFanSpeed);
                OutputAirDirection = toForm_OutputAirDirection(ctrlData.OutputAirDirection);
                OutputDriveItem = toForm_OutputOpeStop(ctrlData.OutputDriveItem);
                OutputModeItem = toForm_OutputOpeStop(ctrlData.OutputModeItem);
                OutputSetTempItem = toForm_OutputOpeStop(ctrlData.OutputSetTempItem);
                OutputFreeOut = toForm_OutputFreeOut(ctrlData.OutputFreeOut);
                loadEquipment(OutputEquipList, ctrlData.OutputEquipList);
                #endregion
            }
            /// <summary>
            /// Clears the target list, then converts each model item by its runtime type. A group
            /// item gives its GroupNo with no contact, and a contact item gives AddressNo and
            /// ContactNo. Any other item is read as an outdoor item by AddressNo. Items are added
            /// in the sorted set's enumeration order.
            /// </summary>
            private void loadEquipment(List<EquipmentData> formDataList, SortedSet<CcModel.InterlockEquipment> modelDataList)
            {
                formDataList.Clear();
                foreach (var equip in modelDataList)
                {
                    int no;
                    int? conNo;
                    EquipmentData.EquipmentDataType type;
                    if (equip is InterlockGroupEquipment)
                    {
                        no = (equip as InterlockGroupEquipment).GroupNo;
                        conNo = null;
                        type = EquipmentData.EquipmentDataType.Group;
                    }
                    else if (equip is InterlockContactEquipment)
                    {
                        var contactData = equip as InterlockContactEquipment;
                        no = contactData.AddressNo;
                        conNo = contactData.ContactNo;
                        type = EquipmentData.EquipmentDataType.Contact;
                    }
                    else
                    {
                        no = (equip as InterlockOutdoorEquipment).AddressNo;
                        conNo = null;
                        type = EquipmentData.EquipmentDataType.Outdoor;
                    }

                    formDataList.Add(new EquipmentData((Form.CcID_form)equip.CcNo, no, conNo, type));
                }
            }
            /// <summary>
            /// モデルクラスへのデータ保存
            /// 保存前に内容をクリアしているので、通常保存の他に、削除/コピー/貼付を兼ねることもOK！
            /// </summary>
            /// <param name="ctrlNo"></param>
            public void SaveToModel(int ctrlNo)
            {
                // Unset slots write nothing. The outer SaveToModel clears all model settings
                // before calling this, so skipping an entry is how a deleted or empty slot leaves
                // the model. The guard also keeps InputKind Nothing away from toModel_InputKind,
                // whose table has no row for it.
                if (!IsExistSetting) { return; }

                var ctrlData = ccData.InterlockCtrl.Add(ctrlNo);
                #region データ保存
                ctrlData.IsActive = IsActive;
                ctrlData.InputKind = toModel_InputKind(InputKind);
                ctrlData.InputCond1 = toModel_InputCond(InputCond1);
                ctrlData.InputCond2 = toModel_Mode(InputCond2);
                SaveEquipment(InputEquipList, ctrlData.InputEquipList);
                ctrlData.OutputModel = toModel_OutputModel(OutputModel);
                ctrlData.OutputDrive = toModel_OutputDrive(OutputDrive);
                ctrlData.OutputMode = toModel_Mode(OutputMode);
                ctrlData.SetTemp = SetTemp;
                ctrlData.SetTemp1 = SetTemp1;
                ctrlData.SetTemp2 = SetTemp2;
                ctrlData.SetTemp3 = SetTemp3;
                ctrlData.SetTemp4 = SetTemp4;
                ctrlData.SetTemp5 = SetTemp5;
                ctrlData.OutputFanSpeed = toModel_OutputFanSpeed(OutputFanSpeed);
                ctrlData.OutputAirDirection = toModel_OutputAirDirection(OutputAirDirection);
                ctrlData.OutputDriveItem = toModel_OutputOpeStop(OutputDriveItem);
                ctrlData.OutputModeItem = toModel_OutputOpeStop(OutputModeItem);
                ctrlData.OutputSetTempItem = toModel_OutputOpeStop(OutputSetTempItem);
                ctrlData.OutputFreeOut = toModel_OutputFreeOut(OutputFreeOut);
                // Output equipment goes through AddOutputEquip rather than SaveEquipment, passing
                // Contact as it is; loading leaves it null for group and outdoor entries.
                foreach (var equip in OutputEquipList)
                {
                    ctrlData.AddOutputEquip((CcModel.CcID)equip.CcNo, equip.No, equip.Contact);
                }
                #endregion
            }
            /// <summary>
            /// Adds one typed model object per form entry to the given set without clearing the set
            /// first, and skips any Type outside the three cases. The target is a SortedSet, so an
            /// item that the set's comparer orders equal to one already present is not added again.
            /// </summary>
            private void SaveEquipment(List<EquipmentData> formDataList, SortedSet<CcModel.InterlockEquipment> modelDataList)
            {
                foreach (var equip in formDataList)
                {
                    switch (equip.Type)
                    {
                        case EquipmentData.EquipmentDataType.Group:
                            modelDataList.Add(new InterlockGroupEquipment((CcModel.CcID)equip.CcNo, equip.No));
                            break;
                        case EquipmentData.EquipmentDataType.Contact:
                            // Contact entries need a contact number; Value throws
                            // InvalidOperationException when Contact is null.
                            modelDataList.Add(new InterlockContactEquipment((CcModel.CcID)equip.CcNo, equip.No, equip.Contact.Value));
                            break;
                        case EquipmentData.EquipmentDataType.Outdoor:
                            modelDataList.Add(new InterlockOutdoorEquipment((CcModel.CcID)equip.CcNo, equip.No));
                            break;
                    }
                }
            }
            #endregion

            #region フォームからのデータ参照メソッド
            public Form.CcID_form GetSelectCcNo()
            {
                return (Form.CcID_form)ccData.ID;
            }
            public List<int> GetAllAeSubNoList()
            {
                // A parent CC offers the sub numbers of every system CC that has UseMnet set; any
                // other CC offers only its own sub number.
                if (ccData.IsParent) { return ccData.SystemCCs.Where(cc => cc.UseMnet).Select(cc => cc.CcSubNo).ToList(); }
                else { return new List<int> { ccData.CcSubNo }; }
            }
            public string GetGroupName(Form.CcID_form ccNo, int grpNo)
            {
                // The sub number must be a key of AllGroupName, or the indexer throws
                // KeyNotFoundException; getAllGroupName adds one key per system CC. A missing
                // group number within a known CC returns an empty string instead.
                if (AllGroupName[ccNo.CcSubNo].ContainsKey(grpNo))
                {
                    return AllGroupName[ccNo.CcSubNo][grpNo];
                }
                else
                {
                    return "";
                }
            }
            public string GetInputCondString()
            {
                string ret = "";

                // Example: kind GroupDriveMode with AnyON and InputCond2 Cool gives the AnyOn
                // mode-condition text, a newline, then the Cool mode text. If the kind is Nothing
                // but InputCond2 is set, the result starts with the newline.
                if (InputKind != InputKindList.Nothing)
                {
                    ret = InterLockCtrlData.ToString_Cond(InputKind, InputCond1);
                }

                if (InputCond2 != ModeList.Nothing)
                {
                    ret += "\n" + InterLockCtrlData.ToString_Mode(InputCond2);
                }

                return ret;
            }
            public string GetOutputMoveString()
            {
                // Pieces are joined with ", " in a fixed order: drive/stop, mode, set temperature,
                // air direction, fan speed, the three item flags, then free output. Fields left at
                // Nothing are skipped, so an all-Nothing entry gives an empty string.
                var strList = new List<string>();

                if (OutputDrive != OutputDriveList.Nothing)
                {
                    strList.Add(InterLockCtrlData.ToString_DriveStop(OutputDrive));
                }
                if (OutputMode != ModeList.Nothing)
                {
                    strList.Add(InterLockCtrlData.ToString_Mode(OutputMode));
                }

                // 設定温度の文字列生成にはかなりロジックが必要なので、種類が同じならここにおいたほうがよさそう
                var tempStr = GetSetTempString();
                // An empty string from GetSetTempString means no temperature applies to the mode.
                // It is left out rather than joined as a blank piece.
                if (!tempStr.Equals("")) { strList.Add(tempStr); }

                if (OutputAirDirection != OutputAirDirectionList.Nothing)
                {
                    strList.Add(toString_AirDirection(OutputAirDirection));
                }
                if (OutputFanSpeed != OutputFanSpeedList.Nothing)
                {
                    strList.Add(toString_FanSpeed(OutputFanSpeed));
                }
                if (OutputDriveItem != OutputOpeStopList.Nothing)
                {
                    strList.Add(toString_DriveItem(OutputDriveItem));
                }
                if (OutputModeItem != OutputOpeStopList.Nothing)
                {
                    strList.Add(toString_ModeItem(OutputModeItem));
                }
                if (OutputSetTempItem != OutputOpeStopList.Nothing)
                {
                    strList.Add(toString_SetTempItem(OutputSetTempItem));
                }
                if (OutputFreeOut != OutputFreeOutList.Nothing)
                {
                    strList.Add(InterLockCtrlData.ToString_FreeOut(OutputFreeOut));
                }

                return string.Join(", ", strList);
            }
            public string GetSetTempString()
            {
                // Combines the pair from GetSetTempTwoValue with the single value from
                // GetSetTempOneValue, and adds the unit only when something was written. Example
                // with display values SetTemp1 24, SetTemp2 20 and SetTemp3 22: Auto gives
                // "24/20(22)" plus the unit, Cool gives "24" plus the unit, and Fan gives an empty
                // string. In Auto with only SetTemp3 set, the result is "22" plus the unit.
                string ret = "";

                // 冷暖同時の冷暖の場合
                int? coolTemp = null;
                int? heatTemp = null;
                GetSetTempTwoValue(out coolTemp, out heatTemp);
                if (coolTemp.HasValue && heatTemp.HasValue)
                {
                    ret = coolTemp.ToString() + "/" + heatTemp.ToString();
                }

                // 冷暖同時、自動を除いた冷房の場合
                var singleTemp = GetSetTempOneValue();
                if (singleTemp.HasValue)
                {
                    if (!ret.Equals(""))
                    {
                        // 冷暖同時に表示済みの場合
                        ret += "(" + singleTemp.ToString() + ")";
                    }
                    else
                    {
                        // 冷暖同時に表示なしの場合
                        ret = singleTemp.ToString();
                    }
                }

                // 設定温度の値があった場合
                if (!ret.Equals(""))
                {
                    // 単位をつける
                    ret = ret + Temperature.GetTempUnitString();
                }

                return ret;
            }
            /// <summary>
            /// 冷房設定温度と暖房設定温度を返します(冷暖同時でないなら[null, null])
            /// </summary>
            /// <param name="outCool"></param>
            /// <param name="outHeat"></param>
            public void GetSetTempTwoValue(out int? outCool, out int? outHeat)
            {
                // Only Auto (SetTemp1/SetTemp2) and SetBack (SetTemp4/SetTemp5) have a cool/heat
                // pair; every other mode leaves both outputs null. Both values must be present; if
                // one side is missing, both outputs stay null and no half pair is shown. Each
                // value passes through ToDisplay_SetTemp into the current display unit.
                decimal? cool = null;
                decimal? heat = null;
                outCool = null;
                outHeat = null;

                if (OutputMode == ModeList.Auto)
                {
                    cool = SetTemp1;
                    heat = SetTemp2;
                }
                else if (OutputMode == ModeList.SetBack)
                {
                    cool = SetTemp4;
                    heat = SetTemp5;
                }

                if (!cool.HasValue || !heat.HasValue) { return; }

                outCool = ToDisplay_SetTemp(cool);
                outHeat = ToDisplay_SetTemp(heat);
            }
            /// <summary>
            /// 冷暖同時、自動を除いた設定温度の値を返します(存在しないならnull)
            /// </summary>
            /// <returns></returns>
            public int? GetSetTempOneValue()
            {
                // Cool and Dry read SetTemp1, Heat reads SetTemp2 and Auto reads SetTemp3. SetBack
                // and the other modes give null, and so does a null setting. A present value is
                // converted to the display unit.
                decimal? temp = null;

                if (OutputMode == ModeList.Cool || OutputMode == ModeList.Dry)
                {
                    temp = SetTemp1;
                }
                else if (OutputMode == ModeList.Heat)
                {
                    temp = SetTemp2;
                }
                else if (OutputMode == ModeList.Auto)
                {
                    temp = SetTemp3;
                }

                if (!temp.HasValue) { return null; }
                else
                {
                    return ToDisplay_SetTemp(temp);
                }
            }
            public Image GetInputEquipIcon()
            {
                Image ret = null;

                // GroupDriveStop and Contact choose an on or off icon from InputCond1, where AllON
                // and AnyON give on. GroupDriveMode always shows the group-on icon, GroupError the
                // group-error icon and Defrost the OC unit icon. InputKind Nothing returns null.
                switch (InputKind)
                {
                    case InputKindList.GroupDriveStop:
                        if (InputCond1 == InputCondList.AllON || InputCond1 == InputCondList.AnyON) { ret = ImageResource.Resources_Icon_Etc.Group_On; }
                        else { ret = ImageResource.Resources_Icon_Etc.Group_Off; }
                        break;
                    case InputKindList.GroupDriveMode:
                        ret = ImageResource.Resources_Icon_Etc.Group_On;
                        break;
                    case InputKindList.GroupError:
                        ret = ImageResource.Resources_Icon_Etc.Group_Error;
                        break;
                    case InputKindList.Contact:
                        if (InputCond1 == InputCondList.AllON || InputCond1 == InputCondList.AnyON) { ret = ImageResource.Resources_Icon_Etc.Contact_On; }
                        else { ret = ImageResource.Resources_Icon_Etc.Contact_Off; }
                        break;
                    case InputKindList.Defrost:
                        ret = ImageResource.Resources_Icon_Unit.OC;
                        break;
                }

                return ret;
            }
            public Image GetOutputEquipIcon()
            {
                Image ret = null;

                // A group output shows the off icon only for Stop; Drive and Nothing both show on.
                // A contact output shows on only for ON, so OFF and Nothing show off. OutputModel
                // Nothing returns null.
                if (OutputModel == OutputModelList.Group)
                {
                    if (OutputDrive == OutputDriveList.Drive || OutputDrive == OutputDriveList.Nothing) { ret = ImageResource.Resources_Icon_Etc.Group_On; }
                    else { ret = ImageResource.Resources_Icon_Etc.Group_Off; }
                }
                else if (OutputModel == OutputModelList.Contact)
                {
                    if (OutputFreeOut == OutputFreeOutList.ON) { ret = ImageResource.Resources_Icon_Etc.Contact_On; }
                    else { ret = ImageResource.Resources_Icon_Etc.Contact_Off; }
                }

                return ret;
            }
            public bool IsEnableCc(int subNo)
            {
                // A sub number is usable when the bound CC can resolve it to a system CC through
                // GetSystemCc.
                return ccData.GetSystemCc(subNo) != null;
            }
            /// <summary>
            /// 指定した系統番号とグループ番号が、出力空調機に設定可能かどうかを返す
            /// </summary>
            /// <param name="subNo">系統番号</param>
            /// <param name="grpNo">グループ番号</param>
            /// <param name="selSubNo">１行目で選択のあった系統番号</param>
            /// <param name="selGrpNo">１行目で選択のあったグループ番号</param>
            /// <returns></returns>
            public bool IsEnableGroup(int subNo, int grpNo, int? selSubNo, int? selGrpNo)
            {
                // A candidate group passes only if it exists and, when a first-row group is
                // selected and found, has that group's IsEOA value. Example: if the first row
                // picks an EOA group, only EOA groups pass. With no first-row selection, or one
                // whose group is not found, any existing group passes. Precondition: both sub
                // numbers name system CCs that GetSystemCc finds.
                CcModel.Group grp = null;
                bool? selIsEoa = null;

                // 1行目の接続空調機情報の選択をチェック
                if (selSubNo.HasValue && selGrpNo.HasValue)
                {
                    grp = ccData.GetSystemCc(selSubNo.Value).Group.Get(selGrpNo.Value);
                    if (grp != null)
                    {
                        selIsEoa = grp.IsEOA;
                    }
                }

                // 設定対象と1行目の機器種別のチェック
                bool tfIsEoa = false;
                grp = ccData.GetSystemCc(subNo).Group.Get(grpNo);
                if (grp != null)
                {
                    if (selIsEoa.HasValue)
                    {
                        tfIsEoa = (grp.IsEOA == selIsEoa.Value);
                    }
                    else
                    {
                        tfIsEoa = true;
                    }
                }

                return tfIsEoa;
            }
            /// <summary>
            /// 指定した系統番号とアドレスが、接点出力に設定可能かどうかを返す
            /// </summary>
            /// <param name="subNo"></param>
            /// <param name="adrNo"></param>
            /// <returns></returns>
            public bool IsEnableAddress(int subNo, int adrNo)
            {
                // An address qualifies when the target CC has either a unit group or a Dcgroup
                // containing it. Precondition: the sub number resolves to a system CC.
                var cc = ccData.GetSystemCc(subNo);
                var unitGrp = cc.Group.FindUnitgroupByAddress(adrNo);
                var dcGrp = cc.Group.FindDcgroupByAddress(adrNo);
                return unitGrp != null || dcGrp != null;
            }
            public bool IsEnableOutdoor(int subno, int adrNo)
            {
                // An address qualifies when the target CC's RefSystem has an entry for it and that
                // entry is not a RefSystemACtrl.
                var targetcc = ccData.GetSystemCc(subno);
                var targetdata = targetcc.RefSystem.Get(adrNo);
                return ((targetdata != null) && !(targetdata is RefSystemACtrl));
            }
            /// <summary>
            /// １行目の機器を参考にした出力機器ごとのリストを返す
            /// </summary>
            /// <returns></returns>
            public List<EquipmentData> GetOutputEquipList()
            {
                // With an empty list or a non-group first entry, the stored list itself is
                // returned, not a copy, so changes to the result change this entry. Otherwise a
                // new list holds only the entries whose GetJudgeEOA result equals the first
                // entry's, and the first always passes. Example: if the first group is EOA, the
                // second is not and the third is, the result holds the first and third.
                var ret = new List<EquipmentData>();

                bool confirmEOA = false;
                var firstData = OutputEquipList.FirstOrDefault();
                if (firstData == null)
                {
                    return OutputEquipList;
                }
                else if (!firstData.IsGroup)
                {
                    return OutputEquipList;
                }
                else
                {
                    confirmEOA = GetJudgeEOA(firstData.CcNo.CcSubNo, firstData.No);

                    foreach (var equip in OutputEquipList)
                    {
                        if (confirmEOA == GetJudgeEOA(equip.CcNo.CcSubNo, equip.No))
                        {
                            ret.Add(equip);
                        }
                    }
                }

                return ret;
            }
            public bool GetJudgeEOA(int subNo, int grpNo)
            {
                bool ret = false;
                // Looks up the system CC by sub number and then the group by number. It returns
                // false when either is missing, so an unknown group counts like a non-EOA group.
                var cc = ccData.SystemCCs.FirstOrDefault(cc2 => cc2.CcSubNo == subNo);
                if (cc != null)
                {
                    var grp = cc.Group.Get(grpNo);
                    if (grp != null)
                    {
                        ret = grp.IsEOA;
                    }
                }
                return ret;
            }
            #endregion

            #region 複製
            public InterLockCtrlInfo CopyData()
            {
                // Detaches ccData and AllGroupName before SerializeManager.DeepCopy runs, so only
                // the form fields take part in the copy. It then restores them on this instance
                // and gives the copy the same references. The CC and name dictionary are shared by
                // the original and the copy, not duplicated.
                var tempCC = ccData;
                ccData = null;
                var tempAllGroup = AllGroupName;
                AllGroupName = null;
                var retData = SerializeManager.DeepCopy<InterLockCtrlInfo>(this);

                ccData = tempCC;
                AllGroupName = tempAllGroup;
                retData.ccData = tempCC;
                retData.AllGroupName = tempAllGroup;
                return retData;
            }
            #endregion

            #region 比較
            /// <summary>
            /// インターロック情報のデータ比較
            /// </summary>
            /// <param name="orgData">比較対象のインスタンス</param>
            /// <returns>true:同じ false:異なる</returns>
            public bool Compare(InterLockCtrlInfo orgData)
            {
                #region データ比較
                // 基本情報部分の比較
                if (IsActive != orgData.IsActive) { return false; }
                // Returns false at the first differing field; ccData and AllGroupName take no part
                // in the comparison.
                if (InputKind != orgData.InputKind) { return false; }
                if (InputCond1 != orgData.InputCond1) { return false; }
                if (InputCond2 != orgData.InputCond2) { return false; }
                // Equipment lists match when their counts are equal and each entry here has an
                // Equals match in the other list. Order is ignored, and the check runs in one
                // direction only, so repeated entries are not counted.
                if (InputEquipList.Count != orgData.InputEquipList.Count) { return false; }
                foreach(var eData in InputEquipList)
                {
                    if (!orgData.InputEquipList.Any(e => e.Equals(eData))) { return false; }
                }

                // 出力機器部分の比較
                if (OutputModel != orgData.OutputModel) { return false; }
                if (OutputDrive != orgData.OutputDrive) { return false; }
                if (OutputMode != orgData.OutputMode) { return false; }
                if (SetTemp1 != orgData.SetTemp1) { return false; }
                if (SetTemp2 != orgData.SetTemp2) { return false; }
                if (SetTemp3 != orgData.SetTemp3) { return false; }
                if (SetTemp4 != orgData.SetTemp4) { return false; }
                if (SetTemp5 != orgData.SetTemp5) { return false; }
                if (OutputFanSpeed != orgData.OutputFanSpeed) { return false; }
                if (OutputAirDirection != orgData.OutputAirDirection) { return false; }
                if (OutputDriveItem != orgData.OutputDriveItem) { return false; }
                if (OutputModeItem != orgData.OutputModeItem) { return false; }
                if (OutputSetTempItem != orgData.OutputSetTempItem) { return false; }
                if (OutputFreeOut != orgData.OutputFreeOut) { return false; }
                if (OutputEquipList.Count != orgData.OutputEquipList.Count) { return false; }
                foreach (var eData in OutputEquipList)
                {
                    if (!orgData.OutputEquipList.Any(e => e.Equals(eData))) { return false; }
                }
                #endregion

                // すべて一致
                return true;
            }
            #endregion

            #region 値変換
            /// <summary>
            /// 温度設定値をフォーム用データ値に変換
            /// </summary>
            /// <param name="value"></param>
            /// <returns></returns>
            public static int? ToDisplay_SetTemp(decimal? value)
            {
                // Model temperatures are Celsius decimals. With the app unit set to C they go
                // through Temperature.ConvIntegerTempC; otherwise they go through the CtoF_ByTable
                // lookup. Either way the result is an integer in the unit the user sees, and null
                // stays null.
                int? tempSetting = null;
                if (value.HasValue)
                {
                    if (AppSettings.TempUnitSettting == AppSettings.TempUnit.C)
                    {
                        tempSetting = Temperature.ConvIntegerTempC(value.Value);
                    }
                    else
                    {
                        tempSetting = Temperature.CtoF_ByTable(value.Value);
                    }
                }

                return tempSetting;
            }
            /// <summary>
            /// 温度設定値をモデルデータ値に変換
            /// </summary>
            /// <param name="value"></param>
            /// <returns></returns>
            public static decimal? ToData_SetTemp(int? value)
            {
                // Reverse of ToDisplay_SetTemp: a Celsius entry is stored as typed, and a
                // Fahrenheit entry goes through FtoC_ByTable. Null stays null.
                decimal? tempSetting = null;
                if (value.HasValue)
                {
                    if (AppSettings.TempUnitSettting == AppSettings.TempUnit.C)
                    {
                        tempSetting = value.Value;
                    }
                    else
                    {
                        tempSetting = Temperature.FtoC_ByTable(value.Value);
                    }
                }

                return tempSetting;
            }
            #endregion

            #region Enum変換
            #region Model→Form
            private InputKindList toForm_InputKind(CcModel.InterlockCtrl.InputKindList value)
            {
                // Reverse lookup: scans the table for the first pair whose model value matches and
                // returns its form key; it throws InvalidOperationException when none matches. The
                // other toForm_ methods work the same way on their own tables.
                return m_tbl_InputKind.First(v => v.Value == value).Key;
            }
            private InputCondList toForm_InputCond(CcModel.InterlockCtrl.InputCondList value)
            {
                return m_tbl_InputCond.First(v => v.Value == value).Key;
            }
            private ModeList toForm_Mode(CcModel.InterlockCtrl.ModeList value)
            {
                return m_tbl_Mode.First(v => v.Value == value).Key;
            }
            private OutputModelList toForm_OutputModel(CcModel.InterlockCtrl.OutputModelList value)
            {
                return m_tbl_OutputModel.First(v => v.Value == value).Key;
            }
            private OutputDriveList toForm_OutputDrive(CcModel.InterlockCtrl.OutputDriveList value)
            {
                return m_tbl_OutputDrive.First(v => v.Value == value).Key;
            }
            private OutputFanSpeedList toForm_OutputFanSpeed(CcModel.InterlockCtrl.OutputFanSpeedList value)
            {
                return m_tbl_OutputFanSpeed.First(v => v.Value == value).Key;
            }
            private OutputAirDirectionList toForm_OutputAirDirection(CcModel.InterlockCtrl.OutputAirDirectionList value)
            {
                return m_tbl_OutputAirDirection.First(v => v.Value == value).Key;
            }
            private OutputOpeStopList toForm_OutputOpeStop(CcModel.InterlockCtrl.OutputOpeStopList value)
            {
                return m_tbl_OutputOpeStop.First(v => v.Value == value).Key;
            }
            private OutputFreeOutList toForm_OutputFreeOut(CcModel.InterlockCtrl.OutputFreeOutList value)
            {
                return m_tbl_OutputFreeOut.First(v => v.Value == value).Key;
            }
            #endregion

            #region Form→Model
            /// <summary>
            /// Direct index by form value, throwing KeyNotFoundException for a value with no row.
            /// Among these tables only InputKind lacks a row, for Nothing, and SaveToModel's
            /// IsExistSetting guard keeps that value out.
            /// </summary>
            private CcModel.InterlockCtrl.InputKindList toModel_InputKind(InputKindList value)
            {
                return m_tbl_InputKind[value];
            }
            private CcModel.InterlockCtrl.InputCondList toModel_InputCond(InputCondList value)
            {
                return m_tbl_InputCond[value];
            }
            private CcModel.InterlockCtrl.ModeList toModel_Mode(ModeList value)
            {
                return m_tbl_Mode[value];
            }
            private CcModel.InterlockCtrl.OutputModelList toModel_OutputModel(OutputModelList value)
            {
                return m_tbl_OutputModel[value];
            }
            private CcModel.InterlockCtrl.OutputDriveList toModel_OutputDrive(OutputDriveList value)
            {
                return m_tbl_OutputDrive[value];
            }
            private CcModel.InterlockCtrl.OutputFanSpeedList toModel_OutputFanSpeed(OutputFanSpeedList value)
            {
                return m_tbl_OutputFanSpeed[value];
            }
            private CcModel.InterlockCtrl.OutputAirDirectionList toModel_OutputAirDirection(OutputAirDirectionList value)
            {
                return m_tbl_OutputAirDirection[value];
            }
            private CcModel.InterlockCtrl.OutputOpeStopList toModel_OutputOpeStop(OutputOpeStopList value)
            {
                return m_tbl_OutputOpeStop[value];
            }
            private CcModel.InterlockCtrl.OutputFreeOutList toModel_OutputFreeOut(OutputFreeOutList value)
            {
                return m_tbl_OutputFreeOut[value];
            }
            #endregion
            #endregion
        }

        /// <summary>
        /// 機器追加のフォーム用データクラス
        /// </summary>
        [Serializable]
        public class EquipmentData : IComparable<EquipmentData>
        {
            /// <summary>
            /// Group entries carry a group number, contact entries an address plus a contact
            /// number, and outdoor entries an address.
            /// </summary>
            public enum EquipmentDataType
            {
                Group,
                Contact,
                Outdoor
            }

            #region プロパティ
            public EquipmentDataType Type { get; set; }
            /// <summary>
            /// ドロップダウンリストの次階のストリングのドロップダウンリストには
            /// この系統番号を元に取得して表示する
            /// </summary>
            public Form.CcID_form CcNo { get; set; }
            /// <summary>
            /// ドロップダウンリストの次階のnullable<int>のドロップダウンリストには
            /// このNoを元に取得して表示する
            /// </summary>
            public int No { get; set; }
            /// <summary>
            /// Contact number, set only for contact entries. Loading leaves it null for the other
            /// types, and CompareTo reads null as 0.
            /// </summary>
            public int? Contact { get; set; }

            public bool IsGroup
            {
                get { return Type == EquipmentDataType.Group; }
            }
            #endregion
            #region 定数
            /// <summary>
            /// Highest contact numbers for inputs and outputs, handed out through GetContactMax.
            /// </summary>
            private const int INPUT_CONTACT_MAX = 4;
            private const int OUTPUT_CONTACT_MAX = 3;
            #endregion

            #region コンストラクタ
            public EquipmentData(Form.CcID_form ccNo, int no, int? conNo, EquipmentDataType type)
            {
                this.CcNo = ccNo;
                this.No = no;
                this.Contact = conNo;
                this.Type = type;
            }
            #endregion

            /// <summary>[-no-[contact]]を返す。引数のccNoと異なる場合は[cc-no][-no-[contact]]を返す</summary>
            /// <param name="ccNo"></param>
            /// <returns></returns>
            public string ToString(Form.CcID_form ccNo)
            {
                // Starts from the default group or address name by type. It adds "subNo-" only
                // when this entry's CC differs from ccNo, then the number, then "-contact" for
                // contact entries. Example: address 12 contact 3 on the same CC gives the address
                // name followed by "12-3". Group 5 on sub number 2, seen from another CC, gives
                // the group name followed by "2-5".
                string res;
                if (Type == EquipmentDataType.Group) res = StringResource.Resources_Etc.Group_Default_Name;
                else res = StringResource.Resources_Etc.Address_Default_Name;

                if (!CcNo.Equals(ccNo))
                {
                    res = res + CcNo.CcSubNo.ToString() + "-";
                }
                res = res + No.ToString();
                if (Type == EquipmentDataType.Contact)
                {
                    res = res + "-" + Contact.ToString();
                }

                return res;
            }

            /// <summary>
            /// 機器種別/グループ番号/アドレス番号/接点番号が一致したらtrueを返す
            /// </summary>
            /// <param name="other"></param>
            /// <returns></returns>
            public bool Equals(EquipmentData other)
            {
                // Same as CompareTo returning 0, plus a type check: group 3 and outdoor 3 on the
                // same CC compare as 0 but are not equal. The Compare lambdas pass an
                // EquipmentData, so they bind to this overload rather than object.Equals.
                if (Type != other.Type) { return false; }

                return (CompareTo(other) == 0);
            }

            /// <summary>
            /// Orders by CC id, then group or address number, then contact number with null read as
            /// 0; type is not part of the order. Example: sub 1, number 4, contact 2 sorts after
            /// sub 1, number 4 with no contact, because 2 is greater than 0.
            /// </summary>
            public int CompareTo(EquipmentData other)
            {
                // 系統番号の大小
                int res = this.CcNo.CompareTo(other.CcNo);
                if (res != 0)
                {
                    return res;
                }

                // グループ番号/アドレス番号の大小
                res = this.No.CompareTo(other.No);
                if (res != 0)
                {
                    return res;
                }

                // 接点番号の大小
                int cNum = (this.Contact.HasValue) ? this.Contact.Value : 0;
                int oNum = (other.Contact.HasValue) ? other.Contact.Value : 0;

                return cNum.CompareTo(oNum);
            }

            /// <summary>
            /// Returns 4 for inputs and 3 for outputs.
            /// </summary>
            public static int GetContactMax(bool isInput)
            {
                if (isInput)
                {
                    return INPUT_CONTACT_MAX;
                }

                return OUTPUT_CONTACT_MAX;
            }
        }
        #endregion
        #endregion

        #region メンバ変数
        /// <summary>
        /// The whole data model. LoadFromModel picks one CC from it, and IsDataChanged reloads from
        /// it to compare.
        /// </summary>
        private CcData DataModel;
        /// <summary>
        /// The CC chosen by the last LoadFromModel, read by SaveToModel, InsertData, DeleteData and
        /// IsDataChanged.
        /// </summary>
        private CC ccData;
        /// <summary>
        /// Always exactly MAX_NUM entries, with setting number n at index n - 1. Insert and delete
        /// keep the count fixed.
        /// </summary>
        private List<InterLockCtrlInfo> InterLockCtrlDataList;
        /// <summary>
        /// Group-name dictionary built on load and passed by reference to every slot.
        /// </summary>
        private Dictionary<int, Dictionary<int, string>> allGroupName;
        /// <summary>コピーされたデータを保存しておく場所</summary>
        private InterLockCtrlInfo m_copyData;
        #endregion

        #region プロパティ
        /// <summary>
        /// Run-control flag copied to and from the model's InterlockCtrl; it is true after
        /// construction and after ClearData.
        /// </summary>
        public bool IsRunCtrl { get; set; }
        /// <summary>
        /// True once CopyData has stored an entry, until ClearCopyData runs; PasteData needs it.
        /// </summary>
        public bool IsExistCopy
        {
            get { return m_copyData != null; }
        }
        #endregion

        public const int MAX_NUM = 200;

        #region コンストラクタ
        /// <summary>
        /// Fills all 200 slots with unbound empty entries. ccData stays null until LoadFromModel,
        /// so the screen must load before saving or checking for changes.
        /// </summary>
        public InterLockCtrlData(CcData data)
        {
            DataModel = data;

            IsRunCtrl = true;

            InterLockCtrlDataList = new List<InterLockCtrlInfo>();
            for (int i = 1; i <= MAX_NUM; i++)
            {
                InterLockCtrlDataList.Add(new InterLockCtrlInfo());
            }
        }
        #endregion

        #region データ操作メソッド
        /// <summary>データを初期化する</summary>
        public void ClearData()
        {
            // Resets every slot in place; the slot objects and their CC binding stay as they are.
            IsRunCtrl = true;

            foreach (var obj in InterLockCtrlDataList)
            {
                obj.ClearData();
            }
        }

        /// <summary>引数のCC＃のDataModelのデータでフォームデータを初期化する</summary>
        /// <param name="ccNo"></param>
        public void LoadFromModel(CcID ccNo)
        {
            // Clears first so slots with no model entry end up empty. The CC and group names are
            // then set before the slot loop, because each slot keeps the references it receives.
            // Slot i loads setting number i, for i from 1 to 200.
            ClearData();

            // この処理はCcNoに依存する
            ccData = DataModel.FindCC(ccNo);
            allGroupName = getAllGroupName();

            IsRunCtrl = ccData.InterlockCtrl.IsRunCtrl;
            for (int i = 1; i <= MAX_NUM; i++)
            {
                InterLockCtrlDataList[i - 1].LoadFromModel(ccData, i, allGroupName);
            }
        }

        public void SaveToModel()
        {
            // Clearing all model settings first means unset, deleted or moved slots leave nothing
            // behind. Each slot then writes itself under the number of its current position, so a
            // slot moved by InsertData or DeleteData is saved under its new number.
            ccData.InterlockCtrl.ClearAllSettings();
            ccData.InterlockCtrl.IsRunCtrl = IsRunCtrl;
            for (int i = 1; i <= MAX_NUM; i++)
            {
                InterLockCtrlDataList[i - 1].SaveToModel(i);
            }
        }

        /// <summary>
        /// 全系統接続空調機のグループ名/グループ番号/空調機名の辞書を返します
        /// </summary>
        /// <returns></returns>
        private Dictionary<int, Dictionary<int, string>> getAllGroupName()
        {
            // Maps each system CC's sub number to a map from group number to name. A group whose
            // name is null or empty gets the default name from StringCreator. Add throws
            // ArgumentException if one CC lists the same group number twice.
            var ret = new Dictionary<int, Dictionary<int, string>>();
            foreach (var cc in ccData.SystemCCs)
            {
                ret[cc.CcSubNo] = new Dictionary<int, string>();
                foreach (var grp in cc.Group.Settings)
                {
                    var name = grp.GroupName;
                    if (string.IsNullOrEmpty(name))
                    {
                        name = StringCreator.CreateDefaultGroupName((Form.CcID_form)cc.ID, grp.GroupNo, false, ccData.IsAE200);
                    }
                    ret[cc.CcSubNo].Add(grp.GroupNo, name);
                }
            }
            return ret;
        }
        #endregion

        #region コピー／貼り付け／削除メソッド
        public void CopyData(int ctrlNo)
        {
            // Stores a copy rather than the slot itself, so later edits to the slot do not change
            // what will be pasted.
            var tempData = GetInterLockCtrlInfo(ctrlNo);
            m_copyData = tempData.CopyData();
        }

        public void PasteData(int ctrlNo)
        {
            // Copies the stored entry again, so pasting twice gives two independent slots. The
            // pasted entry keeps the CC binding it had when copied, and IsExistCopy must be true.
            InterLockCtrlDataList[ctrlNo - 1] = m_copyData.CopyData();
        }

        /// <summary>
        /// 挿入時は最後尾の情報を空にしてメモリ容量を節約します
        /// </summary>
        /// <param name="ctrlNo"></param>
        public void InsertData(int ctrlNo)
        {
            // Inserts a blank bound entry at the position and drops the last entry to keep 200
            // slots. Example: inserting at 5 moves slots 5 to 199 to 6 to 200 and discards the old
            // slot 200.
            InterLockCtrlDataList.Insert(ctrlNo - 1, new InterLockCtrlInfo(ccData, allGroupName));
            InterLockCtrlDataList.RemoveAt(InterLockCtrlDataList.Count - 1);
        }

        public void DeleteData(int ctrlNo, bool isStuff)
        {
            // With isStuff the slot is removed and a blank one appended, so later slots move up
            // one number. Without it the slot is cleared where it stands. Example: deleting 5 with
            // isStuff makes the old slot 6 the new slot 5.
            if (isStuff)
            {
                InterLockCtrlDataList.RemoveAt(ctrlNo - 1);
                InterLockCtrlDataList.Add(new InterLockCtrlInfo(ccData, allGroupName));
            }
            else
            {
                InterLockCtrlDataList[ctrlNo - 1].ClearData();
            }
        }

        /// <summary>
        /// コピーされていたデータを情報を空にします
        /// </summary>
        public void ClearCopyData()
        {
            m_copyData = null;
        }
        #endregion

        #region 変更チェック

        /// <summary>
        /// データが変更されているかを判定
        /// </summary>
        /// <returns>true:変更した false:変更していない</returns>
        public bool IsDataChanged()
        {
            // Builds a fresh instance from the same model and loads the same CC, so the comparison
            // is against what the model holds now. ccData must already be set by an earlier
            // LoadFromModel.
            var orgData = new InterLockCtrlData(DataModel);
            orgData.LoadFromModel(ccData.ID);
            return !Compare(orgData);
        }

        /// <summary>
        /// Checks IsRunCtrl, then each pair of slots by position; a slot that moved counts as a
        /// change.
        /// </summary>
        private bool Compare(InterLockCtrlData orgData)
        {
            // 内容を比較
            if (IsRunCtrl != orgData.IsRunCtrl) { return false; }
            for (int i = 1; i <= MAX_NUM; i++)
            {
                if (!InterLockCtrlDataList[i - 1].Compare(orgData.InterLockCtrlDataList[i - 1])) { return false; }
            }

            return true;
        }
        #endregion

        /// <summary>
        /// 指定した設定番号の情報を返します
        /// </summary>
        /// <param name="ctrlNo"></param>
        /// <returns></returns>
        public InterLockCtrlInfo GetInterLockCtrlInfo(int ctrlNo)
        {
            // ctrlNo is 1-based, and 0 or anything above 200 throws ArgumentOutOfRangeException.
            // The live slot is returned, not a copy.
            return InterLockCtrlDataList[ctrlNo - 1];
        }

        #region 静的メソッド

        /// <summary>
        /// モード設定用の文字列を返す
        /// </summary>
        /// <param name="value"></param>
        /// <returns></returns>
        public static string ToString_Kind(InputKindList value)
        {
            // Reads the outer string table, not the nested class's enum table of the same name;
            // Nothing gives an empty string.
            return m_tbl_InputKind[value];
        }

        /// <summary>
        /// モード設定用の文字列を返す
        /// </summary>
        /// <param name="value"></param>
        /// <returns></returns>
        public static string ToString_Cond(InputKindList kind, InputCondList value)
        {
            // Each input kind has its own table for condition wording; Nothing, or any kind not
            // listed, gives an empty string.
            var text = "";

            switch (kind)
            {
                case InputKindList.GroupDriveStop:
                    text = m_tbl_Cond_Drive[value];
                    break;
                case InputKindList.GroupDriveMode:
                    text = m_tbl_Cond_Mode[value];
                    break;
                case InputKindList.GroupError:
                    text = m_tbl_Cond_Error[value];
                    break;
                case InputKindList.Contact:
                    text = m_tbl_Cond_Contact[value];
                    break;
                case InputKindList.Defrost:
                    text = m_tbl_Cond_Defrost[value];
                    break;
                default:
                    break;
            }

            return text;
        }

        /// <summary>
        /// モード設定用の文字列を返す
        /// </summary>
        /// <param name="value"></param>
        /// <returns></returns>
        public static string ToString_Mode(ModeList value)
        {
            // Every ModeList value has a row; Nothing gives an empty string.
            return m_tbl_DriveMode[value];
        }

        public static string ToString_Model(OutputModelList value)
        {
            return m_tbl_OutputModel[value];
        }
        public static string ToString_DriveStop(OutputDriveList value)
        {
            return m_tbl_DriveStop[value];
        }
        /// <summary>
        /// Private string lookups used only by GetOutputMoveString. Every value has a row, and
        /// Nothing maps to an empty string.
        /// </summary>
        private static string toString_AirDirection(OutputAirDirectionList value)
        {
            return m_tbl_AirDirection[value];
        }
        private static string toString_FanSpeed(OutputFanSpeedList value)
        {
            return m_tbl_FanSpeed[value];
        }
        private static string toString_DriveItem(OutputOpeStopList value)
        {
            return m_tbl_OpeStop_Drive[value];
        }
        private static string toString_ModeItem(OutputOpeStopList value)
        {
            return m_tbl_OpeStop_Mode[value];
        }
        private static string toString_SetTempItem(OutputOpeStopList value)
        {
            return m_tbl_OpeStop_SetTemp[value];
        }
        public static string ToString_FreeOut(OutputFreeOutList value)
        {
            return m_tbl_OnOff[value];
        }

        #region 文字列テーブル
        /// <summary>
        /// Display strings taken from StringResource in the static initializers. Every enum value
        /// of each table's key type has a row, so these lookups do not miss.
        /// </summary>
        private static Dictionary<InputKindList, string> m_tbl_InputKind = new Dictionary<InputKindList, string>
        {
            {InputKindList.GroupDriveStop   , StringResource.Resources_Etc.InterlockCtrl_InputKind_Drive},
            {InputKindList.GroupDriveMode   , StringResource.Resources_Etc.InterlockCtrl_InputKind_Mode},
            {InputKindList.GroupError       , StringResource.Resources_Etc.InterlockCtrl_InputKind_Error},
            {InputKindList.Contact          , StringResource.Resources_Etc.InterlockCtrl_InputKind_Contact},
            {InputKindList.Defrost          , StringResource.Resources_Etc.InterlockCtrl_InputKind_Defrost},
            {InputKindList.Nothing          , ""}
        };
        private static Dictionary<InputCondList, string> m_tbl_Cond_Drive = new Dictionary<InputCondList, string>
        {
            {InputCondList.AllON    , StringResource.Resources_Etc.InterlockCtrl_InputCond_AllOn_Drive},
            {InputCondList.AllOFF   , StringResource.Resources_Etc.InterlockCtrl_InputCond_AllOff_Drive},
            {InputCondList.AnyON    , StringResource.Resources_Etc.InterlockCtrl_InputCond_AnyOn_Drive},
            {InputCondList.AnyOFF   , StringResource.Resources_Etc.InterlockCtrl_InputCond_AnyOff_Drive}
        };
        private static Dictionary<InputCondList, string> m_tbl_Cond_Mode = new Dictionary<InputCondList, string>
        {
            {InputCondList.AllON    , StringResource.Resources_Etc.InterlockCtrl_InputCond_AllOn_Mode},
            {InputCondList.AllOFF   , StringResource.Resources_Etc.InterlockCtrl_InputCond_AllOff_Mode},
            {InputCondList.AnyON    , StringResource.Resources_Etc.InterlockCtrl_InputCond_AnyOn_Mode},
            {InputCondList.AnyOFF   , StringResource.Resources_Etc.InterlockCtrl_InputCond_AnyOff_Mode}
        };
        private static Dictionary<InputCondList, string> m_tbl_Cond_Error = new Dictionary<InputCondList, string>
        {
            {InputCondList.AllON    , StringResource.Resources_Etc.InterlockCtrl_InputCond_AllOn_Error},
            {InputCondList.AllOFF   , StringResource.Resources_Etc.InterlockCtrl_InputCond_AllOff_Error},
            {InputCondList.AnyON    , StringResource.Resources_Etc.InterlockCtrl_InputCond_AnyOn_Error},
            {InputCondList.AnyOFF   , StringResource.Resources_Etc.InterlockCtrl_InputCond_AnyOff_Error}
        };
        private static Dictionary<InputCondList, string> m_tbl_Cond_Contact = new Dictionary<InputCondList, string>
        {
            {InputCondList.AllON    , StringResource.Resources_Etc.InterlockCtrl_InputCond_AllOn_Contact},
            {InputCondList.AllOFF   , StringResource.Resources_Etc.InterlockCtrl_InputCond_AllOff_Contact},
            {InputCondList.AnyON    , StringResource.Resources_Etc.InterlockCtrl_InputCond_AnyOn_Contact},
            {InputCondList.AnyOFF   , StringResource.Resources_Etc.InterlockCtrl_InputCond_AnyOff_Contact}
        };
        private static Dictionary<InputCondList, string> m_tbl_Cond_Defrost = new Dictionary<InputCondList, string>
        {
            {InputCondList.AllON    , StringResource.Resources_Etc.InterlockCtrl_InputCond_AllOn_Defrost},
            {InputCondList.AllOFF   , StringResource.Resources_Etc.InterlockCtrl_InputCond_AllOff_Defrost},
            {InputCondList.AnyON    , StringResource.Resources_Etc.InterlockCtrl_InputCond_AnyOn_Defrost},
            {InputCondList.AnyOFF   , StringResource.Resources_Etc.InterlockCtrl_InputCond_AnyOff_Defrost}
        };
        private static Dictionary<ModeList, string> m_tbl_DriveMode = new Dictionary<ModeList, string>
        {
            {ModeList.Cool      , StringResource.Resources_Etc.InterlockCtrl_DriveMode_Cool},
            {ModeList.Dry   , StringResource.Resources_Etc.InterlockCtrl_DriveMode_Dry},
            {ModeList.Fan   , StringResource.Resources_Etc.InterlockCtrl_DriveMode_Fan},
            {ModeList.Heat   , StringResource.Resources_Etc.InterlockCtrl_DriveMode_Heat},
            {ModeList.Auto  , StringResource.Resources_Etc.InterlockCtrl_DriveMode_Auto},
            {ModeList.SetBack       , StringResource.Resources_Etc.InterlockCtrl_DriveMode_SetBack},
            {ModeList.HeatRecovery    , StringResource.Resources_Etc.InterlockCtrl_DriveMode_HeatRecovery},
            {ModeList.LCAuto    , StringResource.Resources_Etc.InterlockCtrl_DriveMode_LCAuto},
            {ModeList.Bypass    , StringResource.Resources_Etc.InterlockCtrl_DriveMode_Bypass},
            {ModeList.Nothing   , ""}
        };
        private static Dictionary<OutputModelList, string> m_tbl_OutputModel = new Dictionary<OutputModelList, string>
        {
            {OutputModelList.Group      , StringResource.Resources_Etc.InterlockCtrl_OutputModel_Group},
            {OutputModelList.Contact    , StringResource.Resources_Etc.InterlockCtrl_OutputModel_Contact},
            {OutputModelList.Nothing    , ""}
        };
        private static Dictionary<OutputDriveList, string> m_tbl_DriveStop = new Dictionary<OutputDriveList, string>
        {
            {OutputDriveList.Drive      , StringResource.Resources_Etc.InterlockCtrl_OutputDrive_Drive},
            {OutputDriveList.Stop       , StringResource.Resources_Etc.InterlockCtrl_OutputDrive_Stop},
            {OutputDriveList.Nothing    , ""}
        };
        private static Dictionary<OutputAirDirectionList, string> m_tbl_AirDirection = new Dictionary<OutputAirDirectionList, string>
        {
            {OutputAirDirectionList.Vertical    , StringResource.Resources_Etc.InterlockCtrl_OutputAirDirection_Vertical},
            {OutputAirDirectionList.Mid2        , StringResource.Resources_Etc.InterlockCtrl_OutputAirDirection_Mid2},
            {OutputAirDirectionList.Mid1        , StringResource.Resources_Etc.InterlockCtrl_OutputAirDirection_Mid1},
            {OutputAirDirectionList.Mid0        , StringResource.Resources_Etc.InterlockCtrl_OutputAirDirection_Mid0},
            {OutputAirDirectionList.Horizontal  , StringResource.Resources_Etc.InterlockCtrl_OutputAirDirection_Horizontal},
            {OutputAirDirectionList.Auto        , StringResource.Resources_Etc.InterlockCtrl_OutputAirDirection_Auto},
            {OutputAirDirectionList.Swing       , StringResource.Resources_Etc.InterlockCtrl_OutputAirDirection_Swing},
            {OutputAirDirectionList.Nothing     , ""}
        };
        private static Dictionary<OutputFanSpeedList, string> m_tbl_FanSpeed = new Dictionary<OutputFanSpeedList, string>
        {
            {OutputFanSpeedList.Low     , StringResource.Resources_Etc.InterlockCtrl_OutputFanSpeed_Low},
            {OutputFanSpeedList.Mid2    , StringResource.Resources_Etc.InterlockCtrl_OutputFanSpeed_Mid2},
            {OutputFanSpeedList.Mid1    , StringResource.Resources_Etc.InterlockCtrl_OutputFanSpeed_Mid1},
            {OutputFanSpeedList.High    , StringResource.Resources_Etc.InterlockCtrl_OutputFanSpeed_High},
            {OutputFanSpeedList.Auto    , StringResource.Resources_Etc.InterlockCtrl_OutputFanSpeed_Auto},
            {OutputFanSpeedList.Nothing , ""}
        };
        private static Dictionary<OutputOpeStopList, string> m_tbl_OpeStop_Drive = new Dictionary<OutputOpeStopList, string>
        {
            {OutputOpeStopList.ChkON    , StringResource.Resources_Etc.InterlockCtrl_OutputDriveItem_ChkOn},
            {OutputOpeStopList.ChkOFF   , StringResource.Resources_Etc.InterlockCtrl_OutputDriveItem_ChkOff},
            {OutputOpeStopList.Nothing  , ""}
        };
        private static Dictionary<OutputOpeStopList, string> m_tbl_OpeStop_Mode = new Dictionary<OutputOpeStopList, string>
        {
            {OutputOpeStopList.ChkON    , StringResource.Resources_Etc.InterlockCtrl_OutputModeItem_ChkOn},
            {OutputOpeStopList.ChkOFF   , StringResource.Resources_Etc.InterlockCtrl_OutputModeItem_ChkOff},
            {OutputOpeStopList.Nothing  , ""}
        };
        private static Dictionary<OutputOpeStopList, string> m_tbl_OpeStop_SetTemp = new Dictionary<OutputOpeStopList, string>
        {
            {OutputOpeStopList.ChkON    , StringResource.Resources_Etc.InterlockCtrl_OutputSetTempItem_ChkOn},
            {OutputOpeStopList.ChkOFF   , StringResource.Resources_Etc.InterlockCtrl_OutputSetTempItem_ChkOff},
            {OutputOpeStopList.Nothing  , ""}
        };
        private static Dictionary<OutputFreeOutList, string> m_tbl_OnOff = new Dictionary<OutputFreeOutList, string>
        {
            {OutputFreeOutList.ON       , StringResource.Resources_Etc.InterlockCtrl_OutputFreeOut_On},
            {OutputFreeOutList.OFF      , StringResource.Resources_Etc.InterlockCtrl_OutputFreeOut_Off},
            {OutputFreeOutList.Nothing  , ""}
        };
        #endregion

        #region 画像テーブル
        /// <summary>
        /// Icons per value. Nothing has its own icon for fan speed and air direction, but maps to
        /// null for the operation items.
        /// </summary>
        private static Dictionary<OutputFanSpeedList, Image> m_tbl_FanSpeedIcon = new Dictionary<OutputFanSpeedList, Image>
        {
            {OutputFanSpeedList.Low     , ImageResource.Resources_Icon_Etc.FanSpeed_Low},
            {OutputFanSpeedList.Mid2    , ImageResource.Resources_Icon_Etc.FanSpeed_Mid2},
            {OutputFanSpeedList.Mid1    , ImageResource.Resources_Icon_Etc.FanSpeed_Mid1},
            {OutputFanSpeedList.High    , ImageResource.Resources_Icon_Etc.FanSpeed_High},
            {OutputFanSpeedList.Auto    , ImageResource.Resources_Icon_Etc.FanSpeed_Auto},
            {OutputFanSpeedList.Nothing , ImageResource.Resources_Icon_Etc.FanSpeed_Nothing}
        };
        private static Dictionary<OutputAirDirectionList, Image> m_tbl_AirDirectionIcon = new Dictionary<OutputAirDirectionList, Image>
        {
            {OutputAirDirectionList.Vertical    , ImageResource.Resources_Icon_Etc.AirDirection_Vertical},
            {OutputAirDirectionList.Mid2        , ImageResource.Resources_Icon_Etc.AirDirection_Mid2},
            {OutputAirDirectionList.Mid1        , ImageResource.Resources_Icon_Etc.AirDirection_Mid1},
            {OutputAirDirectionList.Mid0        , ImageResource.Resources_Icon_Etc.AirDirection_Mid0},
            {OutputAirDirectionList.Horizontal  , ImageResource.Resources_Icon_Etc.AirDirection_Horizontal},
            {OutputAirDirectionList.Auto        , ImageResource.Resources_Icon_Etc.AirDirection_Auto},
            {OutputAirDirectionList.Swing       , ImageResource.Resources_Icon_Etc.AirDirection_Swing},
            {OutputAirDirectionList.Nothing     , ImageResource.Resources_Icon_Etc.AirDirection_Nothing}
        };
        private static Dictionary<OutputOpeStopList, Image> m_tbl_OperateStopIcon = new Dictionary<OutputOpeStopList, Image>
        {
            {OutputOpeStopList.ChkON    , ImageResource.Resources_Icon_Etc.Operation_Prohibit},
            {OutputOpeStopList.ChkOFF   , ImageResource.Resources_Icon_Etc.Operation_Permit},
            {OutputOpeStopList.Nothing  , null}
        };
        public static Image ToImage_FanSpeedIcon(OutputFanSpeedList value)
        {
            return m_tbl_FanSpeedIcon[value];
        }
        public static Image ToImage_AirDirectionIcon(OutputAirDirectionList value)
        {
            return m_tbl_AirDirectionIcon[value];
        }
        public static Image ToImage_OperateStopIcon(OutputOpeStopList value)
        {
            return m_tbl_OperateStopIcon[value];
        }
        /// <summary>
        /// Next and previous walk the icon table's key list, so they cycle through every value,
        /// including Nothing.
        /// </summary>
        public static OutputFanSpeedList GetNextFanSpeed(OutputFanSpeedList value)
        {
            return getNextImage(value, m_tbl_FanSpeedIcon.Keys.ToList());
        }
        public static OutputFanSpeedList GetPrevFanSpeed(OutputFanSpeedList value)
        {
            return getPrevImage(value, m_tbl_FanSpeedIcon.Keys.ToList());
        }
        public static OutputAirDirectionList GetNextAirDirection(OutputAirDirectionList value)
        {
            return getNextImage(value, m_tbl_AirDirectionIcon.Keys.ToList());
        }
        public static OutputAirDirectionList GetPrevAirDirection(OutputAirDirectionList value)
        {
            return getPrevImage(value, m_tbl_AirDirectionIcon.Keys.ToList());
        }
        public static OutputOpeStopList GetNextOpeStop(OutputOpeStopList value)
        {
            return getNextImage(value, m_tbl_OperateStopIcon.Keys.ToList());
        }
        /// <summary>
        /// Steps one place forward and wraps from the last item to the first. A value not in the
        /// list (IndexOf -1) also gives the first item. Example: with three keys, index 2 goes to
        /// index 0.
        /// </summary>
        private static T getNextImage<T>(T value, List<T> list)
        {
            int cnt = list.IndexOf(value);
            if (cnt >= 0 && cnt < list.Count - 1)
            {
                return list[cnt + 1];
            }
            else
            {
                return list[0];
            }
        }
        /// <summary>
        /// Steps one place back and wraps from the first item to the last. A value not in the list
        /// (index -1) also gives the last item.
        /// </summary>
        private static T getPrevImage<T>(T value, List<T> list)
        {
            int cnt = list.IndexOf(value);
            if (cnt > 0)
            {
                return list[cnt - 1];
            }
            else
            {
                return list[list.Count - 1];
            }
        }
        #endregion

        #endregion
    }
}
