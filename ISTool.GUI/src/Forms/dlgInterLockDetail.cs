/*
 * Edits one interlock rule. The input side holds a kind, conditions and input equipment; the
 * output side holds a setting method, drive, mode, set temperatures, icon toggles, an on/off value
 * and output equipment. Load copies FormData into the controls while isInitFlg makes the selection
 * handlers return early. The user then edits through the combo boxes, the three reusable selection
 * sub-dialogs and the temperature inputs. OK runs isInputError and then updateFormdata, which is
 * the only code here that writes FormData. Set temperatures are held per mode in nowSetTemp1 to
 * nowSetTemp5. updateSetTemp stores the on-screen values under prevDriveMode before each mode
 * change, and dispSetTempValue reloads and clamps them for the new mode.
 */
using ISTool.GUI.Controller;
using static ISTool.GUI.FormData.InterLockCtrlData;
using ISTool.GUI.Forms.Controls;
using ISTool.GUI.Resources.StringResource;
using CcModel;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms
{
    public partial class dlgInterLockDetail : Form
    {
        /// <summary>
        /// インターロック制御情報
        /// </summary>
        public InterLockCtrlInfo FormData { private get; set; }

        /// <summary>
        /// グループ選択画面
        /// </summary>
        private dlgSelInterLockGroup SelInterLockGroupDlg;

        /// <summary>
        /// 接点信号選択画面
        /// </summary>
        private dlgSelInterLockContact SelInterLockContactDlg;

        /// <summary>
        /// 外気処理選択画面
        /// </summary>
        private dlgSelInterlockOutdoor SelInterLockOutdoorDlg;

        /// <summary>
        /// 選択した入力機器のリスト
        /// </summary>
        private SortedSet<EquipmentData> selInputEquipList = new SortedSet<EquipmentData>();

        /// <summary>
        /// 選択した出力機器のリスト
        /// </summary>
        private SortedSet<EquipmentData> selOutputEquipList = new SortedSet<EquipmentData>();

        /// <summary>
        /// 初期化中フラグ
        /// </summary>
        private bool isInitFlg;

        /// <summary>
        /// 前回の入力条件
        /// </summary>
        private InputKindList prevKind;

        /// <summary>
        /// 前回の出力種別
        /// </summary>
        private OutputModelList prevModel;

        /// <summary>
        /// 前回の運転モード
        /// </summary>
        private ModeList prevDriveMode;

        /// <summary>
        /// ファンスピードアイコン
        /// </summary>
        private OutputFanSpeedList fanSpeedIcon;

        /// <summary>
        /// 風向アイコン
        /// </summary>
        private OutputAirDirectionList airDirectionIcon;

        /// <summary>
        /// 運転/停止アイコン
        /// </summary>
        private OutputOpeStopList driveItemIcon;

        /// <summary>
        /// モードアイコン
        /// </summary>
        private OutputOpeStopList modeItemIcon;

        /// <summary>
        /// 設定温度アイコン
        /// </summary>
        private OutputOpeStopList setTempItemIcon;

        /// <summary>
        /// デッドバンド幅(初期値0)
        /// </summary>
        private int deadBandValue = 0;

        /// <summary>
        /// 現在の設定温度
        /// </summary>
        private decimal? nowSetTemp = null;

        /// <summary>
        /// 現在の設定温度(冷房)
        /// </summary>
        private decimal? nowSetTemp1 = null;

        /// <summary>
        /// 現在の設定温度(暖房)
        /// </summary>
        private decimal? nowSetTemp2 = null;

        /// <summary>
        /// 現在の設定温度(自動/片設定値)
        /// </summary>
        private decimal? nowSetTemp3 = null;

        /// <summary>
        /// 現在の設定温度(セットバック(冷房))
        /// </summary>
        private decimal? nowSetTemp4 = null;

        /// <summary>
        /// 現在の設定温度(セットバック(暖房))
        /// </summary>
        private decimal? nowSetTemp5 = null;

        /// <summary>
        /// 片設定値枠の初期Top
        /// </summary>
        private int initOneValueTop = 0;

        /// <summary>
        /// 片設定値枠のTopの標準(セットバックの場合)
        /// </summary>
        private const int ONE_VALUE_TOP = 60;

        /// <summary>
        /// 何もなし文字列
        /// </summary>
        private const string NOTHING_STRING = "--";

        /// <summary>
        /// EOAフラグ
        /// </summary>
        private bool m_isEOA;

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public dlgInterLockDetail()
        {
            // InitializeComponent must come first, because every field used below, including the
            // temperature inputs whose events are subscribed next, is created there.
            InitializeComponent();

            // These three handlers keep the temperature inputs valid while the user types. They
            // reset Nothing to defaults, clear out-of-range values, and in non-EOA mode keep
            // cooling at least the dead band above heating.
            this.uctTwoValCool.ValueChangedEvent += this.uctTwoValCool_ValueChanged;
            this.uctTwoValHeat.ValueChangedEvent += this.uctTwoValHeat_ValueChanged;
            this.uctOneVal.ValueChangedEvent += this.uctOneVal_ValueChanged;

            // The flag is raised before initComboData because binding a DataSource can raise
            // SelectedIndexChanged. The handlers check isInitFlg and return, so no warning or
            // re-layout runs on the not-yet-loaded data.
            this.isInitFlg = true;
            this.initComboData();

            // Each sub-dialog is created once and reused on every equipment selection. The
            // Show...Dlg methods reset its selection, sub-number and checker properties before
            // each ShowDialog, so no state is carried from one use to the next.
            this.SelInterLockGroupDlg = new dlgSelInterLockGroup();
            this.SelInterLockContactDlg = new dlgSelInterLockContact();
            this.SelInterLockOutdoorDlg = new dlgSelInterlockOutdoor();

            // The one-value group's position from the designer is saved here so Auto mode can move
            // it back. Cool, Dry and Heat move it to ONE_VALUE_TOP instead.
            this.initOneValueTop = this.grbSetTempOneValue.Top;

            // The temperature inputs get the same "--" text that the Nothing rows of the combo
            // boxes display.
            this.uctTwoValCool.NothingString = NOTHING_STRING;
            this.uctTwoValHeat.NothingString = NOTHING_STRING;
            this.uctOneVal.NothingString = NOTHING_STRING;
        }

        #region EVENT
        /// <summary>
        /// Load requires the caller to have set FormData, since its getter is private and every
        /// step below dereferences it. The order matters. The combos are filled while isInitFlg is
        /// true, and the set-temperature ranges are applied before the values are shown so clamping
        /// uses the right bounds. The flag is cleared before the input conditions are rebuilt, so
        /// InputCond1 is applied last.
        /// </summary>
        private void dlgInterLockDetail_Load(object sender, EventArgs e)
        {
            // デッドバンド幅取得(冷房と暖房は同じ値を指定)
            this.deadBandValue = (int)Temperature.GetDeadBandValue(true);

            // EOAを現在選択しているAEの物で初期化
            this.m_isEOA = FormData.IsEOA;

            // 初期化中
            this.isInitFlg = true;

            // 設定したインターロック条件の反映

            //入力：入力条件
            if ((this.FormData.InputKind == InputKindList.Defrost) && !AppSettings.EnableDefrostStatus)
            {
                // A stored Defrost kind has no combo row when EnableDefrostStatus is off, so the
                // dialog shows Nothing instead. prevKind is set to match, so a later change is
                // compared against what is really displayed.
                this.cmbSelInKind.SelectedValue = InputKindList.Nothing;
                this.prevKind = InputKindList.Nothing;
            }
            else
            {
                this.cmbSelInKind.SelectedValue = this.FormData.InputKind;
                this.prevKind = this.FormData.InputKind;
            }

            //入力：状態(運転モード変化時)
            if ((this.FormData.InputCond2 == ModeList.Nothing) || ((this.FormData.InputCond2 == ModeList.SetBack) && !AppSettings.EnableSetBack))
            {
                // cmbSelInCond2 has no Nothing row, and has a SetBack row only when set-back is
                // enabled. Either of those stored values therefore falls back to Cool so that the
                // combo always has a valid selection.
                this.cmbSelInCond2.SelectedValue = ModeList.Cool;
            }
            else
            {
                this.cmbSelInCond2.SelectedValue = this.FormData.InputCond2;
            }

            //入力：入力機器
            if (this.cmbSelInKind.Items.OfType<DataRowView>()
                .Any((r) => (InputKindList)r["Value"] == this.FormData.InputKind))
            {
                // 入力機器リストに反映(バックアップ)
                this.selInputEquipList = new SortedSet<EquipmentData>(this.FormData.InputEquipList);
            }
            else
            {
                // The check above tests the stored kind, not the selected one. When that kind has
                // no row (Defrost with the setting off), its equipment is dropped and the list
                // starts empty, which matches the Nothing kind shown.
                this.selInputEquipList = new SortedSet<EquipmentData>();
            }
            // The list view counts filled here are what the kind and model change handlers, and
            // isInputError, test to decide whether equipment is already selected.
            this.dispEquipment(this.lsvInEquip, this.selInputEquipList);

            //出力：設定方式
            this.cmbSelOutModel.SelectedValue = this.FormData.OutputModel;
            // prevModel must equal the displayed model. The model handler compares against it and
            // restores it when it refuses a change.
            this.prevModel = this.FormData.OutputModel;

            //出力：動作
            this.cmbDrive.SelectedValue = this.FormData.OutputDrive;

            //出力：モード
            if ((this.FormData.OutputMode == ModeList.SetBack) && !AppSettings.EnableSetBack)
            {
                // cmbDriveMode has a Nothing row appended to the mode list, so a SetBack value
                // that can't be shown maps to Nothing here. In cmbSelInCond2 it maps to Cool
                // instead.
                this.cmbDriveMode.SelectedValue = ModeList.Nothing;
            }
            else
            {
                this.cmbDriveMode.SelectedValue = this.FormData.OutputMode;
            }
            // prevDriveMode is read back from the combo rather than from FormData, so it names the
            // mode actually on screen. updateSetTemp files the visible temperatures under this
            // mode.
            this.prevDriveMode = (ModeList)this.cmbDriveMode.SelectedValue;

            //出力：設定温度
            this.setSetTempControl();
            // setSetTempControl, just above, must run before dispSetTempValue, because the
            // clamping there uses the controls' Minimum and Maximum. isInit: true makes a pair
            // that breaks the dead band rule reset to the defaults instead of shifting the heating
            // value.
            this.nowSetTemp1 = this.FormData.SetTemp1;
            this.nowSetTemp2 = this.FormData.SetTemp2;
            this.nowSetTemp3 = this.FormData.SetTemp3;
            this.nowSetTemp4 = this.FormData.SetTemp4;
            this.nowSetTemp5 = this.FormData.SetTemp5;
            this.dispSetTempValue(isInit: true);

            //出力：ファンスピード
            this.fanSpeedIcon = this.FormData.OutputFanSpeed;
            // The icon enums are kept in fields because the up/down and toggle buttons step from
            // these values, and isInputError and updateFormdata read them. The PictureBox or
            // button image is only a rendering of the field.
            this.picFanSpeed.Image = this.fanSpeedIcon.ToImage_FanSpeedIcon();

            //出力：風向
            this.airDirectionIcon = this.FormData.OutputAirDirection;
            this.picAirDirection.Image = this.airDirectionIcon.ToImage_AirDirectionIcon();

            //出力：運転/停止
            this.driveItemIcon = this.FormData.OutputDriveItem;
            this.btnDriveItem.Image = this.driveItemIcon.ToImage_OperateStopIcon();

            //出力：モード
            this.modeItemIcon = this.FormData.OutputModeItem;
            this.btnModeItem.Image = modeItemIcon.ToImage_OperateStopIcon();

            //出力：設定温度
            this.setTempItemIcon = this.FormData.OutputSetTempItem;
            this.btnSetTempItem.Image = this.setTempItemIcon.ToImage_OperateStopIcon();

            //出力：出力動作
            if(FormData.OutputFreeOut == OutputFreeOutList.Nothing)
            {
                // cmbOnOff has only ON and OFF rows, so a stored Nothing is shown as ON.
                this.cmbOnOff.SelectedValue = OutputFreeOutList.ON;
            }
            else
            {
                this.cmbOnOff.SelectedValue = FormData.OutputFreeOut;
            }


            //出力：機器リスト
            this.selOutputEquipList = new SortedSet<EquipmentData>(this.FormData.GetOutputEquipList());
            // Output equipment comes from GetOutputEquipList(), while the input side copies the
            // InputEquipList property. Both become new SortedSets, so FormData's own collections
            // are not edited in place.
            this.dispEquipment(this.lsvOutEquip, this.selOutputEquipList);

            // The selection handlers work normally from here on. All stored values have been
            // placed, and prevKind, prevModel and prevDriveMode match what is displayed.
            this.isInitFlg = false;

            //入力：状態(入力が空白でない場合は毎回)
            this.setDisplayInput();
            // InputCond1 is assigned only now because setDisplayInput, just above, rebinds
            // cmbSelInCond1 with labels for the current kind. An earlier assignment would be lost
            // when the new DataSource replaces the rows.
            this.cmbSelInCond1.SelectedValue = this.FormData.InputCond1;

            //出力：各種動作(毎回)
            this.setDisplayOutput();

            this.Visible = true;

            // Starting from the form itself with tabStopOnly, nested and wrap all true, this
            // focuses the first tab-stop control in tab order.
            this.SelectNextControl(this, true, true, true, true);
        }

        /// <summary>
        /// This handler runs on every selection change of the input kind, including the revert it
        /// performs itself.
        /// </summary>
        private void cmbSelInKind_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (this.isInitFlg)
            {
                // 初期表示中は何もしない
                return;
            }

            InputKindList currKind = (InputKindList)this.cmbSelInKind.SelectedValue;

            // Setting SelectedValue back to prevKind, below, raises this handler again. That
            // re-entry finds the kind unchanged and returns here, so no second warning is shown.
            if (currKind == this.prevKind)
            {
                return;
            }

            // 入力機器は同時に選択できないため、何か選択されていたら警告
            if (this.lsvInEquip.Items.Count != 0)
            {
                // The listed equipment was chosen for the previous kind's data type (group,
                // contact or outdoor address). The kind can only change after the user empties the
                // list, so the combo is put back to prevKind.
                DisplayMessage.ShowWngMsg(Resources_Msg.Msg_InterlockCtrl_Warn_ChangeKind);

                // 元に戻す
                this.cmbSelInKind.SelectedValue = this.prevKind;
                return;
            }
            // setDisplayInput rebinds the condition combo with labels for the new kind and shows
            // or hides the condition panels. prevKind is updated only after an accepted change.
            this.setDisplayInput();
            this.prevKind = currKind;
        }

        /// <summary>
        /// The output model handler follows the same guard pattern as the kind handler. It returns
        /// during init, returns on an unchanged value, and reverts with a warning while output
        /// equipment is listed.
        /// </summary>
        private void cmbSelOutModel_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (this.isInitFlg)
            {
                // 初期表示中は何もしない
                return;
            }

            OutputModelList currModel = (OutputModelList)this.cmbSelOutModel.SelectedValue;

            if (currModel == this.prevModel)
            {
                return;
            }

            // 出力機器は同時に選択できないため、何か選択されていたら警告
            if (this.lsvOutEquip.Items.Count != 0)
            {
                DisplayMessage.ShowWngMsg(Resources_Msg.Msg_InterlockCtrl_Warn_ChangeModel);

                // 元に戻す
                this.cmbSelOutModel.SelectedValue = this.prevModel;
                return;
            }
            // updateSetTemp must run before setDisplayOutput. It reads only visible temperature
            // groups, and a control inside a hidden pnlGroup reports Visible as false, so reading
            // afterwards could store nulls for the current mode.
            this.updateSetTemp();
            this.setDisplayOutput();
            this.dispSetTempValue();
            this.prevModel = currModel;
        }

        /// <summary>
        /// No equality check or revert is done here, so every change re-files the temperatures. The
        /// entered values are saved under the old mode, the layout and ranges switch to the new
        /// mode, and that mode's saved values are shown. For example, 26 entered in Cool is kept in
        /// nowSetTemp1 and appears again on return to Cool. It also appears as Auto's cooling
        /// value, since both use that field.
        /// </summary>
        private void cmbDriveMode_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (this.isInitFlg)
            {
                // 初期表示中は何もしない
                return;
            }

            // 設定温度を入れた状態でモードを変更しても、設定温度の入力値を保持する
            this.updateSetTemp();
            this.setDisplayOutput();
            this.setSetTempControl();
            this.dispSetTempValue();
            this.prevDriveMode = (ModeList)this.cmbDriveMode.SelectedValue;
            

        }

        /// <summary>
        /// Both equipment buttons use this handler and are told apart by the sender's Name. The
        /// chosen list view and selection set decide which sub-dialog opens, and the result
        /// replaces that side's set.
        /// </summary>
        private void btnSelEquip_Click(object sender, EventArgs e)
        {
            bool isInput = ((Button)sender).Name.Equals(this.btnSelInEquip.Name);

            ListView targetObj;
            SortedSet<EquipmentData> targetList;
            // Group is the fallback type. The input kinds Contact and Defrost map to the contact
            // and outdoor dialogs, and the group kinds keep Group. On the output side only a
            // Contact model changes it.
            EquipmentData.EquipmentDataType srcData = EquipmentData.EquipmentDataType.Group;

            if (isInput)
            {
                targetObj = this.lsvInEquip;
                targetList = this.selInputEquipList;

                switch ((InputKindList)this.cmbSelInKind.SelectedValue)
                {
                    case InputKindList.Contact:
                        srcData = EquipmentData.EquipmentDataType.Contact;
                        break;
                    case InputKindList.Defrost:
                        srcData = EquipmentData.EquipmentDataType.Outdoor;
                        break;
                    default:
                        srcData = EquipmentData.EquipmentDataType.Group;
                        break;
                }
            }
            else
            {
                targetObj = this.lsvOutEquip;
                targetList = this.selOutputEquipList;

                if ((OutputModelList)this.cmbSelOutModel.SelectedValue == OutputModelList.Group)
                {
                    srcData = EquipmentData.EquipmentDataType.Group;
                }
                else
                {
                    if ((OutputModelList)this.cmbSelOutModel.SelectedValue == OutputModelList.Contact)
                    {
                        srcData = EquipmentData.EquipmentDataType.Contact;
                    }
                }
            }

            // srcData is only ever Group, Contact or Outdoor, so one of the three dialog calls
            // below always runs and assigns newSelList through its out parameter.
            SortedSet<EquipmentData> newSelList = null;

            switch (srcData)
            {
                case EquipmentData.EquipmentDataType.Group:
                    // EOA is judged only for output groups, because the EOA state changes the
                    // set-temperature ranges, defaults and units used on the output side.
                    this.ShowInterLockGroupDlg(targetList, out newSelList, isJudgeEOA: !isInput);
                    break;
                case EquipmentData.EquipmentDataType.Contact:
                    // isInput is passed so the contact dialog gets the contact maximum for the
                    // correct direction.
                    this.ShowInterLockContactDlg(targetList, out newSelList, isInput);
                    break;
                case EquipmentData.EquipmentDataType.Outdoor:
                    this.ShowInterLockOutdoorDlg(targetList, out newSelList);
                    break;
                default:
                    break;
            }

            // The field is replaced, not edited in place. Even a cancelled dialog returns a fresh
            // copy of the previous set.
            if (isInput)
            {
                this.selInputEquipList = newSelList;
            }
            else
            {
                this.selOutputEquipList = newSelList;
            }

            // The list view is rebuilt from the new set, so its item count, which the change
            // handlers and isInputError test, follows the selection.
            this.dispEquipment(targetObj, newSelList);
        }

        /// <summary>
        /// グループ選択画面の表示
        /// </summary>
        /// <param name="srcSelList">編集前選択一覧</param>
        /// <param name="dstSelList">編集後選択一覧</param>
        /// <param name="isJudgeEOA">EOAチェックを行うか</param>
        private void ShowInterLockGroupDlg(IEnumerable<EquipmentData> srcSelList, out SortedSet<EquipmentData> dstSelList, bool isJudgeEOA)
        {
            // (各画面共通)各種初期化
            this.SelInterLockGroupDlg.InitializeAeSubnoSelector(this.FormData.ShowAESelector, this.FormData.SubCCNoList);

            // (この画面特有)初期化
            // 選択済みグループリストの作成
            // 外部から受け取った選択済みグループリストを選択済みグループリスト
            // （外部から受け取った選択済みグループリストは、cancel押下時に返すのに使う）

            // 変更前リストをcc subnoごとのdictionaryに格納しなおす
            Dictionary<int, List<int>> selGroupDic = new Dictionary<int, List<int>>();
            // The flat set is regrouped as sub-number to group numbers, the shape the group dialog
            // edits. For example, entries (sub 1, group 3), (sub 1, group 5) and (sub 2, group 1)
            // become {1: [3, 5], 2: [1]}. The CC number itself is dropped here and re-added from
            // GetSelectCcNo() when the result is rebuilt.
            foreach (EquipmentData data in srcSelList)
            {
                if (!selGroupDic.ContainsKey(data.CcNo.CcSubNo)) selGroupDic.Add(data.CcNo.CcSubNo, new List<int>());
                selGroupDic[data.CcNo.CcSubNo].Add(data.No);
            }

            this.SelInterLockGroupDlg.SelGroupList = selGroupDic;
            this.SelInterLockGroupDlg.GroupNameList = this.FormData.AllGroupName;
            // 選択済みのサブcc.noを最初に表示する
            int initialSelectedAeSubNo = this.FormData.GetAllAeSubNoList()[0];
            // The dialog opens on the first sub-number the dictionary enumerates, which came from
            // the earliest entry of srcSelList. With no prior selection the loop body never runs,
            // and the first entry of GetAllAeSubNoList() is used.
            foreach (int subno in selGroupDic.Keys)
            {
                // （memo）選択済みがなければ初期値のまま
                initialSelectedAeSubNo = subno;
                break;
            }
            this.SelInterLockGroupDlg.SelectedAeSubNo = initialSelectedAeSubNo;
            // 追加
            this.SelInterLockGroupDlg.EnableAeSubNoChecker = this.FormData.IsEnableCc;
            // The enable checkers come from FormData flags. IsEnableCc controls the sub-number
            // check and IsEnableGroup the group check.
            this.SelInterLockGroupDlg.EnableGroupChecker = this.FormData.IsEnableGroup;
            this.SelInterLockGroupDlg.IsJudgeEOA = isJudgeEOA; // EOA判定利用

            // 表示
            if (this.SelInterLockGroupDlg.ShowDialog() == DialogResult.Cancel)
            {
                // cancel: 受け取ったものをそのまま返す
                dstSelList = new SortedSet<EquipmentData>(srcSelList);
                // On Cancel, the caller gets a copy of the list it passed in, so its selection and
                // the EOA state are unchanged.
                return;
            }

            // On OK, the result is rebuilt from the dialog's dictionary. The SortedSet drops any
            // entries that its comparer treats as duplicates.
            dstSelList = new SortedSet<EquipmentData>();
            // ok: 帰ってきたdlg内の選択済みリストから作成する
            foreach (KeyValuePair<int, List<int>> kvp in this.SelInterLockGroupDlg.SelGroupList)
            {
                foreach (int groupNo in kvp.Value)
                {
                    // Every rebuilt entry takes the CC number of GetSelectCcNo() with the dialog's
                    // sub-number as its key. The contact is null because group entries have none.
                    dstSelList.Add(new EquipmentData(new CcID_form(this.FormData.GetSelectCcNo().CcNo, kvp.Key), groupNo, null, EquipmentData.EquipmentDataType.Group));
                }
            }

            // EOA変化判定
            if (isJudgeEOA)
            {
                // The EOA state is judged from the first entry of the sorted selection only. An
                // empty selection counts as not EOA.
                bool isEOA = false;
                if (dstSelList.Count() > 0)
                {
                    // 選択されたリストの先頭で判定
                    EquipmentData target = dstSelList.First();
                    isEOA = FormData.GetJudgeEOA(target.CcNo.CcSubNo, target.No);
                }
                if(m_isEOA != isEOA)
                {
                    // EOAが切り替わった場合にのみ再設定を行う
                    this.m_isEOA = isEOA;
                    // This runs only when the EOA state flips. The order is the same as for a mode
                    // change: first save the on-screen temperatures, then apply the new EOA
                    // ranges, then show the values again. isInit: true replaces a pair that breaks
                    // the dead band with the defaults for the new EOA state.
                    this.updateSetTemp();
                    this.setSetTempControl();
                    this.dispSetTempValue(isInit: true);
                }
            }

        }

        /// <summary>
        /// 接点信号選択画面の表示
        /// </summary>
        /// <param name="srcSelList">編集前選択一覧</param>
        /// <param name="dstSelList">編集後選択一覧</param>
        /// <param name="isInput">入力機器ならtrue</param>
        private void ShowInterLockContactDlg(IEnumerable<EquipmentData> srcSelList, out SortedSet<EquipmentData> dstSelList, bool isInput)
        {
            // (各画面共通)各種初期化
            this.SelInterLockContactDlg.InitializeAeSubnoSelector(this.FormData.ShowAESelector, this.FormData.SubCCNoList);

            // (この画面特有)初期化
            // 接点最大値
            this.SelInterLockContactDlg.ContactMax = EquipmentData.GetContactMax(isInput);
            // 選択済みアドレスと接点リストの作成
            // 外部から受け取った選択済みアドレスと接点リストを選択済みアドレスと接点リスト
            // （外部から受け取った選択済みアドレスと接点リストは、cancel押下時に返すのに使う）

            // 変更前リストをcc subnoごとのdictionaryに格納しなおす
            Dictionary<int, Dictionary<int, List<int>>> selAdrsAndContactDic = new Dictionary<int, Dictionary<int, List<int>>>();
            // Contact entries are regrouped as sub-number, then address, then contact numbers. For
            // example, (sub 1, address 10, contact 2) and (sub 1, address 10, contact 3) become
            // {1: {10: [2, 3]}}. Contact.Value assumes each entry carries a contact, which
            // contact-type entries do.
            foreach (EquipmentData data in srcSelList)
            {
                if (!selAdrsAndContactDic.ContainsKey(data.CcNo.CcSubNo)) selAdrsAndContactDic.Add(data.CcNo.CcSubNo, new Dictionary<int, List<int>>());
                if (!selAdrsAndContactDic[data.CcNo.CcSubNo].ContainsKey(data.No)) selAdrsAndContactDic[data.CcNo.CcSubNo].Add(data.No, new List<int>());
                selAdrsAndContactDic[data.CcNo.CcSubNo][data.No].Add(data.Contact.Value);
            }

            // The dialog also received ContactMax above, from EquipmentData.GetContactMax with the
            // input/output direction.
            this.SelInterLockContactDlg.SelAdrsAndContact = selAdrsAndContactDic;
            // 選択済みのサブcc.noを最初に表示する
            int initialSelectedAeSubNo = this.FormData.GetAllAeSubNoList()[0];
            foreach (int subno in selAdrsAndContactDic.Keys)
            {
                // （memo）選択済みがなければ初期値のまま
                initialSelectedAeSubNo = subno;
                break;
            }
            this.SelInterLockContactDlg.SelectedAeSubNo = initialSelectedAeSubNo;
            // 追加
            this.SelInterLockContactDlg.EnableAeSubNoChecker = this.FormData.IsEnableCc;
            // Contact selection checks the address with IsEnableAddress, while the outdoor dialog
            // uses IsEnableOutdoor for the same checker.
            this.SelInterLockContactDlg.EnableAddressChecker = this.FormData.IsEnableAddress;

            // 表示
            if (this.SelInterLockContactDlg.ShowDialog() == DialogResult.Cancel)
            {
                // cancel: 受け取ったものをそのまま返す
                dstSelList = new SortedSet<EquipmentData>(srcSelList);
                return;
            }

            // On OK, each sub-number/address/contact triple becomes one Contact entry, all with
            // the CC number of GetSelectCcNo().
            dstSelList = new SortedSet<EquipmentData>();
            // ok: 帰ってきたdlg内の選択済みリストから作成する
            foreach (KeyValuePair<int, Dictionary<int, List<int>>> kvp1stKey in this.SelInterLockContactDlg.SelAdrsAndContact)
            {
                foreach (KeyValuePair<int, List<int>> kvpValue in kvp1stKey.Value)
                {
                    foreach (int contactNo in kvpValue.Value)
                    {
                        // The address is stored as the entry's number and the contact as its
                        // contact value, the same two fields that were read when the dictionary
                        // was built.
                        dstSelList.Add(new EquipmentData(new CcID_form(this.FormData.GetSelectCcNo().CcNo,
                                                         kvp1stKey.Key), kvpValue.Key, contactNo, EquipmentData.EquipmentDataType.Contact));
                    }
                }
            }
        }

        /// <summary>
        /// 外気処理選択画面の表示
        /// </summary>
        /// <param name="srcSelList">編集前選択一覧</param>
        /// <param name="dstSelList">編集後選択一覧</param>
        private void ShowInterLockOutdoorDlg(IEnumerable<EquipmentData> srcSelList, out SortedSet<EquipmentData> dstSelList)
        {
            // (各画面共通)各種初期化
            this.SelInterLockOutdoorDlg.InitializeAeSubnoSelector(this.FormData.ShowAESelector, this.FormData.SubCCNoList);

            // (この画面特有)初期化
            // 選択済みアドレスリストの作成
            // 外部から受け取った選択済みアドレスリストを選択済みアドレスリスト
            // （外部から受け取った選択済みアドレスリストは、cancel押下時に返すのに使う）

            // 変更前リストをcc subnoごとのdictionaryに格納しなおす
            Dictionary<int, List<int>> selAdrsDic = new Dictionary<int, List<int>>();
            // Outdoor entries use the same sub-number to list shape as groups, but the listed
            // values are addresses. For example, (sub 1, address 4) and (sub 1, address 7) become
            // {1: [4, 7]}.
            foreach (EquipmentData data in srcSelList)
            {
                if (!selAdrsDic.ContainsKey(data.CcNo.CcSubNo)) selAdrsDic.Add(data.CcNo.CcSubNo, new List<int>());
                selAdrsDic[data.CcNo.CcSubNo].Add(data.No);
            }

            this.SelInterLockOutdoorDlg.SelAdrsList = selAdrsDic;
            // 選択済みのサブcc.noを最初に表示する
            int initialSelectedAeSubNo = this.FormData.GetAllAeSubNoList()[0];
            foreach (int subno in selAdrsDic.Keys)
            {
                // （memo）選択済みがなければ初期値のまま
                initialSelectedAeSubNo = subno;
                break;
            }
            this.SelInterLockOutdoorDlg.SelectedAeSubNo = initialSelectedAeSubNo;
            // 追加
            this.SelInterLockOutdoorDlg.EnableAeSubNoChecker = this.FormData.IsEnableCc;
            this.SelInterLockOutdoorDlg.EnableAddressChecker = this.FormData.IsEnableOutdoor;

            // 表示
            if (this.SelInterLockOutdoorDlg.ShowDialog() == DialogResult.Cancel)
            {
                // cancel: 受け取ったものをそのまま返す
                dstSelList = new SortedSet<EquipmentData>(srcSelList);
                return;
            }

            dstSelList = new SortedSet<EquipmentData>();
            // ok: 帰ってきたdlg内の選択済みリストから作成する
            foreach (KeyValuePair<int, List<int>> kvp in this.SelInterLockOutdoorDlg.SelAdrsList)
            {
                foreach (int adrs in kvp.Value)
                {
                    // Outdoor entries carry no contact and take the currently selected CC number,
                    // like the group entries.
                    dstSelList.Add(new EquipmentData(new CcID_form(this.FormData.GetSelectCcNo().CcNo, kvp.Key), adrs, null, EquipmentData.EquipmentDataType.Outdoor));
                }
            }
        }

        /// <summary>
        /// This handles cooling edits on the two-value pair. Nothing resets both values to the
        /// defaults. Temperature.IsEOA is set just before reading them, so the defaults match the
        /// current EOA state. Out-of-range input clears both, so the pair never holds a single
        /// value.
        /// </summary>
        private void uctTwoValCool_ValueChanged(object sender, ValueChangedEventArgs e)
        {
            if (e.IsNothing)
            {
                Temperature.IsEOA = this.m_isEOA;

                this.uctTwoValCool.SetValue(Temperature.TwoValue_Cool_Default);
                this.uctTwoValHeat.SetValue(Temperature.TwoValue_Heat_Default);
                return;
            }

            if (e.IsRangeOver)
            {
                this.uctTwoValCool.IsNothing = true;
                this.uctTwoValHeat.IsNothing = true;
                return;
            }

            // Outside EOA, cooling must stay at least the dead band above heating, so a cooling
            // drop pushes heating down one step. For example, with a dead band of 2 and heating at
            // 24, cooling lowered to 25 gives 25 < 26, so heating becomes 23. If heating would
            // fall below its Minimum, both values are cleared.
            if (!this.m_isEOA)
            {
                // 暖房設定温度＋デッドバンド幅＞冷房設定温度になる場合、暖房設定温度を－１（自動）
                int coolVal = this.uctTwoValCool.Value;
                int heatVal = this.uctTwoValHeat.Value;

                if (coolVal < (heatVal + this.deadBandValue))
                {
                    heatVal--;
                    if (heatVal < this.uctTwoValHeat.Minimum)
                    {
                        // 設定可能範囲外になったら自動戻し
                        this.uctTwoValCool.IsNothing = true;
                        this.uctTwoValHeat.IsNothing = true;
                        return;
                    }
                    this.uctTwoValHeat.SetValue(heatVal);
                }
            }

        }

        /// <summary>
        /// This handler mirrors the cooling handler. The difference is that a heating rise pushes
        /// cooling up, instead of a cooling drop pushing heating down.
        /// </summary>
        private void uctTwoValHeat_ValueChanged(object sender, ValueChangedEventArgs e)
        {
            if (e.IsNothing)
            {
                Temperature.IsEOA = this.m_isEOA;

                this.uctTwoValCool.SetValue(Temperature.TwoValue_Cool_Default);
                this.uctTwoValHeat.SetValue(Temperature.TwoValue_Heat_Default);
                return;
            }

            if (e.IsRangeOver)
            {
                this.uctTwoValCool.IsNothing = true;
                this.uctTwoValHeat.IsNothing = true;
                return;
            }

            if (!this.m_isEOA)
            {
                // 暖房設定温度＋デッドバンド幅＞冷房設定温度になる場合、冷房設定温度を＋１（自動）
                int coolVal = this.uctTwoValCool.Value;
                int heatVal = this.uctTwoValHeat.Value;

                // For example, with a dead band of 2 and cooling at 26, heating raised to 25 gives
                // 26 < 27, so cooling becomes 27. If cooling would pass its Maximum, both values
                // are cleared rather than left inconsistent.
                if (coolVal < (heatVal + this.deadBandValue))
                {
                    coolVal++;

                    if (coolVal > this.uctTwoValCool.Maximum)
                    {
                        // 設定可能範囲外になったら自動戻し
                        this.uctTwoValCool.IsNothing = true;
                        this.uctTwoValHeat.IsNothing = true;
                        return;
                    }
                    this.uctTwoValCool.SetValue(coolVal);
                }
            }
        }

        /// <summary>
        /// The single value has no partner to adjust. Nothing becomes OneValue_Default, and
        /// out-of-range input clears it.
        /// </summary>
        private void uctOneVal_ValueChanged(object sender, ValueChangedEventArgs e)
        {
            if (e.IsNothing)
            {
                this.uctOneVal.SetValue(Temperature.OneValue_Default);
                return;
            }

            if (e.IsRangeOver)
            {
                this.uctOneVal.IsNothing = true;
                return;
            }
        }

        /// <summary>
        /// Each fan speed and direction button steps the icon field through its extension method
        /// and redraws the picture. The field is what validation and saving read.
        /// </summary>
        private void btnSpeedUp_Click(object sender, EventArgs e)
        {
            this.fanSpeedIcon = this.fanSpeedIcon.GetNextFanSpeed();
            this.picFanSpeed.Image = this.fanSpeedIcon.ToImage_FanSpeedIcon();
        }

        private void btnSpeedDown_Click(object sender, EventArgs e)
        {
            this.fanSpeedIcon = this.fanSpeedIcon.GetPrevFanSpeed();
            this.picFanSpeed.Image = this.fanSpeedIcon.ToImage_FanSpeedIcon();
        }

        private void btnDirectionUp_Click(object sender, EventArgs e)
        {
            this.airDirectionIcon = this.airDirectionIcon.GetNextAirDirection();
            this.picAirDirection.Image = this.airDirectionIcon.ToImage_AirDirectionIcon();
        }

        private void btnDirectionDown_Click(object sender, EventArgs e)
        {
            this.airDirectionIcon = this.airDirectionIcon.GetPrevAirDirection();
            this.picAirDirection.Image = this.airDirectionIcon.ToImage_AirDirectionIcon();
        }

        /// <summary>
        /// The operate/stop items only cycle forward. Each click takes the next state and
        /// re-renders the button image from the field.
        /// </summary>
        private void btnDriveItem_Click(object sender, EventArgs e)
        {
            this.driveItemIcon = this.driveItemIcon.GetNextOpeStop();
            this.btnDriveItem.Image = this.driveItemIcon.ToImage_OperateStopIcon();
        }

        private void btnModeItem_Click(object sender, EventArgs e)
        {
            this.modeItemIcon = this.modeItemIcon.GetNextOpeStop();
            this.btnModeItem.Image = this.modeItemIcon.ToImage_OperateStopIcon();
        }

        private void btnSetTempItem_Click(object sender, EventArgs e)
        {
            this.setTempItemIcon = this.setTempItemIcon.GetNextOpeStop();
            this.btnSetTempItem.Image = this.setTempItemIcon.ToImage_OperateStopIcon();
        }

        /// <summary>
        /// OKボタン
        /// </summary>
        private void btnOK_Click(object sender, EventArgs e)
        {
            // btnOK has no DialogResult in the designer, so returning here after a warning keeps
            // the dialog open for correction. Only valid input reaches updateFormdata.
            if (this.isInputError())
            {
                return;
            }

            this.updateFormdata();

            this.DialogResult = DialogResult.OK;
            this.Close();
        }

        /// <summary>
        /// キャンセルボタン
        /// </summary>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            // FormData is written only in updateFormdata, so cancelling leaves it as it was
            // loaded, whatever sub-dialog selections were made.
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }
        #endregion

        #region METHOD
        /// <summary>
        /// コンボボックスの初期化
        /// </summary>
        private void initComboData()
        {
            // Every combo gets a two-column table: a boxed enum in "Value" for SelectedValue
            // casts, and display text in "Text". The row order is the drop-down order.
            DataTable tbl;

            //入力：入力条件
            tbl = new DataTable();

            tbl.Columns.Add("Value", typeof(object)); // InputKindList values; object, as Mono turns an enum column into int
            tbl.Columns.Add("Text", typeof(string));

            tbl.Rows.Add(InputKindList.GroupDriveStop, InputKindList.GroupDriveStop.ToString_Kind());
            tbl.Rows.Add(InputKindList.GroupDriveMode, InputKindList.GroupDriveMode.ToString_Kind());
            tbl.Rows.Add(InputKindList.GroupError, InputKindList.GroupError.ToString_Kind());
            tbl.Rows.Add(InputKindList.Contact, InputKindList.Contact.ToString_Kind());

            //外気処理は設定で有効な場合のみ追加
            if (AppSettings.EnableDefrostStatus)
            {
                // Without the Defrost row, Load maps a stored Defrost kind to Nothing.
                tbl.Rows.Add(InputKindList.Defrost, InputKindList.Defrost.ToString_Kind());
            }

            // Nothing is the last row and shows "--". isInputError rejects it on OK.
            tbl.Rows.Add(InputKindList.Nothing, NOTHING_STRING);

            // Of these combos, only cmbSelInKind, cmbSelOutModel and cmbDriveMode have
            // SelectedIndexChanged handlers. Binding here happens with isInitFlg already set, so
            // those handlers return early.
            this.cmbSelInKind.DataSource = tbl;
            this.cmbSelInKind.ValueMember = "Value";
            this.cmbSelInKind.DisplayMember = "Text";

            //入力：状態(運転モードが発報の場合)
            tbl = new DataTable();

            tbl.Columns.Add("Value", typeof(object)); // ModeList values; object, as Mono turns an enum column into int
            tbl.Columns.Add("Text", typeof(string));

            // This mode list has no Nothing row. That is why Load falls back to Cool for the input
            // state.
            tbl.Rows.Add(ModeList.Cool, ModeList.Cool.ToString_Mode());
            tbl.Rows.Add(ModeList.Dry, ModeList.Dry.ToString_Mode());
            tbl.Rows.Add(ModeList.Fan, ModeList.Fan.ToString_Mode());
            tbl.Rows.Add(ModeList.Heat, ModeList.Heat.ToString_Mode());
            tbl.Rows.Add(ModeList.Auto, ModeList.Auto.ToString_Mode());

            //セットバックは設定で有効な場合のみ追加
            if (AppSettings.EnableSetBack)
            {
                // The SetBack row exists only when enabled. Load maps stored SetBack values to
                // Cool or Nothing when it is absent.
                tbl.Rows.Add(ModeList.SetBack, ModeList.SetBack.ToString_Mode());
            }

            tbl.Rows.Add(ModeList.HeatRecovery, ModeList.HeatRecovery.ToString_Mode());
            tbl.Rows.Add(ModeList.LCAuto, ModeList.LCAuto.ToString_Mode());

            // DEF-365対応(バイパスモード追加)
            tbl.Rows.Add(ModeList.Bypass, ModeList.Bypass.ToString_Mode());

            // cmbSelInCond2 takes this table unchanged. The drive-mode combo below works on a copy
            // of it.
            this.cmbSelInCond2.DataSource = tbl;
            this.cmbSelInCond2.ValueMember = "Value";
            this.cmbSelInCond2.DisplayMember = "Text";

            //出力：出力設定方式
            tbl = new DataTable();

            tbl.Columns.Add("Value", typeof(object)); // OutputModelList values; object, as Mono turns an enum column into int
            tbl.Columns.Add("Text", typeof(string));

            tbl.Rows.Add(OutputModelList.Group, OutputModelList.Group.ToString_Model());
            tbl.Rows.Add(OutputModelList.Contact, OutputModelList.Contact.ToString_Model());

            // An output model of Nothing hides both output panels and disables equipment selection
            // through setDisplayOutput.
            tbl.Rows.Add(OutputModelList.Nothing, NOTHING_STRING);

            this.cmbSelOutModel.DataSource = tbl;
            this.cmbSelOutModel.ValueMember = "Value";
            this.cmbSelOutModel.DisplayMember = "Text";

            //出力：動作
            tbl = new DataTable();

            tbl.Columns.Add("Value", typeof(object)); // OutputDriveList values; object, as Mono turns an enum column into int
            tbl.Columns.Add("Text", typeof(string));

            tbl.Rows.Add(OutputDriveList.Drive, OutputDriveList.Drive.ToString_DriveStop());
            tbl.Rows.Add(OutputDriveList.Stop, OutputDriveList.Stop.ToString_DriveStop());
            // OutputDriveList.Nothing is a valid saved value. isInputError counts it as no drive
            // action chosen.
            tbl.Rows.Add(OutputDriveList.Nothing, NOTHING_STRING);

            this.cmbDrive.DataSource = tbl;
            this.cmbDrive.ValueMember = "Value";
            this.cmbDrive.DisplayMember = "Text";

            //出力：運転状態

            tbl = ((DataTable)this.cmbSelInCond2.DataSource).Copy();
            // The copy keeps the same modes, including the optional SetBack row, and gives
            // cmbDriveMode its own table. Adding Nothing here therefore does not add it to
            // cmbSelInCond2.
            tbl.Rows.Add(ModeList.Nothing, NOTHING_STRING);

            this.cmbDriveMode.DataSource = tbl;
            this.cmbDriveMode.ValueMember = "Value";
            this.cmbDriveMode.DisplayMember = "Text";

            //出力：出力動作
            tbl = new DataTable();

            tbl.Columns.Add("Value", typeof(object)); // OutputFreeOutList values; object, as Mono turns an enum column into int
            tbl.Columns.Add("Text", typeof(string));

            // There is no Nothing row, which is why Load shows ON for a stored Nothing.
            tbl.Rows.Add(OutputFreeOutList.ON, OutputFreeOutList.ON.ToString_FreeOut());
            tbl.Rows.Add(OutputFreeOutList.OFF, OutputFreeOutList.OFF.ToString_FreeOut());

            this.cmbOnOff.DataSource = tbl;
            this.cmbOnOff.ValueMember = "Value";
            this.cmbOnOff.DisplayMember = "Text";
        }

        /// <summary>
        /// 条件コンボボックスの初期化
        /// </summary>
        private void setCondComboData()
        {
            DataTable tbl;

            // The condition labels depend on the selected kind through ToString_Cond, so this
            // table is rebuilt every time the kind changes. The four condition values themselves
            // stay the same.
            InputKindList kind = (InputKindList)this.cmbSelInKind.SelectedValue;

            tbl = new DataTable();

            tbl.Columns.Add("Value", typeof(object)); // InputCondList values; object, as Mono turns an enum column into int
            tbl.Columns.Add("Text", typeof(string));

            tbl.Rows.Add(InputCondList.AllON, kind.ToString_Cond(InputCondList.AllON));
            tbl.Rows.Add(InputCondList.AllOFF, kind.ToString_Cond(InputCondList.AllOFF));
            tbl.Rows.Add(InputCondList.AnyON, kind.ToString_Cond(InputCondList.AnyON));
            tbl.Rows.Add(InputCondList.AnyOFF, kind.ToString_Cond(InputCondList.AnyOFF));

            // Rebinding replaces the previous rows and selection, so callers that want a stored
            // condition must assign SelectedValue after this.
            this.cmbSelInCond1.DataSource = tbl;
            this.cmbSelInCond1.ValueMember = "Value";
            this.cmbSelInCond1.DisplayMember = "Text";

        }

        /// <summary>
        /// 温度のコントロールの設定
        /// </summary>
        private void setSetTempControl()
        {
            // EOAに合わせた各ボタンのrange変更
            Temperature.IsEOA = this.m_isEOA;

            // Temperature.IsEOA is set first so the range getters return bounds for the current
            // EOA state. Cool and Dry use the cooling single-value range, and Heat uses the
            // heating range. Auto and SetBack set the cooling/heating pair and the general
            // single-value range. Other modes leave the previous ranges, since their temperature
            // groups are hidden.
            switch ((ModeList)this.cmbDriveMode.SelectedValue)
            {
                case ModeList.Cool:
                case ModeList.Dry:
                    this.uctOneVal.Minimum = Temperature.OneValue_Cool_Min;
                    this.uctOneVal.Maximum = Temperature.OneValue_Cool_Max;
                    break;
                case ModeList.Heat:
                    this.uctOneVal.Minimum = Temperature.OneValue_Heat_Min;
                    this.uctOneVal.Maximum = Temperature.OneValue_Heat_Max;
                    break;
                case ModeList.Auto:
                case ModeList.SetBack:
                    this.uctTwoValCool.Minimum = Temperature.TwoValue_Cool_Min;
                    this.uctTwoValCool.Maximum = Temperature.TwoValue_Cool_Max;
                    this.uctTwoValHeat.Minimum = Temperature.TwoValue_Heat_Min;
                    this.uctTwoValHeat.Maximum = Temperature.TwoValue_Heat_Max;

                    this.uctOneVal.Minimum = Temperature.OneValue_Min;
                    this.uctOneVal.Maximum = Temperature.OneValue_Max;
                    break;
                //ModeList.Fanは何も出さない。
                default:
                    break;
            }
        }

        /// <summary>
        /// 入力画面：表示設定
        /// </summary>
        private void setDisplayInput()
        {
            // The condition combo is rebuilt on every call, even when only the panels change.
            this.setCondComboData();

            if ((InputKindList)this.cmbSelInKind.SelectedValue == InputKindList.Nothing)
            {
                // With no kind there is nothing to condition on or select, so both condition
                // panels are hidden and equipment selection is disabled.
                this.pnlInCond1.Visible = false;
                this.pnlInCond2.Visible = false;
                this.btnSelInEquip.Enabled = false;
            }
            else if ((InputKindList)this.cmbSelInKind.SelectedValue == InputKindList.GroupDriveMode)
            {
                // Only GroupDriveMode uses the second condition, the mode picked in cmbSelInCond2.
                // updateFormdata saves InputCond2 for this kind only.
                this.pnlInCond1.Visible = true;
                this.pnlInCond2.Visible = true;
                this.btnSelInEquip.Enabled = true;
            }
            else
            {
                this.pnlInCond1.Visible = true;
                this.pnlInCond2.Visible = false;
                this.btnSelInEquip.Enabled = true;

                //他は設定しない
            }
        }

        /// <summary>
        /// 出力画面：表示設定
        /// </summary>
        private void setDisplayOutput()
        {
            // The model decides which output panel shows: pnlGroup for Group, pnlContact for
            // Contact, and neither for Nothing, when selection is also disabled. The mode switch
            // below then lays out the temperature groups and item panels inside pnlGroup.
            if ((OutputModelList)this.cmbSelOutModel.SelectedValue == OutputModelList.Nothing)
            {
                this.pnlGroup.Visible = false;
                this.pnlContact.Visible = false;
                this.btnSelOutEquip.Enabled = false;
            }
            else
            {
                if ((OutputModelList)this.cmbSelOutModel.SelectedValue == OutputModelList.Group)
                {
                    this.pnlGroup.Visible = true;
                    this.pnlContact.Visible = false;
                    this.btnSelOutEquip.Enabled = true;
                }
                else
                {
                    this.pnlGroup.Visible = false;
                    this.pnlContact.Visible = true;
                    this.btnSelOutEquip.Enabled = true;
                }
            }

            switch ((ModeList)this.cmbDriveMode.SelectedValue)
            {
                case ModeList.Cool:
                case ModeList.Dry:
                case ModeList.Heat:
                    this.grbSetTempTwoValue.Visible = false;
                    this.grbSetTempOneValue.Visible = true;
                    // With one value only, the single-value group is moved to ONE_VALUE_TOP and
                    // labelled as the set temperature. Auto moves it back to the designer position
                    // saved in the constructor.
                    this.grbSetTempOneValue.Top = ONE_VALUE_TOP;
                    this.grbSetTempOneValue.Text = Resources_Etc.InterlockCtrl_SetTemp_Name;

                    this.pnlAirDirection.Visible = true;
                    this.pnlModeItem.Visible = true;
                    this.pnlSetTempItem.Visible = true;
                    break;
                case ModeList.Fan:
                // Fan and Nothing show no temperature, but the direction, mode and set-temperature
                // items stay available.
                case ModeList.Nothing: //「--」の時
                    this.grbSetTempTwoValue.Visible = false;
                    this.grbSetTempOneValue.Visible = false;

                    this.pnlAirDirection.Visible = true;
                    this.pnlModeItem.Visible = true;
                    this.pnlSetTempItem.Visible = true;
                    break;
                case ModeList.Auto:
                    this.grbSetTempTwoValue.Visible = true;
                    this.grbSetTempOneValue.Visible = true;
                    // Auto shows the cooling/heating pair and the separate single value together.
                    // The single value uses its original position and the one-value caption.
                    this.grbSetTempOneValue.Top = this.initOneValueTop;
                    this.grbSetTempOneValue.Text = Resources_Etc.InterlockCtrl_SetTemp_OneValueName;

                    this.pnlAirDirection.Visible = true;
                    this.pnlModeItem.Visible = true;
                    this.pnlSetTempItem.Visible = true;
                    break;
                case ModeList.SetBack:
                    this.grbSetTempTwoValue.Visible = true;
                    this.grbSetTempOneValue.Visible = false;

                    this.pnlAirDirection.Visible = true;
                    this.pnlModeItem.Visible = true;
                    this.pnlSetTempItem.Visible = true;
                    break;

                // These modes hide the direction, mode and set-temperature item panels.
                // isInputError ignores hidden panels, and updateFormdata skips these three items
                // for the same three modes.
                case ModeList.HeatRecovery:
                case ModeList.LCAuto:
                case ModeList.Bypass:
                    // 各モードは温度表示なし、風向・モード・設定温度項目は非表示
                    this.grbSetTempTwoValue.Visible = false;
                    this.grbSetTempOneValue.Visible = false;

                    this.pnlAirDirection.Visible = false;
                    this.pnlModeItem.Visible = false;
                    this.pnlSetTempItem.Visible = false;
                    break;
                default:
                    break;
            }
        }

        /// <summary>
        /// 設定温度の表示
        /// </summary>
        /// <param name="isInit">初期化処理中はtrueにしてください。画面の操作を行った場合はfalse</param>
        private void dispSetTempValue(bool isInit = false)
        {
            // ローカルで入力温度を保持する
            int? twoValCool = null;
            // Locals start as null, so any mode without stored values, and any empty stored value,
            // clears the controls.
            int? twoValHeat = null;
            int? oneVal = null;

            // The stored temperatures are shared across modes. nowSetTemp1 is both the Cool/Dry
            // value and Auto's cooling value, and nowSetTemp2 is both the Heat value and Auto's
            // heating value. nowSetTemp3 is Auto's single value, and nowSetTemp4 and nowSetTemp5
            // are the set-back pair.
            ModeList mode = (ModeList)this.cmbDriveMode.SelectedValue;
            switch (mode)
            {
                case ModeList.Cool:
                case ModeList.Dry:
                    oneVal = InterLockCtrlInfo.ToDisplay_SetTemp(this.nowSetTemp1);
                    break;
                case ModeList.Heat:
                    oneVal = InterLockCtrlInfo.ToDisplay_SetTemp(this.nowSetTemp2);
                    break;
                case ModeList.Auto:
                    twoValCool = InterLockCtrlInfo.ToDisplay_SetTemp(this.nowSetTemp1);
                    twoValHeat = InterLockCtrlInfo.ToDisplay_SetTemp(this.nowSetTemp2);
                    oneVal = InterLockCtrlInfo.ToDisplay_SetTemp(this.nowSetTemp3);
                    break;
                case ModeList.SetBack:
                    twoValCool = InterLockCtrlInfo.ToDisplay_SetTemp(this.nowSetTemp4);
                    twoValHeat = InterLockCtrlInfo.ToDisplay_SetTemp(this.nowSetTemp5);
                    break;
                //画面に切り替え表示をしないモード。表示をクリアにする。
                case ModeList.Nothing:
                case ModeList.Fan:
                case ModeList.HeatRecovery:
                case ModeList.LCAuto:
                case ModeList.Bypass:
                default:
                    break;
            }

            // twoValCool、twoValHeatのいずれかにnullがあるかnullの場合には本体データがnull
            // 両方の値を表示しない。
            if (twoValCool == null || twoValHeat == null)
            {
                // The pair is shown all-or-nothing. One missing side blanks both.
                twoValCool = null;
                twoValHeat = null;
            }

            switch (mode)
            {
                case ModeList.Auto:
                case ModeList.SetBack:

                    // Each side is first clamped to its control's range. Then, outside EOA, the
                    // dead band is enforced. For example, with a dead band of 2, cooling 24 and
                    // heating 25 give 24 < 27, so heating becomes 22. If heating's Minimum were
                    // 23, heating would be set to 23 and cooling to 25. During init the defaults
                    // are used instead.
                    if (twoValCool != null && twoValHeat != null)
                    {
                        // 冷房が下限未満
                        if (twoValCool < this.uctTwoValCool.Minimum)
                        {
                            twoValCool = this.uctTwoValCool.Minimum;
                        }
                        // 冷房が上限超過
                        if (twoValCool > this.uctTwoValCool.Maximum)
                        {
                            twoValCool = this.uctTwoValCool.Maximum;
                        }
                        // 暖房が下限未満
                        if (twoValHeat < this.uctTwoValHeat.Minimum)
                        {
                            twoValHeat = this.uctTwoValHeat.Minimum;
                        }
                        // 暖房が上限超過
                        if (twoValHeat > this.uctTwoValHeat.Maximum)
                        {
                            twoValHeat = this.uctTwoValHeat.Maximum;
                        }

                        // 不適正な温度だった場合のみ調整する
                        if (!this.m_isEOA  && twoValCool < twoValHeat + this.deadBandValue)
                        {
                            if (isInit)
                            {
                                // 初期化の場合はデフォルト値を設定
                                Temperature.IsEOA = this.m_isEOA;
                                twoValCool = Temperature.TwoValue_Cool_Default;
                                twoValHeat = Temperature.TwoValue_Heat_Default;
                            }
                            else
                            {
                                // 通常操作なら冷房基準で暖房調整
                                twoValHeat = twoValCool - this.deadBandValue;
                                if (twoValHeat < this.uctTwoValHeat.Minimum)
                                {
                                    twoValHeat = this.uctTwoValHeat.Minimum;
                                    twoValCool = twoValHeat + this.deadBandValue;
                                }
                            }
                        }
                    }

                    // Only Auto has a separate single value alongside the pair, and it is clamped
                    // to the range setSetTempControl gave it.
                    if (mode == ModeList.Auto && oneVal != null)
                    {
                        if (oneVal < this.uctOneVal.Minimum)
                        {
                            oneVal = this.uctOneVal.Minimum;
                        }
                        if (oneVal > this.uctOneVal.Maximum)
                        {
                            oneVal = this.uctOneVal.Maximum;
                        }
                    }
                    break;
                case ModeList.Cool:
                case ModeList.Dry:
                case ModeList.Heat:
                    // For single-value modes the stored value is clamped only, with no partner
                    // check.
                    if (oneVal != null)
                    {
                        if (oneVal < this.uctOneVal.Minimum)
                        {
                            oneVal = this.uctOneVal.Minimum;
                        }
                        if (oneVal > this.uctOneVal.Maximum)
                        {
                            oneVal = this.uctOneVal.Maximum;
                        }
                    }

                    break;
                default:
                    break;
            }

            // 表示内容を代入
            this.uctTwoValCool.SetValue(twoValCool);
            // null is passed through for hidden or empty values, so the controls show nothing.
            this.uctTwoValHeat.SetValue(twoValHeat);
            this.uctOneVal.SetValue(oneVal);

            // EOAによって単位は変わるため、毎回取得し直す
            string tempUnit = Temperature.GetTempUnitString();
            this.lblCoolUnit.Text = tempUnit;
            this.lblHeatUnit.Text = tempUnit;
            this.lblOneValUnit.Text = tempUnit;
        }
        /// <summary>
        /// 機器リストの表示
        /// </summary>
        private void dispEquipment(ListView targetObj, SortedSet<EquipmentData> targetList)
        {
            // The selected CC number is passed to each entry's ToString, which produces the number
            // column text.
            CcID_form selectCc = this.FormData.GetSelectCcNo();

            //表示設定
            string no = "";
            string name = "";

            // The list is cleared and refilled in the set's sorted order. The two strings per row
            // fill the number and name columns.
            targetObj.Items.Clear();
            foreach (EquipmentData data in targetList)
            {
                no = data.ToString(selectCc);

                // Only group entries look up a name, from FormData.GetGroupName with the entry's
                // CC number and group number.
                if (data.IsGroup)
                {
                    // グループの場合のみ表示
                    name = this.FormData.GetGroupName(data.CcNo, data.No);
                }

                targetObj.Items.Add(new ListViewItem(new string[] { no, name }));
            }
        }

        /// <summary>
        /// 画面の各項目入力チェック
        /// </summary>
        private bool isInputError()
        {
            //入力：機器選択
            if ((InputKindList)this.cmbSelInKind.SelectedValue == InputKindList.Nothing)
            {
                // The checks run in a fixed order, and the first one that fails shows its warning
                // and returns true. Missing input kind comes first, then output model, then empty
                // input or output lists, then the group output-action check.
                DisplayMessage.ShowWngMsg(Resources_Msg.Msg_InterlockCtrl_Warn_Kind_Nothing);
                return true;
            }

            //出力：設定方式
            if ((OutputModelList)this.cmbSelOutModel.SelectedValue == OutputModelList.Nothing)
            {
                DisplayMessage.ShowWngMsg(Resources_Msg.Msg_InterlockCtrl_Warn_Model_Nothing);
                return true;
            }
            //選択機器
            if (this.lsvInEquip.Items.Count == 0)
            {
                DisplayMessage.ShowWngMsg(Resources_Msg.Msg_InterlockCtrl_Warn_InEquip_Nothing);
                return true;
            }

            if (this.lsvOutEquip.Items.Count == 0)
            {
                DisplayMessage.ShowWngMsg(Resources_Msg.Msg_InterlockCtrl_Warn_OutEquip_Nothing);
                return true;
            }

            //出力：グループの場合のみ、いずれかの出力動作を選択しているかチェック
            if ((OutputModelList)this.cmbSelOutModel.SelectedValue == OutputModelList.Group)
            {
                // For a Group model at least one output action must be chosen. The temperature,
                // direction, mode and set-temperature checks require their control to be visible,
                // so values left in hidden groups don't count. The fan speed and drive item are
                // never hidden by setDisplayOutput, so they are checked without a visibility test.
                bool isSelectedOutput = false;

                if ((OutputDriveList)this.cmbDrive.SelectedValue != OutputDriveList.Nothing)
                {
                    isSelectedOutput = true;
                }

                if ((ModeList)this.cmbDriveMode.SelectedValue != ModeList.Nothing)
                {
                    isSelectedOutput = true;
                }

                if (this.grbSetTempTwoValue.Visible && !this.uctTwoValCool.IsNothing)
                {
                    isSelectedOutput = true;
                }

                if (this.grbSetTempTwoValue.Visible && !this.uctTwoValHeat.IsNothing)
                {
                    isSelectedOutput = true;
                }

                if (this.grbSetTempOneValue.Visible && !this.uctOneVal.IsNothing)
                {
                    isSelectedOutput = true;
                }

                if (this.fanSpeedIcon != OutputFanSpeedList.Nothing)
                {
                    isSelectedOutput = true;
                }

                if (this.pnlAirDirection.Visible && this.airDirectionIcon != OutputAirDirectionList.Nothing)
                {
                    isSelectedOutput = true;
                }

                if (this.driveItemIcon != OutputOpeStopList.Nothing)
                {
                    isSelectedOutput = true;
                }

                if (this.pnlModeItem.Visible && this.modeItemIcon != OutputOpeStopList.Nothing)
                {
                    isSelectedOutput = true;
                }

                if (this.pnlSetTempItem.Visible && this.setTempItemIcon != OutputOpeStopList.Nothing)
                {
                    isSelectedOutput = true;
                }

                if (!isSelectedOutput)
                {
                    //何もアイコンが発生しないのは防ぐ
                    DisplayMessage.ShowWngMsg(Resources_Msg.Msg_InterlockCtrl_Warn_Move_Nothing);
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// 画面の入力を前会話情報に反映
        /// </summary>
        private void updateFormdata()
        {
            // IsActive is kept across ClearData, which is reset before the current values are
            // written. The nowSetTemp fields are cleared so that updateSetTemp refills only the
            // current mode's values.
            bool isActive = this.FormData.IsActive;

            this.FormData.ClearData();

            //初期化
            this.nowSetTemp1 = null;
            this.nowSetTemp2 = null;
            this.nowSetTemp3 = null;
            this.nowSetTemp4 = null;
            this.nowSetTemp5 = null;

            this.FormData.IsActive = isActive;

            //入力：入力条件

            this.FormData.InputKind = (InputKindList)this.cmbSelInKind.SelectedValue;
            this.FormData.InputCond1 = (InputCondList)this.cmbSelInCond1.SelectedValue;
            // InputCond2 is written only for GroupDriveMode. For other kinds it keeps whatever
            // ClearData left.
            if (this.FormData.InputKind == InputKindList.GroupDriveMode)
            {
                this.FormData.InputCond2 = (ModeList)this.cmbSelInCond2.SelectedValue;
            }
            // The sorted selections are saved as lists in the set's order.
            this.FormData.InputEquipList = this.selInputEquipList.ToList();

            //出力：出力設定方式

            this.FormData.OutputModel = (OutputModelList)this.cmbSelOutModel.SelectedValue;

            // Drive, mode, temperatures and icons are saved only for a Group model. A Contact
            // model stores only the on/off value below.
            if (this.FormData.OutputModel == OutputModelList.Group)
            {
                //動作
                this.FormData.OutputDrive = (OutputDriveList)this.cmbDrive.SelectedValue;

                //モード
                this.FormData.OutputMode = (ModeList)this.cmbDriveMode.SelectedValue;
                
                //画面入力より温度を取得
                this.updateSetTemp();
                // prevDriveMode equals the displayed mode here, because the mode handler updates
                // it after every change. With all nowSetTemp fields cleared above, only that
                // mode's values are filled. For example, saving in Auto fills SetTemp1 to SetTemp3
                // with SetTemp equal to SetTemp3, and leaves SetTemp4 and SetTemp5 null.
                this.FormData.SetTemp = this.nowSetTemp;
                this.FormData.SetTemp1 = this.nowSetTemp1;
                this.FormData.SetTemp2 = this.nowSetTemp2;
                this.FormData.SetTemp3 = this.nowSetTemp3;
                this.FormData.SetTemp4 = this.nowSetTemp4;
                this.FormData.SetTemp5 = this.nowSetTemp5;

                //ファンスピード
                this.FormData.OutputFanSpeed = this.fanSpeedIcon;

                //出力動作
                this.FormData.OutputDriveItem = this.driveItemIcon;

                //以下の３モード以外の場合のみ設定する
                if (this.FormData.OutputMode != ModeList.HeatRecovery &&
                    this.FormData.OutputMode != ModeList.LCAuto &&
                    this.FormData.OutputMode != ModeList.Bypass)
                {
                    //風向
                    this.FormData.OutputAirDirection = this.airDirectionIcon;
                    //モード
                    this.FormData.OutputModeItem = this.modeItemIcon;
                    //設定温度
                    this.FormData.OutputSetTempItem = this.setTempItemIcon;
                }
            }
            // The on/off output value applies to the Contact model only.
            if (this.FormData.OutputModel == OutputModelList.Contact)
            {
                this.FormData.OutputFreeOut = (OutputFreeOutList)this.cmbOnOff.SelectedValue;
            }
            //機器リスト
            this.FormData.OutputEquipList = this.selOutputEquipList.ToList();

        }

        /// <summary>
        /// 設定温度を更新
        /// </summary>
        private void updateSetTemp()
        {
            //ここで取得した値を「直前の運転モード」で保存する。

            decimal? twoValCool = null;
            // Values come only from visible groups. The pair is read only when both sides hold a
            // value, and each value goes through ToData_SetTemp.
            decimal? twoValHeat = null;
            decimal? oneVal = null;

            //まずはどっから温度取る？
            if ((this.grbSetTempTwoValue.Visible) && !this.uctTwoValCool.IsNothing && !this.uctTwoValHeat.IsNothing)
            {
                twoValCool = InterLockCtrlInfo.ToData_SetTemp(this.uctTwoValCool.Value);
                twoValHeat = InterLockCtrlInfo.ToData_SetTemp(this.uctTwoValHeat.Value);
            }

            if ((this.grbSetTempOneValue.Visible) && !this.uctOneVal.IsNothing)
            {
                oneVal = InterLockCtrlInfo.ToData_SetTemp(this.uctOneVal.Value);
            }

            //温度格納

            this.nowSetTemp = null;

            // Values are filed under prevDriveMode, the mode whose controls are on screen when
            // this runs before a mode change. nowSetTemp receives the single current value: temp1
            // for Cool/Dry, temp2 for Heat, temp3 for Auto. It stays null for SetBack and other
            // modes. Fan, Nothing and the non-temperature modes leave nowSetTemp1 to nowSetTemp5
            // unchanged.
            switch (this.prevDriveMode)
            {
                case ModeList.Cool:
                case ModeList.Dry:
                    this.nowSetTemp1 = oneVal;
                    this.nowSetTemp = this.nowSetTemp1;
                    break;
                case ModeList.Heat:
                    this.nowSetTemp2 = oneVal;
                    this.nowSetTemp = this.nowSetTemp2;
                    break;
                case ModeList.Auto:
                    this.nowSetTemp1 = twoValCool;
                    this.nowSetTemp2 = twoValHeat;
                    this.nowSetTemp3 = oneVal;
                    this.nowSetTemp = this.nowSetTemp3;

                    break;
                case ModeList.SetBack:
                    this.nowSetTemp4 = twoValCool;
                    this.nowSetTemp5 = twoValHeat;

                    break;

                default:
                    break;
            }
        }

        #endregion

    }
}
