/*
 * Drives the floor layout editing screen. loadData wraps the model in an LCDFloorData, and
 * dispData fills the floor drop-down, the CC and sub-number selectors and the group-number
 * selector from it. Picking a group number, or clicking an area in the layout control while
 * nothing is selected, moves the form into SetMode_Sel. In that mode the layout control assigns
 * areas to that group, and its completion event returns the form to SetMode_NotSel. checkInputErr
 * must run before decideData, because decideData deletes group data for the floors that
 * checkInputErr collected in errFloorNoList.
 */
using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using ISTool.GUI.Controller;
using ISTool.GUI.FormData;
using ISTool.GUI.Forms.Controls;
using ISTool.GUI.Resources;
using ISTool.GUI.Utility;
using System.Collections.Generic;

namespace ISTool.GUI.Forms.FloorSetting
{
    /// <summary>
    /// 構内図情報設定画面のクラス。
    /// </summary>
    public partial class frmLCDFloorLayout : uctBase
    {
        // 表示モード
        private enum RunModeList : int
        {
            SetMode_NotSel = 0,     //未割り当て領域選択状態。
            SetMode_Sel = 1,        //割り当て済み領域選択状態。
            DelMode = 2             //削除モード。
        };

        // データモデル
        private ctlModel modelData;
        /// <summary>
        /// Recreated on every loadData; all the other handlers read and write layout state through
        /// this object.
        /// </summary>
        private LCDFloorData formData;
        private FloorInfo levelData;

        // 表示モード
        private RunModeList runMode = RunModeList.SetMode_NotSel;
        /// <summary>
        /// True only while dispData binds the floor drop-down, so that the SelectedIndexChanged
        /// raised by binding and by the -1 reset does not load a floor.
        /// </summary>
        private bool isInit = false;

        //エラーリスト
        private List<int> errFloorNoList = new List<int>();

        /// <summary>
        /// initFormSetting has to come after InitializeComponent, because it subscribes to events
        /// of controls that InitializeComponent creates.
        /// </summary>
        public frmLCDFloorLayout()
        {
            InitializeComponent();
            initFormSetting();
        }

        /// <summary>
        /// モデルのデータを展開する。
        /// </summary>
        protected override void loadData(ctlModel model)
        {
            // Modelの保持
            modelData = model;
            // Only wraps the model here; the CC-specific contents are read later, in dispData.
            formData = new LCDFloorData(model.DataModel);
        }

        /// <summary>
        /// 表示データ更新。
        /// </summary>
        protected override void dispData(CcID_form ccNo)
        {
            formData.LoadFromModel(ccNo);

            //構内図数が0の場合は操作不能とする。
            if (formData.FloorNum == 0)
            {
                // With no floors the settings controls are hidden and the method returns early,
                // leaving the selectors and drop-down unbound.
                showControls(false);
                NoteString = StringResource.Resources_Msg.Msg_FloorSetting_Floor_Nothing;

                return;   //これ以上動かない
            }

            showControls(true);
            NoteString = "";

            lblGroupName.Text = "";

            // AE-200セレクトコンボ初期化
            initializeAeSubnoSelector(
                showAE200: formData.ShowAE200Selector,
                showSubCCs: Enumerable.Range(1, formData.SubCCNoMax));

            // Passing an empty list leaves no group number selected when the screen opens.
            uctSelNo.SetSelected(new List<int>());

            isInit = true;

            // ドロップダウン設定
            DataTable dt = new DataTable();
            dt.Columns.Add("Value", typeof(int));
            dt.Columns.Add("Text", typeof(string));

            // Rows are added from the highest floor down. For FloorNum 3 the rows are 3, 2 and 1,
            // each with text such as "3  " followed by the level name.
            for (int floor = formData.FloorNum; floor > 0; floor--)
            {
                dt.Rows.Add(floor, floor.ToString() + "  " + formData.GetLevelName(floor));
            }

            cmbSelLevel.DataSource = dt;
            cmbSelLevel.ValueMember = "Value";
            cmbSelLevel.DisplayMember = "Text";
            cmbSelLevel.SelectedIndex = -1;       //未選択にしておく（初めてフォームが表示された時に初期表示が正しく表示される為）

            // Binding is finished, so the next index change reaches the handler and loads a floor.
            isInit = false;

            if (cmbSelLevel.Items.Count > 0)
            {
                // The last row is the lowest floor, so with rows 3, 2, 1 this selects floor 1 and
                // draws it through cmbSelLevel_SelectedIndexChanged.
                cmbSelLevel.SelectedIndex = cmbSelLevel.Items.Count - 1;
            }

            updateRunMode(RunModeList.SetMode_NotSel);

            chkUseGrid.Checked = true;

            //設定系コントロールを使用可能にする。
            SettingEnable = true;
        }

