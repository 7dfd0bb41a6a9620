/*
 * Holds one interlock setting of a CC: a control number, input conditions with a sorted set of
 * input equipment, and output settings with a sorted set of output equipment. Equipment is added
 * through the AddInputEquip and AddOutputEquip overloads, which create a group or a contact entry
 * depending on whether a contact number is given. Update removes equipment whose CC system, group,
 * outdoor unit or address no longer exists in the parent CC. Outside monitoring it also drops
 * output groups whose IsEOA flag differs from the first one. ExistsSetting reports whether any
 * output selector is set.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace CcModel
{
    /// <summary>
    /// インタロック設定
    /// </summary>
    [Serializable]
    public class InterlockCtrl
    {
        /// <summary>
        /// 入力種別のリスト
        /// </summary>
        public enum InputKindList
        {
            Drive,          //0
            Mode,           //1
            ErrorSign,      //2
            FreeIn,         //3
            Defrost,        //4
        }

        /// <summary>
        /// 入力条件のリスト
        /// </summary>
        public enum InputCondList
        {
            AllOn,          //0
            AnyOn,          //1
            AllOff,         //2
            AnyOff,         //3
        }

        /// <summary>
        /// モードのリスト
        /// </summary>
        public enum ModeList
        {
            /// <summary>
            /// The same list serves as the input mode (InputCond2) and the output mode
            /// (OutputMode).
            /// </summary>
            Nothing,        //0
            Cool,           //1
            Dry,            //2
            Fan,            //3
            Heat,           //4
            Auto,           //5
            SetBack,        //6
            HeatRecovery,   //7
            LCAuto,         //8
            Bypass,         //9

        }

        /// <summary>
        /// 出力モデルのリスト
        /// </summary>
        public enum OutputModelList
        {
            Nothing,        //0
            Group,          //1
            Contact,        //2
        }

        /// <summary>
        /// 出力駆動のリスト
        /// </summary>
        public enum OutputDriveList
        {
            Nothing,        //0
            Drive,          //1
            Stop,           //2
        }
        
        /// <summary>
        /// 出力風向のリスト
        /// </summary>
        public enum OutputAirDirectionList
        {
            Nothing,        //0
            Vertical,       //1
            Mid2,           //2
            Mid1,           //3
            Mid0,           //4
            Horizontal,     //5
            Auto,           //6
            Swing,           //7
        }

        /// <summary>
        /// 出力風量のリスト
        /// </summary>
        public enum OutputFanSpeedList
        {
            Nothing,        //0
            Low,            //1
            Mid2,           //2
            Mid1,           //3
            High,           //4
            Auto,           //5
        }

        /// <summary>
        /// [指定無し/運転/停止]操作指定のリスト
        /// </summary>
        public enum OutputOpeStopList
        {
            Nothing,        //0
            ChkON,          //1
            ChkOFF,          //2
        }


        /// <summary>
        /// [指定無し/ON/ＯＦＦ]操作指定のリスト
        /// </summary>
        public enum OutputFreeOutList
        {
            Nothing,        //0
            ON,             //1
            OFF,            //2
        }

        //----------------------------------------------------------------------------------------//

        /// <summary>
        /// 親CC
        /// </summary>
        private CC parentCc;

        /// <summary>
        /// 制御番号
        /// </summary>
        public int CtrlNo { get; private set; }

        /// <summary>
        /// [有効/無効]設定
        /// </summary>
        public bool IsActive { get; set; }

        /// <summary>
        /// 入力種別
        /// </summary>
        public InputKindList InputKind { get; set; }
        
        /// <summary>
        /// 入力条件
        /// </summary>
        public InputCondList InputCond1 { get; set; }

        /// <summary>
        /// 入力モード
        /// </summary>
        public ModeList InputCond2 { get; set; }

        /// <summary>
        /// 入力機器一覧
        /// </summary>
        public SortedSet<InterlockEquipment> InputEquipList { get; private set; }

        /// <summary>
        /// 出力モデル
        /// </summary>
        public OutputModelList OutputModel { get; set; }
        
        /// <summary>
        /// 出力駆動
        /// </summary>
        public OutputDriveList OutputDrive { get; set; }

        /// <summary>
        /// 出力モード
        /// </summary>
        public ModeList OutputMode { get; set; }

        /// <summary>
        /// 出力設定温度
        /// </summary>
        public decimal? SetTemp { get; set; }
       
        /// <summary>
        /// 出力設定温度 ： 冷房
        /// </summary>
        public decimal? SetTemp1 { get; set; }

        /// <summary>
        /// 出力設定温度 ： 除湿
        /// </summary>
        public decimal? SetTemp2 { get; set; }

        /// <summary>
        /// 出力設定温度 ： 送風
        /// </summary>
        public decimal? SetTemp3 { get; set; }

        /// <summary>
        /// 出力設定温度 ： 暖房
        /// </summary>
        public decimal? SetTemp4 { get; set; }

        /// <summary>
        /// 出力設定温度 ： 自動
        /// </summary>
        public decimal? SetTemp5 { get; set; }

        /// <summary>
        /// 出力風量ファン
        /// </summary>
        public OutputFanSpeedList OutputFanSpeed { get; set; }

        /// <summary>
        /// 出力風向ルーバー
        /// </summary>
        public OutputAirDirectionList OutputAirDirection { get; set; }

        /// <summary>
        /// 出力駆動操作指定
        /// </summary>
        public OutputOpeStopList OutputDriveItem { get; set; }

        /// <summary>
        /// 出力モード操作指定
        /// </summary>
        public OutputOpeStopList OutputModeItem { get; set; }

        /// <summary>
        /// 出力温度操作指定
        /// </summary>
        public OutputOpeStopList OutputSetTempItem { get; set; }

        /// <summary>
        /// 出力フリーアウト操作指定
        /// </summary>
        public OutputFreeOutList OutputFreeOut { get; set; }
        
        /// <summary>
        /// 出力機器一覧
        /// </summary>
        public SortedSet<InterlockEquipment> OutputEquipList { get; private set; }

        /// <summary>
        /// コンストラクタ
        /// <remarks>
        /// 設定値の初期化も行う。
        /// 入力 ： なし、出力 ： 指定なし
        /// </remarks>
        /// </summary>
        /// <param name="parent">親CC</param>
        /// <param name="ctrlNo">制御番号</param>
        public InterlockCtrl(CC parent, int ctrlNo) 
        {
            // The parent CC is kept for the existence checks in Update. IsActive, InputKind and
            // InputCond1 keep their defaults of false, Drive and AllOn, because those are the zero
            // members.
            this.parentCc = parent;
            this.CtrlNo = ctrlNo;

            this.InputCond2 = ModeList.Nothing;

            this.OutputModel = OutputModelList.Nothing;
            this.OutputDrive = OutputDriveList.Nothing;
            this.OutputMode = ModeList.Nothing;
            this.SetTemp = null;
            this.SetTemp1 = null;
            this.SetTemp2 = null;
            this.SetTemp3 = null;
            this.SetTemp4 = null;
            this.SetTemp5 = null;
            this.OutputFanSpeed = OutputFanSpeedList.Nothing;
            this.OutputAirDirection = OutputAirDirectionList.Nothing;
            this.OutputDriveItem = OutputOpeStopList.Nothing;
            this.OutputModeItem = OutputOpeStopList.Nothing;
            this.OutputSetTempItem = OutputOpeStopList.Nothing;
            this.OutputFreeOut = OutputFreeOutList.Nothing;

            // SortedSet orders entries by InterlockEquipment.CompareTo and treats a zero
            // comparison as a duplicate, so adding an equal entry does nothing.
            this.InputEquipList = new SortedSet<InterlockEquipment>();
            this.OutputEquipList = new SortedSet<InterlockEquipment>();
        }

        /// <summary>
        /// 入力機器の追加
        /// </summary>
        /// <param name="ccID">CC管理番号</param>
        /// <param name="no">機器の番号</param>
        /// <param name="conNo">接点番号</param>
        public void AddInputEquip(CcID ccID, int no, int? conNo) 
        {
            // With no contact number, no is taken as a group number; otherwise no is the address
            // and conNo the contact, e.g. (id, 5, null) adds group 5 and (id, 5, 2) adds address
            // 5, contact 2.
            if (conNo == null)
            {
                // 接点番号が未入力ならグループ接点
                this.InputEquipList.Add(new InterlockGroupEquipment(ccID, no));
            }
            else
            {
                // 接点番号が入力済みなら接点
                this.InputEquipList.Add(new InterlockContactEquipment(ccID, no, (int)conNo));
            }
        }

        /// <summary>
        /// 入力機器の追加
        /// </summary>
        /// <param name="equip">機器</param>
        public void AddInputEquip(InterlockEquipment equip) 
        {
            // Accepts any subclass, including outdoor entries, which the other overload cannot
            // create.
            this.InputEquipList.Add(equip);
        }

        /// <summary>
        /// 出力機器の追加
        /// </summary>
        /// <param name="ccNo">CC管理番号</param>
        /// <param name="no">機器の番号</param>
        /// <param name="conNo">接点番号</param>
        public void AddOutputEquip(CcID ccNo, int no, int? conNo) 
        {
            // Same rule as the input overload, applied to the output set.
            if (conNo == null)
            {
                // 接点番号が未入力ならグループ接点
                this.OutputEquipList.Add(new InterlockGroupEquipment(ccNo, no));
            }
            else
            {
                // 接点番号が入力済みなら接点
                this.OutputEquipList.Add(new InterlockContactEquipment(ccNo, no, (int)conNo));
            }
        }

        /// <summary>
        /// 出力設定（指定なし以外）が存在するか
        /// </summary>
        public bool ExistsSetting()
        {
            // True when at least one of the eight output selectors differs from Nothing;
            // OutputModel and the set temperatures are not part of the test.
            return (this.OutputDrive != OutputDriveList.Nothing
                   || this.OutputMode != ModeList.Nothing
                   || this.OutputAirDirection != OutputAirDirectionList.Nothing
                   || this.OutputFanSpeed != OutputFanSpeedList.Nothing
                   || this.OutputDriveItem != InterlockCtrl.OutputOpeStopList.Nothing
                   || this.OutputModeItem != InterlockCtrl.OutputOpeStopList.Nothing
                   || this.OutputSetTempItem != InterlockCtrl.OutputOpeStopList.Nothing
                   || this.OutputFreeOut != InterlockCtrl.OutputFreeOutList.Nothing);
        }

        /// <summary>
        /// 入出力機器のDBからの取得状態から、存在しない（削除された）機器を削除する
        /// </summary>
        /// <param name="isMonitor">ISToolがオンライン監視状態であるかどうか</param>
        /// <remarks>
        /// ISToolから「指定なし」にしただけであれば、「指定なし」とするコマンドをサーバーに送信するため、
        /// 存在チェックはしない。
        /// </remarks>
        public void Update(bool isMonitor)
        {
            // 入力機器リストの処理
            this.updateEquipList(this.InputEquipList);

            // 出力機器リストの処理
            this.updateEquipList(this.OutputEquipList);

            // 出力設定において、EOAとEOA以外の設定が含まれないかの確認
            if (!isMonitor)
            {
                // Runs only outside monitoring and after both lists have been cleaned, so every
                // output group it looks up was just found by updateEquipList.
                this.filterEOAOutputEquip();
            }
        }

        /// <summary>
        /// 渡された機器リストを指定しているユニットやグループが存在しない場合は、機器リストから削除する
        /// 
        /// グループの場合は、そのグループがまだあるかどうかを確認して、無ければ削除する
        /// 接点グループの場合は接点としてグループがあるかどうかで、無ければ削除する
        /// </summary>
        /// <param name="equipList">機器リスト</param>
        private void updateEquipList(SortedSet<InterlockEquipment> equipList)
        {
            // 削除しながら列挙できないため、ToListしてforeach
            foreach (var eq in equipList.ToList())
            {
                // 削除判定（削除されていた場合は機器リストから削除する）
                CC cc = this.parentCc.GetSystemCc(eq.CcNo.CcSubNo);

                // Entries are read from a copy because removing from a SortedSet while enumerating
                // it throws; an entry whose CC system, found by its CcSubNo, is gone is removed
                // first.
                if (cc == null)
                {
                    equipList.Remove(eq);
                    continue;
                }
                // The entry's type picks the rule. A group survives if the system still has its
                // group number. An outdoor entry survives if its address has an outdoor system
                // that is not a RefSystemACtrl. Any other entry is treated as a contact and
                // survives if FindUnitgroupByAddress or FindDcgroupByAddress finds something at
                // its address.
                if (eq is InterlockGroupEquipment)
                {
                    // パターン１：グループ情報の場合

                    // コネクション上のCC逹によるグループ
                    InterlockGroupEquipment igEq = eq as InterlockGroupEquipment;

                    // ISToolに指定のあったCC配下のグループリストの中に、グループ番号があるか
                    if (cc.Group.Get(igEq.GroupNo) == null)
                    {
                        equipList.Remove(eq);
                        continue;
                    }

                }
                else if (eq is InterlockOutdoorEquipment)
                {
                    // パターン２：室外機接点番号の場合

                    InterlockOutdoorEquipment ogEq = eq as InterlockOutdoorEquipment;

                    // 今回は室内機接点 + 室外機が絡むため、グループでは指定不可等の注意書きがあるため
                    // ISToolに指定のあったCC配下に、指定されていた室外機アドレス番号に対する室外機情報があるか
                    // そしてAOSTが制御能力を失っていないかのチェック
                    if (cc.RefSystem.Get(ogEq.AddressNo) == null || cc.RefSystem.Get(ogEq.AddressNo)is RefSystemACtrl )
                    {
                        equipList.Remove(eq);
                        continue;
                    }
                }
                else
                {

                    // パターン３：接点情報（室内機）の場合

                    // ユニット間接続CCのグループ
                    InterlockContactEquipment igEq = eq as InterlockContactEquipment;

                    // 接点の入力機器に接点「グループ」を含んでいたり、指定なし以外の設定がされていた場合、
                    // CC配下に、指定されていた接点番号に対する室内機情報があるか。またはCC配下にMCPがあるか

                    if (cc.Group.FindUnitgroupByAddress(igEq.AddressNo) == null &&
                        cc.Group.FindDcgroupByAddress(igEq.AddressNo) == null)
                    {
                        // 入力機器 ：　接点（グループ）
                        equipList.Remove(eq);
                        continue;
                    }
                }
            }
        }


        /// <summary>
        /// EOAとEOA以外を混同して指定していないかどうかの確認
        /// </summary>
        /// <remarks>
        /// （ISToolにおいて出力機器の変更方法が「行き先指定」となっており、指定方法変更用コントロールがない
        ///  ため、画面側での影響は無いが、指定変更が行われた機種変換CCファイルだけ向けの対応のため）
        /// </remarks>
        private void filterEOAOutputEquip()
        {
            // 補足：
            // コネクション登録時にユニット間の室内機が不足しないような不整合チェックがあるためEOAかどうかは
            // 一度でも指定されていれば、最後まで片方に全ての指定が行われるはず

            if (this.OutputEquipList.Count() == 0)
            {
                // An empty output set needs no filtering.
                return;
            }

            // The first entry in sort order sets the reference IsEOA flag; if that entry is not a
            // group entry, the filter does nothing.
            var target = this.OutputEquipList.First() as InterlockGroupEquipment;

            if (target == null)
            {
                // グループ指定のみ行うことはできないはず
                return;
            }

            // EOAエアコンのフラグ（最初に見つかったグループ情報で設定）
            bool isEOA = this.parentCc.GetSystemCc(target.CcNo.CcSubNo).Group.Get(target.GroupNo).IsEOA;
            
            // Iterates over a copy so entries can be removed; e.g. if the first group has IsEOA
            // true, every group with IsEOA false is dropped and the matching groups stay.
            foreach (InterlockGroupEquipment equip in this.OutputEquipList.ToList())
            {
                Group grp = this.parentCc.GetSystemCc(equip.CcNo.CcSubNo).Group.Get(equip.GroupNo);

                // 見つかったグループのEOAエアコンのフラグが異なる場合は指定対象から削除する
                if(isEOA != grp.IsEOA) {
                    this.OutputEquipList.Remove(equip);
                }
            }
        }
    }
}
