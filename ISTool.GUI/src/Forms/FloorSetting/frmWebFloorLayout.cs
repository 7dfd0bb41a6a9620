/*
 * Lets the user place the groups of a managing CC on the layout of one floor and delete them,
 * working on a WebFloorData copy of the model. loadData builds that copy, and dispData then fills
 * the CC and floor combo boxes and selects the first CC and the top floor. A floor change redraws
 * uctLayoutArea1 from that floor's data. Picking a number in uctSelNo, or clicking a group in the
 * layout, moves runMode to SetMode_Sel, and the layout's completion event returns it to
 * SetMode_NotSel. checkInputErr collects the floors in error, and decideData removes their groups
 * before saving to the model.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using ISTool.GUI.Utility;
using ISTool.GUI.FormData;
using ISTool.GUI.Forms;
using ISTool.GUI.Controller;
using ISTool.GUI.Resources;
using ISTool.GUI.Forms.Controls;

namespace ISTool.GUI.Forms.FloorSetting
{
    public partial class frmWebFloorLayout : uctBase
    {
        /// <summary>
        /// Model passed to loadData; kept alongside formData, which is built from its DataModel.
        /// </summary>
        ctlModel modelData;
        /// <summary>
        /// Working data that every handler reads and edits. It reaches the model only through
        /// SaveToModel in decideData.
        /// </summary>
        WebFloorData formData;
        /// <summary>
        /// Floor info for the floor selected in cmbSelLevel; replaced on each floor change and
        /// passed to the layout area.
        /// </summary>
        FloorInfo levelData;

        #region プロパティ

        /// <summary>
        /// Edit states that updateRunMode switches between; they decide which controls are enabled
        /// and the layout area's SetMode.
        /// </summary>
        private enum RunModeList
        {
            SetMode_NotSel = 0,
            SetMode_Sel,
            DelMode,
        }

        private RunModeList runMode;
        /// <summary>
        /// True while dispData rebinds the combo boxes. Setting DataSource and SelectedIndex raises
        /// SelectedIndexChanged, and the handlers return early while this is set.
        /// </summary>
        bool isInit;
        /// <summary>
        /// Filled by checkInputErr through IsErrFloor and read by decideData, so decideData depends
        /// on the check having run first.
        /// </summary>
        List<int> errFloorNoList;
        #endregion
        #region コンストラクタ - frmWebFloorLayout()
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public frmWebFloorLayout()
        {
            InitializeComponent();
            // Runs after InitializeComponent because it subscribes to events of controls that
            // InitializeComponent creates.
            initFormSetting();
        }
        #endregion

        /// <summary>
        /// 最初に呼ばれるメソッド
        /// </summary>
        /// <param name="model">コントロールモデル</param>
        protected override void loadData(ctlModel model)
        {
            modelData = model;
            // Every later call works on this object, so dispData must not run before loadData.
            formData = new WebFloorData(model.DataModel);
        }

        protected override ComboBoxData[] getSelectableCcs(ctlModel model)
        {
            return model.EnumerateParentCCs();
        }

        protected override void dispData(CcID_form ccNo)
        {
            
            //フォームデータにモデルデータを読込む
            formData.LoadFromModel(ccNo, true);

            //床なしか？
            if (formData.FloorNum == 0)
            {
                //床なし
                showControls(false);
                NoteString = StringResource.Resources_Msg.Msg_FloorSetting_Floor_Nothing;
                return;
            }
            else
            {
                //床あり
                showControls(true);
                NoteString = "";
            }

            // Cleared because no group is selected when the data is reloaded.
            lblGroupName.Text = "";

            //初期化中のフラグ
            isInit = true;
            #region CC選択リストボックスの作成
            //初期化(値メンバー：CCタイプ・番号等、表示メンバー：空調機　10系統等)
            DataTable dt = new DataTable();
            // The Value column holds the CcID_form itself, so SelectedValue can be cast straight
            // back to CcID_form elsewhere.
            dt.Columns.Add("Value", typeof(CcID_form));
            dt.Columns.Add("Text", typeof(string));

            DataTable dattb2;
            foreach (CcID_form cid in formData.GetMngCcList())
            {
                dt.Rows.Add(new object[] { cid, cid.ToString() });
            }

            cmbSelCC.DataSource = dt;
            cmbSelCC.ValueMember = "Value";
            cmbSelCC.DisplayMember = "Text";
            // Left unselected here and set to index 0 after isInit is cleared, so that selection
            // raises a handled change.
            cmbSelCC.SelectedIndex = -1;

            // Each number's enabled state is checked against whatever CC is selected at the moment
            // the check runs, not the CC selected when the delegate was registered.
            uctSelNo.SetEnableChecker(delegate(int no)
            {
                return formData.IsEnableGroup((CcID_form)cmbSelCC.SelectedValue, no);
            });

            #endregion

            #region 床選択リストボックスの作成
            //初期化(値メンバー：床番号、表示メンバー：床番号　名称)
            dattb2 = new DataTable();
            dattb2.Columns.Add("Value", typeof(int));
            dattb2.Columns.Add("Text", typeof(string));

            // Rows run from the top floor down, so the list shows the highest floor first.
            for (int i = formData.FloorNum; i > 0; i--)
            {
                dattb2.Rows.Add(new object[] { i, (i.ToString() + "  " + formData.GetLevelName(i)) });
            }

            cmbSelLevel.DataSource = dattb2;
            cmbSelLevel.ValueMember = "Value";
            cmbSelLevel.DisplayMember = "Text";
            cmbSelLevel.SelectedIndex = -1;

            #endregion

            //初期化終了
            isInit = false;

            //CCをし、床Noはブランクにする。
            if (cmbSelCC.Items.Count > 0)
            {
                cmbSelCC.SelectedIndex = 0;
            }

            //未登録のNOを初期にする。
            uctSelNo.SetSelected(new List<int>());

            //一番上の床を初期にする。
            if (cmbSelLevel.Items.Count > 0)
            {
                // Floor rows were added from FloorNum down to 1, so index 0 is the highest floor; for
                // FloorNum = 3 the rows are 3, 2, 1 and index 0 selects floor 3. This also loads
                // the layout area through cmbSelLevel_SelectedIndexChanged.
                cmbSelLevel.SelectedIndex = 0;
            }

            
            //登録モードをオフ
            updateRunMode(RunModeList.SetMode_NotSel);

            // Reaches the layout area's grid setting through chkUseGrid_CheckedChanged, which runs
            // only if the value actually changes.
            chkUseGrid.Checked = true;
            //グループ選択を有効に
            SettingEnable = true;
        }

        protected override void decideData()
        {
            //データの出力
            formData.DelErrGroup(errFloorNoList);
            List<int> dummy;
            // The list that SaveToModel returns is not used here.
            formData.SaveToModel(getSelectingCc(), out dummy);
        }

        protected override bool checkInputErr()
        {
            // A floor in error leads to a confirm prompt. Returning true on Cancel stops the save,
            // while OK returns false and decideData goes on.
            if (formData.IsErrFloor(out errFloorNoList))
            {
                string err = StringResource.Resources_Msg.Msg_FloorSetting_Confirm_SetGroup + "\n"+
                        StringResource.Resources_Msg.Label_Level +
                        StringCreator.CreateErrNoList(errFloorNoList);
                if (DisplayMessage.ShowQueMsg(err) == DialogResult.Cancel)
                {
                    return true;
                }
            }

            return false;
        }

        protected override bool isDataChanged()
        {
            return formData.IsDataChanged();
        }

        #region 登録処理

        /// <summary>
        /// 登録モード用データ
        /// </summary>
        /// <param name="mode"></param>
        private void updateRunMode(RunModeList mode)
        {
            //モードに応じて色の表示をON/OFF
            runMode = mode;
            // Only one of the two colour labels is shown, matching the set or delete state.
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

            //モードに応じてコントロールの有効無効を切り替える
            if (mode == RunModeList.SetMode_Sel || mode == RunModeList.DelMode)
            {
                SettingEnable = false;

                //サイコロ操作無効
                cmbSelCC.Enabled = false;
                uctSelNo.Enabled = false;
                cmbSelLevel.Enabled = false;
                chkUseGrid.Enabled = false;

                if (mode == RunModeList.DelMode)
                {
                    btnSetMode.Enabled = true;
                    btnDelMode.Enabled = true;

                }
                else
                {
                    btnSetMode.Enabled = false;
                    btnDelMode.Enabled = false;
                }
            }
            else
            {
                SettingEnable = true;

                //サイコロ操作有効
                cmbSelCC.Enabled = true;
                uctSelNo.Enabled = true;
                cmbSelLevel.Enabled = true;
                chkUseGrid.Enabled = true;
                btnSetMode.Enabled = true;
                btnDelMode.Enabled = true;
            }
            // Idle and delete modes drop any pending selection. SetMode_Sel keeps the group that
            // CreateSelectGroup or a layout click set up.
            if (mode == RunModeList.SetMode_NotSel)
            {
                uctLayoutArea1.ClearSelectGroup();
                uctLayoutArea1.SetMode = uctLayoutArea.SetModeList.None;
            }
            else if (mode == RunModeList.DelMode)
            {
                uctLayoutArea1.ClearSelectGroup();
                uctLayoutArea1.SetMode = uctLayoutArea.SetModeList.DelGroup;
            }
            else
            {
                uctLayoutArea1.SetMode = uctLayoutArea.SetModeList.SetGroup;
            }
        }

        #endregion

        #region コントロールイベント

        private void initFormSetting()
        {
            // The layout area reports finished placements and clicked groups through these events.
            uctLayoutArea1.SetGroupCompleteEvent += SetGroupComplete;
            uctLayoutArea1.SetGroupSelectEvent += SetGroupSelect;
            uctSelNo.OnItemSelecting += new EventHandler<ISTool.GUI.Forms.Controls.ItemSelectingEventArgs>(uctSelNo_OnItemSelecting);
        }

        /// <summary>
        /// 床エリア表示切り替え
        /// </summary>
        /// <param name="visible"></param>
        private void showControls(bool visible)
        {
            //床エリアの非表示
            SettingVisible = visible;
        }

        /// <summary>
        /// グループ設定
        /// </summary>
        private void SetGroupComplete()
        {
            lblGroupName.Text = "";
            // The null cast picks the single-number overload to clear the selection; labels are
            // then refreshed and the form goes back to idle.
            uctSelNo.SetSelected((int?)null);
            uctSelNo.updateLabelProperties();
            updateRunMode(RunModeList.SetMode_NotSel);
        }

        /// <summary>
        /// グループ選択
        /// </summary>
        /// <param name="grpNo"></param>
        private void SetGroupSelect(CcID_form ccNo, int grpNo)
        {
            // A clicked group only starts a selection from idle; in other modes the number labels
            // are just refreshed.
            if (runMode == RunModeList.SetMode_NotSel)
            {
                //管理CC・系統No更新
                if (formData.IsMngCc(ccNo))
                {
                    cmbSelCC.SelectedValue = ccNo;
                    lblGroupName.Text = formData.GetGroupName((CcID_form)cmbSelCC.SelectedValue, grpNo);
                    uctSelNo.SetSelected(grpNo);
                }

                //モードを選択モードにする。
                updateRunMode(RunModeList.SetMode_Sel);
            }
            else
            {
                uctSelNo.updateLabelProperties();
            }
        }

        /// <summary>
        /// 登録ボタン
        /// </summary>
        private void btnSetMode_Click(object sender, EventArgs e)
        {
            updateRunMode(RunModeList.SetMode_NotSel);
        }

        /// <summary>
        /// 削除ボタン
        /// </summary>
        private void btnDelMode_Click(object sender, EventArgs e)
        {
            updateRunMode(RunModeList.DelMode);
        }

        /// <summary>
        /// グリッド使用切り替え
        /// </summary>
        private void chkUseGrid_CheckedChanged(object sender, EventArgs e)
        {
            uctLayoutArea1.IsSetGrid = chkUseGrid.Checked;
        }

        /// <summary>
        /// CC変更  
        /// </summary>
        private void cmbSelCC_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Skipped during dispData's rebinding; otherwise refreshes number labels so their
            // enabled state follows the new CC.
            if (isInit) return;
            uctSelNo.updateLabelProperties();
        }

        /// <summary>
        /// 床変更
        /// </summary>
        private void cmbSelLevel_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (isInit) return;
            // Safe cast because the Value column of dattb2 holds int floor numbers.
            int selLevel = (int)cmbSelLevel.SelectedValue;
            levelData = formData.GetWebFloorInfo(selLevel);

            uctLayoutArea1.UpdateDisplay(levelData);
            // Scrolling is reset so each newly shown floor starts from the same position.
            uctLayoutArea1.ResetScrollPosition();
        }

        private void uctSelNo_OnItemSelecting(object sender, Controls.ItemSelectingEventArgs e)
        {
            CcID_form cc = (CcID_form)cmbSelCC.SelectedValue;
            int grp = e.SelectedNo;
            lblGroupName.Text = formData.GetGroupName(cc, grp);
            // Starts a placement for this CC and number in the layout area; the mode change then
            // locks the other controls until it completes.
            uctLayoutArea1.CreateSelectGroup(cc, grp);
            updateRunMode(RunModeList.SetMode_Sel);

        }

        #endregion

    }
}
