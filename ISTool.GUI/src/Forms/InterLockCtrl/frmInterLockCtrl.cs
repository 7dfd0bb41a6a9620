/*
 * Edits a fixed list of 200 interlock control rows plus one run/stop choice, all held in an
 * InterLockCtrlData that loadData builds from the model. loadData must run before dispData or any
 * button handler, since each of them reads m_frmData. At runtime the list panel holds one
 * uctInterLockCtrl per row number. dispData pushes the form data to every row, and updateFormdata
 * pulls each row's edits back before a change check, save, insert or delete. One row is always
 * kept selected in m_selectCtrl, and copy, paste, insert, delete and delete-all act on that row's
 * number.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using System.ComponentModel;
using ISTool.GUI.Resources;
using ISTool.GUI.FormData;
using ISTool.GUI.Controller;
using ISTool.GUI.Forms.Controls;

namespace ISTool.GUI.Forms.InterLockCtrl
{
    /// <summary>
    /// インターロック制御設定画面用Window Forms
    /// </summary>
    public class frmInterLockCtrl : uctBase
    {
        #region Constructor
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public frmInterLockCtrl()
            : base()
        {
            // InitializeComponent must come first because it creates flpInterLockCtrl, which
            // initFormSetting fills with rows.
            this.InitializeComponent();
            this.initFormSetting();
        }
        #endregion

        #region Field
        /// <summary>FormData</summary>
        private InterLockCtrlData m_frmData;
        #endregion

        #region Override(uctBase)
        /// <summary>
        /// ファイル変更時に実行するデータのリロード処理
        /// </summary>
        protected override void loadData(ctlModel model)
        {
            // Replaced on each file change; every other member works on this object, not on the
            // model directly.
            this.m_frmData = new InterLockCtrlData(model.DataModel);
        }
        #endregion

        #region Components
        /// <summary>必要なデザイナー変数</summary>
        private IContainer components = null;

        private FlowLayoutPanel_DoubleBuffered flpInterLockCtrl;

        private Label lblActiveTitle;
        private Label lblPrevTitle;
        private Label lblOrgTitle;
        private Label lblConTitle;
        private Panel pnlTitle;
        private Label lblMoveTitle;
        private Panel pnlSelCtrl;
        private RadioButton rdoStop;
        private RadioButton rdoExecute;
        private Label lblSelCtrl;
        private Button btnDelete;
        private Button btnInsert;
        private Button btnCopy;
        private Button btnAllDelete;
        private Button btnSetting;
        private Button btnPaste;

        /// <summary>画面初期化設定</summary>
        private void initFormSetting()
        {
            // Rows are created only at runtime, so the designer works on the bare layout.
            if (LicenseManager.UsageMode == LicenseUsageMode.Runtime)
            {
                this.flpInterLockCtrl.Controls.Clear();
                // Rows are numbered 1 to 200, added in order, so panel index 0 is row 1;
                // btnInsert_Click checks row 200 as the last one.
                for (int i = 1; i <= 200; i++)
                {
                    var ctl = new uctInterLockCtrl(i);
                    ctl.TabStop = false;
                    ctl.Selected = false;
                    this.flpInterLockCtrl.Controls.Add(ctl);
                    // A flow break after each row puts one row on each line of the panel.
                    this.flpInterLockCtrl.SetFlowBreak(ctl, true);
                    // Every row click goes to selInterLockDetail: the first click selects the row,
                    // a click on the already selected row opens the detail dialog.
                    ctl.InterLockClickEvent += (uctInterLockCtrl target) =>
                    {
                        this.selInterLockDetail(target);
                    };
                }
            }
            
            // The handler skips the refresh while the screen is hidden.
            AppSettings.AppSettingChangedEvent += AppSettings_AppSettingChangedEvent;

            // One dialog instance is reused for every row.
            this.InterLockDetailDlg = new dlgInterLockDetail();
        }

        /// <summary>共通設定更新時の処理</summary>
        private void AppSettings_AppSettingChangedEvent()
        {
            if (!this.Visible)
                return;

            // Edits are pulled in before the redraw so they are not lost; showFormdata also moves
            // the selection back to row 1.
            this.updateFormdata();
            this.showFormdata();
        }

        /// <summary>コピー貼付ボタンの表示状態を更新する</summary>
        private void updDisplayButton()
        {
            // Copy is enabled only if the selected row has a setting, paste only if the form data
            // holds copied data; m_selectCtrl must already be set.
            this.btnCopy.Enabled = this.m_selectCtrl.IsExistSetting;
            this.btnPaste.Enabled = this.m_frmData.IsExistCopy;
        }

        /// <summary>インターロック詳細設定画面</summary>
        private dlgInterLockDetail InterLockDetailDlg;
        /// <summary>選択中のコントロールNo(基本的に選択中コントロールは存在するため非nullとする)</summary>
        private uctInterLockCtrl m_selectCtrl;
        #endregion

        #region Override(uctBase)
        /// <summary>
        /// 画面表示時の処理
        /// </summary>
        protected override void dispData(CcID_form no)
        {
            this.m_frmData.LoadFromModel((CcModel.CcID)no);

            this.showFormdata();
            this.updDisplayButton();
            // After the redraw the list scrolls back to the top.
            this.flpInterLockCtrl.ResetScrollPosition();
        }

        /// <summary>
        /// 入力エラーチェック
        /// </summary>
        /// <returns>入力状態</returns>
        protected override bool checkInputErr()
        {
            // No input check is made on this screen; the result is always false.
            return false;
        }

        /// <summary>
        /// データ有無チェック
        /// </summary>
        /// <returns>true:有　false:無</returns>
        protected override bool isDataChanged()
        {
            // Unsaved edits still sit in the row controls, so they are gathered before the
            // comparison.
            this.updateFormdata();
            return this.m_frmData.IsDataChanged();
        }

        /// <summary>
        /// 編集データ確定
        /// </summary>
        protected override void decideData()
        {
            // 入力値チェック済みは変換してモデルオブジェクトに戻す
            this.updateFormdata();
            // Runs after updateFormdata so the model receives what is on screen.
            this.m_frmData.SaveToModel();
        }

        /// <summary>
        /// ファイル変更時の処理
        /// </summary>
        public override void ChangeCCSelect(CcID_form prevCC, CcID_form nextCC)
        {
            // Clears the copy buffer on every selection change, so IsExistCopy is false and paste
            // stays disabled until a new copy.
            this.m_frmData.ClearCopyData();
        }
        #endregion

        #region Control Event
        /// <summary>画面Loadイベント</summary>
        private void frmInterLockCtrl_Load(object sender, EventArgs e)
        {
            this.flpInterLockCtrl.ResetScrollPosition();
        }

        /// <summary>すべて削除がクリックされた時の処理</summary>
        private void btnAllDelete_Click(object sender, EventArgs e)
        {
            // Cancel leaves all data and the selection untouched.
            if (DisplayMessage.ShowQueMsg(StringResource.Resources_Msg.Msg_InterlockCtrl_Confirm_AllDelete) == DialogResult.Cancel)
                return;

            this.m_frmData.ClearData();
            this.updateListDisplay();

            if (this.m_selectCtrl != null)
                this.m_selectCtrl.Selected = false;

            // The selection returns to row 1 after everything is cleared.
            this.m_selectCtrl = (uctInterLockCtrl)this.flpInterLockCtrl.Controls[0];
            this.m_selectCtrl.Selected = true;

            this.updDisplayButton();
        }

        /// <summary>コピーがクリックされた時の処理</summary>
        private void btnCopy_Click(object sender, EventArgs e)
        {
            // The selected row's edits are written to the form data first, so the copy holds what
            // is shown.
            this.m_selectCtrl.UpdateFormdata();
            this.m_frmData.CopyData(this.m_selectCtrl.CtrlNo);

            this.updDisplayButton();
        }

        /// <summary>貼付がクリックされた時の処理</summary>
        private void btnPaste_Click(object sender, EventArgs e)
        {
            if (DisplayMessage.ShowQueMsg(StringResource.Resources_Msg.Msg_InterlockCtrl_Confirm_Paste) == DialogResult.Cancel)
                return;

            // Only the selected row is redrawn after the paste.
            this.m_frmData.PasteData(this.m_selectCtrl.CtrlNo);
            this.m_selectCtrl.UpdateDisplay(this.m_frmData.GetInterLockCtrlInfo(this.m_selectCtrl.CtrlNo));

            this.updDisplayButton();
        }

        /// <summary>挿入がクリックされた時の処理</summary>
        private void btnInsert_Click(object sender, EventArgs e)
        {
            //行200に有効なデータがあるときは挿入できない
            if (this.m_frmData.GetInterLockCtrlInfo(200).IsExistSetting)
            {
                DisplayMessage.ShowWngMsg(StringResource.Resources_Msg.Msg_InterlockCtrl_Warn_LastExist);
                return;
            }

            // All rows' edits are gathered before the insert, so unsaved input is part of the data
            // that is rearranged.
            this.updateFormdata();

            this.m_frmData.InsertData(this.m_selectCtrl.CtrlNo);
            // The whole list is redrawn because the insert can change rows other than the selected
            // one.
            this.updateListDisplay();

            this.updDisplayButton();
        }

        /// <summary>削除がクリックされた時の処理</summary>
        private void btnDelete_Click(object sender, EventArgs e)
        {
            if (DisplayMessage.ShowQueMsg(StringResource.Resources_Msg.Msg_InterlockCtrl_Confirm_Delete) == DialogResult.Cancel)
                return;

            // The second question defaults to No; Yes sets stuffflag, which is passed to
            // DeleteData.
            var stuffflag = DisplayMessage.ShowQueMsg(StringResource.Resources_Msg.Msg_InterlockCtrl_Confirm_Stuff,
                                                      MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2)
                          == DialogResult.Yes;

            this.updateFormdata();

            this.m_frmData.DeleteData(this.m_selectCtrl.CtrlNo, stuffflag);
            // The whole list is redrawn because the delete can change rows other than the selected
            // one.
            this.updateListDisplay();

            this.updDisplayButton();
        }

        /// <summary>設定がクリックされた時の処理</summary>
        private void btnSetting_Click(object sender, EventArgs e)
        {
            this.selInterLockDetail(this.m_selectCtrl);
        }
        #endregion

        #region Private method

        /// <summary>
        /// FormData表示
        /// </summary>
        private void showFormdata()
        {
            // The two radio buttons are always set to opposite states from one flag.
            this.rdoExecute.Checked = this.m_frmData.IsRunCtrl;
            this.rdoStop.Checked = !this.m_frmData.IsRunCtrl;

            //データ表示更新
            this.updateListDisplay();

            if (this.m_selectCtrl != null)
                this.m_selectCtrl.Selected = false;

            // The selection is reset to row 1, which also makes m_selectCtrl non-null for the
            // button handlers.
            this.m_selectCtrl = (uctInterLockCtrl)this.flpInterLockCtrl.Controls[0];
            this.m_selectCtrl.Selected = true;
        }

        /// <summary>
        /// FormData反映
        /// </summary>
        private void updateListDisplay()
        {
            // Layout is suspended while up to 200 rows are updated.
            this.SuspendLayout();

            foreach (Control ctl in this.flpInterLockCtrl.Controls)
            {
                var currCtrl = ctl as uctInterLockCtrl;

                if (currCtrl != null)
                {
                    // Each row fetches its own data by its CtrlNo.
                    currCtrl.UpdateDisplay(this.m_frmData.GetInterLockCtrlInfo(currCtrl.CtrlNo));
                }
            }

            // ハンドルが作成される前にフロー位置変更するとスクロールが動いて
            // 期待する表示領域（最終行）になってしまうので制御する
            if (this.IsHandleCreated == false)
            {
                this.flpInterLockCtrl.ScrollControlIntoView(this.flpInterLockCtrl.Controls.OfType<uctInterLockCtrl>().Last());
            }

            this.ResumeLayout();
        }

        /// <summary>
        /// FormData反映
        /// </summary>
        private void updateFormdata()
        {
            //制御
            this.m_frmData.IsRunCtrl = this.rdoExecute.Checked;

            //テーブルの設定
            foreach (Control ctl in this.flpInterLockCtrl.Controls)
            {
                var currCtrl = ctl as uctInterLockCtrl;

                if (currCtrl != null)
                {
                    // Each row writes its inputs back into the form data.
                    currCtrl.UpdateFormdata();
                }
            }
        }

        /// <summary>
        /// インターロック詳細設定画面 呼び出し
        /// </summary>
        private void selInterLockDetail(uctInterLockCtrl ctl)
        {
            // 未選択状態は選択状態にする
            if (ctl.Selected == false)
            {
                if (this.m_selectCtrl != null)
                    this.m_selectCtrl.Selected = false;

                ctl.Selected = true;
                this.m_selectCtrl = ctl;
            }
            // 選択状態であれば編集を行う
            else
            {
                // The row's edits go into the form data before the dialog opens, so the dialog
                // starts from the screen values.
                ctl.UpdateFormdata();

                var ctrlInfo = this.m_frmData.GetInterLockCtrlInfo(ctl.CtrlNo);
                // The dialog works on the same info object, and on OK the row is redrawn from it.
                this.InterLockDetailDlg.FormData = ctrlInfo;

                var result = this.InterLockDetailDlg.ShowDialog(this);

                //キャンセルは処理を抜ける
                if (result == DialogResult.Cancel)
                {
                    // On Cancel the row display and the button states are left as they were.
                    return;
                }

                ctl.UpdateDisplay(ctrlInfo);
            }

            // Reached after a new selection or after an OK in the dialog.
            this.updDisplayButton();
        }
        #endregion

        #region Component Designer generated code
        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new Container();
            ComponentResourceManager resources = new ComponentResourceManager(typeof(frmInterLockCtrl));
            this.flpInterLockCtrl = new FlowLayoutPanel_DoubleBuffered(this.components);
            this.lblActiveTitle = new Label();
            this.lblOrgTitle = new Label();
            this.lblPrevTitle = new Label();
            this.lblConTitle = new Label();
            this.pnlTitle = new Panel();
            this.lblMoveTitle = new Label();
            this.pnlSelCtrl = new Panel();
            this.rdoStop = new RadioButton();
            this.rdoExecute = new RadioButton();
            this.lblSelCtrl = new Label();
            this.btnCopy = new Button();
            this.btnInsert = new Button();
            this.btnDelete = new Button();
            this.btnPaste = new Button();
            this.btnSetting = new Button();
            this.btnAllDelete = new Button();
            this.pnlContents.SuspendLayout();
            this.pnlTitle.SuspendLayout();
            this.pnlSelCtrl.SuspendLayout();
            this.SuspendLayout();
            //
            // pnlContents
            //
            this.pnlContents.Controls.Add(this.btnAllDelete);
            this.pnlContents.Controls.Add(this.btnSetting);
            this.pnlContents.Controls.Add(this.btnPaste);
            this.pnlContents.Controls.Add(this.btnDelete);
            this.pnlContents.Controls.Add(this.btnInsert);
            this.pnlContents.Controls.Add(this.btnCopy);
            this.pnlContents.Controls.Add(this.pnlSelCtrl);
            this.pnlContents.Controls.Add(this.lblSelCtrl);
            this.pnlContents.Controls.Add(this.pnlTitle);
            this.pnlContents.Controls.Add(this.flpInterLockCtrl);
            resources.ApplyResources(this.pnlContents, "pnlContents");
            //
            // btnDecision
            //
            resources.ApplyResources(this.btnDecision, "btnDecision");
            //
            // btnReturn
            //
            resources.ApplyResources(this.btnReturn, "btnReturn");
            //
            // lblSetTitle
            //
            resources.ApplyResources(this.lblSetTitle, "lblSetTitle");
            //
            // btnAcquisition
            //
            resources.ApplyResources(this.btnAcquisition, "btnAcquisition");
            //
            // flpInterLockCtrl
            //
            resources.ApplyResources(this.flpInterLockCtrl, "flpInterLockCtrl");
            this.flpInterLockCtrl.BorderStyle = BorderStyle.FixedSingle;
            this.flpInterLockCtrl.Name = "flpInterLockCtrl";
            //
            // lblActiveTitle
            //
            resources.ApplyResources(this.lblActiveTitle, "lblActiveTitle");
            this.lblActiveTitle.Name = "lblActiveTitle";
            //
            // lblOrgTitle
            //
            resources.ApplyResources(this.lblOrgTitle, "lblOrgTitle");
            this.lblOrgTitle.Name = "lblOrgTitle";
            //
            // lblPrevTitle
            //
            resources.ApplyResources(this.lblPrevTitle, "lblPrevTitle");
            this.lblPrevTitle.Name = "lblPrevTitle";
            //
            // lblConTitle
            //
            resources.ApplyResources(this.lblConTitle, "lblConTitle");
            this.lblConTitle.Name = "lblConTitle";
            //
            // pnlTitle
            //
            this.pnlTitle.Controls.Add(this.lblMoveTitle);
            this.pnlTitle.Controls.Add(this.lblActiveTitle);
            this.pnlTitle.Controls.Add(this.lblConTitle);
            this.pnlTitle.Controls.Add(this.lblOrgTitle);
            this.pnlTitle.Controls.Add(this.lblPrevTitle);
            resources.ApplyResources(this.pnlTitle, "pnlTitle");
            this.pnlTitle.Name = "pnlTitle";
            //
            // lblMoveTitle
            //
            resources.ApplyResources(this.lblMoveTitle, "lblMoveTitle");
            this.lblMoveTitle.Name = "lblMoveTitle";
            //
            // pnlSelCtrl
            //
            this.pnlSelCtrl.Controls.Add(this.rdoStop);
            this.pnlSelCtrl.Controls.Add(this.rdoExecute);
            resources.ApplyResources(this.pnlSelCtrl, "pnlSelCtrl");
            this.pnlSelCtrl.Name = "pnlSelCtrl";
            //
            // rdoStop
            //
            resources.ApplyResources(this.rdoStop, "rdoStop");
            this.rdoStop.Name = "rdoStop";
            this.rdoStop.UseVisualStyleBackColor = true;
            //
            // rdoExecute
            //
            resources.ApplyResources(this.rdoExecute, "rdoExecute");
            this.rdoExecute.Name = "rdoExecute";
            this.rdoExecute.UseVisualStyleBackColor = true;
            //
            // lblSelCtrl
            //
            resources.ApplyResources(this.lblSelCtrl, "lblSelCtrl");
            this.lblSelCtrl.Name = "lblSelCtrl";
            //
            // btnCopy
            //
            resources.ApplyResources(this.btnCopy, "btnCopy");
            this.btnCopy.Name = "btnCopy";
            this.btnCopy.UseVisualStyleBackColor = true;
            this.btnCopy.Click += new EventHandler(this.btnCopy_Click);
            //
            // btnInsert
            //
            resources.ApplyResources(this.btnInsert, "btnInsert");
            this.btnInsert.Name = "btnInsert";
            this.btnInsert.UseVisualStyleBackColor = true;
            this.btnInsert.Click += new EventHandler(this.btnInsert_Click);
            //
            // btnDelete
            //
            resources.ApplyResources(this.btnDelete, "btnDelete");
            this.btnDelete.Name = "btnDelete";
            this.btnDelete.UseVisualStyleBackColor = true;
            this.btnDelete.Click += new EventHandler(this.btnDelete_Click);
            //
            // btnPaste
            //
            resources.ApplyResources(this.btnPaste, "btnPaste");
            this.btnPaste.Name = "btnPaste";
            this.btnPaste.UseVisualStyleBackColor = true;
            this.btnPaste.Click += new EventHandler(this.btnPaste_Click);
            //
            // btnSetting
            //
            resources.ApplyResources(this.btnSetting, "btnSetting");
            this.btnSetting.Name = "btnSetting";
            this.btnSetting.UseVisualStyleBackColor = true;
            this.btnSetting.Click += new EventHandler(this.btnSetting_Click);
            //
            // btnAllDelete
            //
            resources.ApplyResources(this.btnAllDelete, "btnAllDelete");
            this.btnAllDelete.Name = "btnAllDelete";
            this.btnAllDelete.UseVisualStyleBackColor = true;
            this.btnAllDelete.Click += new EventHandler(this.btnAllDelete_Click);
            //
            // frmInterLockCtrl
            //
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = AutoScaleMode.Font;
            this.Name = "frmInterLockCtrl";
            this.Load += new EventHandler(this.frmInterLockCtrl_Load);
            this.pnlContents.ResumeLayout(false);
            this.pnlContents.PerformLayout();
            this.pnlTitle.ResumeLayout(false);
            this.pnlTitle.PerformLayout();
            this.pnlSelCtrl.ResumeLayout(false);
            this.pnlSelCtrl.PerformLayout();
            this.ResumeLayout(false);
        }
        #endregion

    }
}