        /// <summary>
        /// モデルにデータを設定。
        /// </summary>
        protected override void decideData()
        {
            // 存在しない構内図の団体データを削除する。
            formData.DelErrGroup(errFloorNoList);
            // モデルに反映する
            List<int> unusedFloorNoList;
            // The returned list of unused floor numbers is not used here.
            formData.SaveToModel(out unusedFloorNoList);
        }

        /// <summary>
        /// 入力チェック。
        /// </summary>
        /// <returns>入力OKの場合はtrue</returns>
        protected override bool checkInputErr()
        {
            // 団体が存在しない構内図を洗い出し
            if (formData.IsErrFloor(out errFloorNoList))
            {
                // IsErrFloor has just replaced errFloorNoList, and that list is what decideData
                // later passes to DelErrGroup.
                string strQuery = StringResource.Resources_Msg.Msg_FloorSetting_Confirm_SetGroup + "\n" +
                                  StringResource.Resources_Msg.Label_Level +
                                  StringCreator.CreateErrNoList(errFloorNoList);

                // The question asks whether to go on even though the listed floors have no groups.
                if (DisplayMessage.ShowQueMsg(strQuery) == DialogResult.Cancel)
                {
                    // True is returned only when such floors exist and the user picks Cancel. In
                    // every other case false is returned, and errFloorNoList may still hold the
                    // floors whose groups decideData will delete.
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// データ変化の有無。
        /// </summary>
        protected override bool isDataChanged()
        {
            return formData.IsDataChanged();
        }

        /// <summary>
        /// 表示モードの設定と、表示の更新。
        /// </summary>
        private void updateRunMode(RunModeList mode)
        {
            //モード保存
            runMode = mode;

            // The orange marker beside the set button shows in both set modes, and the one beside
            // the delete button shows only in delete mode.
            if (mode == RunModeList.SetMode_NotSel || mode == RunModeList.SetMode_Sel)
            {
                lblSetSelectColor.Visible = true;
                lblDelSelectColor.Visible = false;
            }
            else
            {
                lblSetSelectColor.Visible = false;
                lblDelSelectColor.Visible = true;
            }

            // While an area is being assigned to a group, or while deleting, the CC, group and
            // floor selectors and the grid checkbox are locked so the target cannot change
            // mid-operation.
            if (mode == RunModeList.SetMode_Sel || mode == RunModeList.DelMode)
            {
                //設定系コントロールを使用不可にする。
                SettingEnable = false;

                uctSelAe200.Enabled = false;
                uctSelAeSubNo.Enabled = false;
                uctSelNo.Enabled = false;
                cmbSelLevel.Enabled = false;
                chkUseGrid.Enabled = false;

                // Delete mode keeps both mode buttons usable so the user can leave it. SetMode_Sel
                // disables them, so it is ended only by SetGroupComplete.
                if (mode == RunModeList.DelMode)
                {
                    // 表示切り替えボタンを使用可能にする
                    btnSetMode.Enabled = true;
                    btnDelMode.Enabled = true;
                }
                else
                {
                    // 表示切り替えボタンを使用不可にする
                    btnSetMode.Enabled = false;
                    btnDelMode.Enabled = false;
                }
            }
            else
            {
                //設定系コントロールを使用可能にする。
                SettingEnable = true;      //構内図数が1以上の場合のみ,設定系を表示する＝これを使用可能にする。

                uctSelAe200.Enabled = true;
                uctSelAeSubNo.Enabled = true;
                uctSelNo.Enabled = true;
                cmbSelLevel.Enabled = true;
                chkUseGrid.Enabled = true;
                btnSetMode.Enabled = true;
                btnDelMode.Enabled = true;
            }

            // Both SetMode_NotSel and DelMode clear the layout highlight. SetMode_Sel keeps the
            // highlight built by CreateSelectGroup so that areas can be assigned to that group.
            switch (mode)
            {
                case RunModeList.SetMode_NotSel:
                    uctLayoutArea1.ClearSelectGroup();
                    uctLayoutArea1.SetMode = uctLayoutArea.SetModeList.None;
                    break;

                case RunModeList.SetMode_Sel:
                    uctLayoutArea1.SetMode = uctLayoutArea.SetModeList.SetGroup;
                    break;

                default:
                    uctLayoutArea1.ClearSelectGroup();
                    uctLayoutArea1.SetMode = uctLayoutArea.SetModeList.DelGroup;
                    break;
            }
        }

        #region Event Processing

        private void initFormSetting()
        {
            uctLayoutArea1.SetGroupCompleteEvent += SetGroupComplete;
            uctLayoutArea1.SetGroupSelectEvent += SetGroupSelect;

            uctSelAe200.OnItemSelecting += uctSelCC_OnItemSelecting;
            uctSelAeSubNo.OnItemSelecting += uctSelCC_OnItemSelecting;

            uctSelNo.OnItemSelecting += uctSelNo_OnItemSelecting;

            // The AE-200 selector gets one item, ID 0, with the main CC label.
            List<uctSelectNo.SelectionItem> subCcItems = new List<uctSelectNo.SelectionItem>()
            {
                new uctSelectNo.SelectionItem(ID: 0, Text: StringCreator.CreateMainCCDisplay())

            };

            uctSelAe200.Initialize(subCcItems.ToArray());
        }

        // AE-200サブセレクト関連内部パラメータ
        private int selectedAeSubNo
        {
            // Sub-number selections come first in the concatenation, so they win over the AE-200
            // selection. If neither selector has a selection, First throws
            // InvalidOperationException.
            get => uctSelAeSubNo.GetSelected().Concat(uctSelAe200.GetSelected()).First();
            set
            {
                // The same number goes to both selectors. For example 0 matches the AE-200 item's
                // ID 0, while 1 to SubCCNoMax match the sub-CC items.
                uctSelAe200.SetSelected(value);
                uctSelAeSubNo.SetSelected(value);
            }
        }

        // AE-200セレクトコンボ初期化
        private void initializeAeSubnoSelector(bool showAE200, IEnumerable<int> showSubCCs)
        {
            // With SubCCNoMax 3, the sub selector gets items with IDs 1, 2 and 3.
            uctSelAe200.Visible = showAE200;
            List<uctSelectNo.SelectionItem> subcc = new List<uctSelectNo.SelectionItem>();
            foreach (var ccno in showSubCCs)
            {
                subcc.Add(new uctSelectNo.SelectionItem(ID: ccno, Text: StringCreator.CreateSubCCDisplay(ccno)));
            }
            // Once the items are loaded, the first entry of GetAllAeSubNoList becomes the
            // selection. That list must not be empty, or indexing [0] throws.
            uctSelAeSubNo.Initialize(subcc.ToArray());

            // 初期値を設定
            selectedAeSubNo = formData.GetAllAeSubNoList().ToArray()[0];

            // These checkers are lambdas, so formData and the current CC selection are read each
            // time the selectors ask, not fixed when they are set.
            uctSelAeSubNo.SetEnableChecker(
                (int no) => formData.IsEnableAeSubNo(no));
            uctSelNo.SetEnableChecker(
                (int no) => formData.IsEnableGroup(getSelectedCcNo(), no));
        }

        // コントロール表示の可否
        private void showControls(bool visible)
        {
            //設定系コントロールを使用不可にする。
            SettingVisible = visible;  //構内図数が0の場合は、設定系を表示しない＝設定系を使用不可にする。
        }

        // 設定完了
        private void SetGroupComplete()
        {
            // Called by the layout control when an assignment finishes. It clears the group name
            // and number so the next assignment starts from no selection.
            lblGroupName.Text = "";
            uctSelNo.SetSelected((int?)null);
            uctSelNo.updateLabelProperties();

            updateRunMode(RunModeList.SetMode_NotSel);
        }

        // 団体選択
        private void SetGroupSelect(CcID_form ccNo, int grpNo)
        {
            if (runMode == RunModeList.SetMode_NotSel)
            {
                // The clicked area's CC number is compared against the CC now being edited. Areas
                // of another CC still switch the mode but leave the selectors unchanged.
                bool isSelectingCc = (getSelectingCc().CcNo == ccNo.CcNo);   //設定中CC

                // 設定中の団体と現在のセレクトが異なる場合は、
                // 団体No及びCC_NOを更新する。
                if (isSelectingCc && formData.GetAllAeSubNoList().Contains(ccNo.CcSubNo))
                {
                    // The selectors are moved only when the clicked area belongs to a different
                    // sub number, and the group labels are then refreshed for that sub number.
                    if (!ccNo.Equals(getSelectedCcNo()))
                    {
                        selectedAeSubNo = ccNo.CcSubNo;
                        uctSelNo.updateLabelProperties();
                    }
                    lblGroupName.Text = formData.GetGroupName(getSelectedCcNo(), grpNo);
                    uctSelNo.SetSelected(grpNo);
                }

                // Any click made in SetMode_NotSel enters SetMode_Sel, even if the area did not
                // belong to the CC being edited.
                updateRunMode(RunModeList.SetMode_Sel);
            }
            else
            {
                // In SetMode_Sel or DelMode a click only refreshes the group labels, which can
                // reflect assignments just made.
                uctSelNo.updateLabelProperties();
            }
        }

        /// <summary>
        /// With no sub-CCs the selecting CC is used as it is. Otherwise its CC number is paired
        /// with the sub number picked in the selectors.
        /// </summary>
        private CcID_form getSelectedCcNo()
            => formData.SubCCNoMax == 0
                ? getSelectingCc()
                : new CcID_form(getSelectingCc().CcNo, selectedAeSubNo)
                ;

        private void btnSetMode_Click(object sender, EventArgs e)
        {            
           updateRunMode(RunModeList.SetMode_NotSel);
        }

        private void btnDelMode_Click(object sender, EventArgs e)
        {            
            updateRunMode(RunModeList.DelMode);
        }

        private void chkUseGrid_CheckedChanged(object sender, EventArgs e)
        {
            uctLayoutArea1.IsSetGrid = chkUseGrid.Checked;
        }

        // 構内図IDのドロップダウン
        private void cmbSelLevel_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (isInit)
            {
                return;
            }

            // SelectedValue holds the integer Value column, meaning the floor number, not the row
            // index.
            levelData = formData.GetLCDFloorInfo((int)cmbSelLevel.SelectedValue);
            uctLayoutArea1.UpdateDisplay(levelData);
            uctLayoutArea1.ResetScrollPosition();
        }

        // CC No のセレクター
        private void uctSelCC_OnItemSelecting(object sender, ItemSelectingEventArgs e)
        {
            //新たに選択されたCCを記憶する。
            selectedAeSubNo = e.SelectedNo;

            //uctSelNoの表示を更新
            uctSelNo.updateLabelProperties();
        }

        // 団体No のセレクター
        private void uctSelNo_OnItemSelecting(object sender, ItemSelectingEventArgs e)
        {
            // The same CC-and-group pair is used both for the name and for highlighting the
            // group's areas, so the two stay in step.
            lblGroupName.Text = formData.GetGroupName(getSelectedCcNo(), e.SelectedNo);

            // この団体に属するエリアをハイライト
            uctLayoutArea1.CreateSelectGroup(getSelectedCcNo(), e.SelectedNo);

            // モード変更
            updateRunMode(RunModeList.SetMode_Sel);
        }
        #endregion Event Processing
    }

}
