/*
 * Provides a base panel that subclasses fill with settings for one entry chosen from a selector
 * combo, plus confirm, revert and monitor buttons and a note label. A parent calls
 * UpdateDisplay(model), which stores the model, runs the loadData hook, fills the combo from
 * getSelectableCcs, silently selects the first entry and then calls the dispData hook inside
 * SuspendLayout/ResumeLayout. Subclasses supply behaviour by overriding isDataChanged,
 * checkInputErr, decideData, dispData and monitorData. Switching entries or reverting asks before
 * discarding unconfirmed edits. Confirming writes through decideData, redraws and raises the
 * change flags on the stored model.
 */
using System;
using System.ComponentModel;
using System.Dynamic;
using System.Windows.Forms;
using CcModel;
using ISTool.GUI.Controller;
using ISTool.GUI.FormData;
using ISTool.GUI.Resources;
using DialogResult = System.Windows.Forms.DialogResult;
using Message = System.Windows.Forms.Message;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// 集中コントローラモジュール毎の基底ユーザーコントロールクラス
    /// </summary>
    public class uctBase : UserControl
    {
        /// <summary>
        /// Backing fields for the designer properties; their initial values match the DefaultValue
        /// attributes, and each setter pushes the new value straight to the child controls.
        /// </summary>
        private bool m_selectorVisible = true;
        private bool m_settingVisible = true;
        private bool m_settingEnable = true;
        private string m_noteString = "";

        /// <summary>集中コントローラ切り替えコントロールの表示/非表示</summary>
        [Category("表示")]
        [Description("集中コントローラ切り替えコントロールの表示/非表示")]
        [DefaultValue(true)]
        public bool SelectorVisible
        {
            get => m_selectorVisible;
            set
            {
                // When false, UpdateDisplay also skips refilling the combo, so the items it
                // already held are left in place.
                m_selectorVisible = value;
                this.cmbSelSC.Visible = m_selectorVisible;
                this.lblSelSC.Visible = m_selectorVisible;
            }
        }

        /// <summary>設定内容表示領域、確定ボタン、元に戻すボタンの表示/非表示</summary>
        [Category("表示")]
        [Description("設定内容表示領域、確定ボタン、元に戻すボタンの表示/非表示")]
        [DefaultValue(true)]
        public bool SettingVisible
        {
            get => m_settingVisible;
            set
            {
                // Hiding the settings area also makes IsDataChanged report no change, so
                // IsDecision and the selector no longer prompt about unconfirmed edits.
                m_settingVisible = value;
                this.pnlContents.Visible = m_settingVisible;
                this.btnDecision.Visible = m_settingVisible;
                this.btnReturn.Visible = m_settingVisible;
            }
        }
        
        /// <summary>集中コントローラ切り替え、確定ボタン、元に戻すボタンの使用可/使用不可</summary>
        [Category("表示")]
        [Description("集中コントローラ切り替え、確定ボタン、元に戻すボタンの使用可/使用不可")]
        [DefaultValue(true)]
        public bool SettingEnable
        {
            get => m_settingEnable;
            set
            {
                // pnlContents is not disabled here, so inputs inside it stay usable while the
                // buttons and selector are disabled.
                m_settingEnable = value;
                this.cmbSelSC.Enabled = m_settingEnable;
                this.lblSelSC.Enabled = m_settingEnable;
                this.btnDecision.Enabled = m_settingEnable;
                this.btnReturn.Enabled = m_settingEnable;
            }
        }

        /// <summary>注釈ラベルの内容設定</summary>
        [Category("表示")]
        [Description("注釈ラベルの内容設定")]
        [DefaultValue("")]
        public string NoteString
        {
            get => m_noteString;
            set
            {
                // The label is hidden for both null and empty text; a null value is stored as
                // given and returned by the getter.
                m_noteString = value;
                lblNote.Text = m_noteString;
                lblNote.Visible = !String.IsNullOrEmpty(m_noteString);
            }
        }
        
        bool m_monitorVisible = false;
        /// <summary>モニタボタンの表示/非表示</summary>
        [Category("表示")]
        [Description("モニタボタンの表示/非表示")]
        [DefaultValue(false)]
        public bool MonitorVisible
        {
            get => m_monitorVisible;
            set
            {
                m_monitorVisible = value;
                this.btnAcquisition.Visible = m_monitorVisible;
            }
        }
        //---------------------------------------------------------------------
        // プロパティ
        //---------------------------------------------------------------------
        public virtual Button DefaultButton => btnDecision;
        /// <summary>
        /// btnDecision_Click reads this after a confirm: true, the base value, also sets the
        /// model's IsDataNotSend flag, while an override returning false sets only IsDataChanged.
        /// </summary>
        protected virtual bool NotSendUpdate => true;
        //---------------------------------------------------------------------
        // 公開メソッド
        //---------------------------------------------------------------------
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public uctBase()
        {
            // The property setters dereference the child controls, so they only work once this has
            // created them.
            InitializeComponent();
        }

        //---------------------------------------------------------------------
        /// <summary>
        /// データ変更確認
        /// </summary>
        /// <returns>変更有無(true:変更あり false:変更なし)</returns>
        /// <notes>UIコントロールからのイベント通知なしでUIコントロールの変更を確認する場合使用する</notes>
        public virtual bool IsDataChanged()
        {
            // With no settings area shown there is nothing to confirm, so the subclass hook is not
            // consulted.
            if (this.SettingVisible == false) return false;

            return isDataChanged();
        }
        //---------------------------------------------------------------------
        /// <summary>
        /// 確定未処理時の確認メッセージ
        /// </summary>
        /// <returns>処理結果(true:正常 false:異常)</returns>
        /// <notes>クローズ前に確認メッセージ表示するために使用</notes>
        public bool IsDecision()
        {
            // ret starts true when nothing changed; otherwise the user is asked, and OK returns
            // true (the caller may proceed and drop the edits) while Cancel returns false.
            var ret = !this.IsDataChanged();

            if (!ret) ret = showUnDecMsg();

            return ret;
        }
        //---------------------------------------------------------------------
        /// <summary>
        /// データ更新
        /// </summary>
        /// <param name="model">モデルデータ</param>
        /// <notes>親ユーザーコントロールの更新メソッドから呼び出され、集中コントローラ切り替えの初期化と選択したデータの初期状態を表示する。<br/>
        /// 親ユーザーコントロールから各子ユーザーコントロールが持つ更新メソッドを呼び出す際に表示切替を行わないように
        /// SuspendDrawメソッドとResumeDrawメソッドを実行するため、各子ユーザーコントロールの更新メソッドからdispDataメソッドは呼び出さない。</notes>
        public void UpdateDisplay(ctlModel model)
        {
            // Stored for btnDecision_Click, which sets flags on it, so a confirm needs
            // UpdateDisplay to have been called first.
            m_model = model;

            // Runs before the list is built and before dispData, so an override can prepare data
            // that both later steps rely on.
            loadData(model);

            if (m_selectorVisible)
            {
                // If clearing raises SelectedIndexChanged, the handler finds an empty list, gets
                // null and returns without prompting.
                this.cmbSelSC.Items.Clear();
                foreach (var cc in getSelectableCcs(model))
                {
                    this.cmbSelSC.Items.Add(cc);
                }
                if (this.cmbSelSC.Items.Count > 0)
                {
                    // The flag stops the handler from prompting or calling ChangeCCSelect for this
                    // programmatic selection; the display is drawn once by the call below.
                    m_ignoreEvent = true;
                    this.cmbSelSC.SelectedIndex = 0;
                    m_ignoreEvent = false;
                }
                // With an empty list this records null as the previous entry, and index 0 is kept
                // as the restore point.
                m_prevCc = getSelectingCc();
                m_prevCcIdx = 0;
            }
            else
            {
                this.lblSelSC.Visible = false;
                this.cmbSelSC.Visible = false;
            }

            // With no entries dispData receives null, so overrides must accept that.
            dispDataSuspendDraw(this.getSelectingCc());
        }
        protected void dispDataSuspendDraw(CcID_form no)
        {
            // Layout is deferred while dispData changes many controls and is applied once by
            // ResumeLayout.
            this.SuspendLayout();
            dispData(no);
            this.ResumeLayout();
        }
        //---------------------------------------------------------------------
        /// <summary>
        /// 現在の集中コントローラを返す
        /// </summary>
        /// <returns>集中コントローラを表すCc</returns>
        protected CcID_form getSelectingCc()
        {
            // Returns null when the list is empty; otherwise it returns the NoData of the selected
            // ComboBoxData entry.
            CcID_form value = null;
            if (this.cmbSelSC.Items.Count > 0)
                value = ((ComboBoxData) this.cmbSelSC.SelectedItem).NoData;
            return value;
        }
        
        /// <summary>
        /// The base lists every entry the model enumerates; overrides can narrow or reorder the
        /// choices.
        /// </summary>
        protected virtual ComboBoxData[] getSelectableCcs(ctlModel model)
        {
            return model.EnumerateCCs();
        }

        /// <summary>
        /// Hook run once per UpdateDisplay; the base does nothing.
        /// </summary>
        protected virtual void loadData(ctlModel model)
        {
        }
        /// <summary>
        /// 選択されたデータをユーザーコントロールに表示する
        /// </summary>
        /// <param name="no">集中コントローラ</param>
        protected virtual void dispData(CcID_form no)
        {
        }

        //---------------------------------------------------------------------
        /// <summary>
        /// ユーザーコントロール内に入力エラーがないかチェックする
        /// </summary>
        /// <returns>判定結果(true:入力エラーあり false:入力エラーなし)</returns>
        protected virtual bool checkInputErr()
        {
            // Returning true makes btnDecision_Click stop before any dialog is shown.
            return false;
        }

        //---------------------------------------------------------------------
        /// <summary>
        /// データ変更確認
        /// </summary>
        /// <returns>変更有無(true:変更あり false:変更なし)</returns>
        protected virtual bool isDataChanged()
        {
            return false;
        }

        //---------------------------------------------------------------------
        /// <summary>
        /// 変更データを集中コントローラに確定する
        /// </summary>
        protected virtual void decideData()
        {
        }
        
        //---------------------------------------------------------------------
        /// <summary>
        /// 探索データをモニタする
        /// </summary>
        protected virtual void monitorData()
        {
        }

        /// <summary>
        /// m_prevCc and m_prevCcIdx hold the last accepted selection so a cancelled switch can
        /// restore it; m_ignoreEvent blocks handler re-entry.
        /// </summary>
        CcID_form m_prevCc;
        int m_prevCcIdx;
        bool m_ignoreEvent;
        ctlModel m_model;
        //---------------------------------------------------------------------
        // 公開メソッド
        //---------------------------------------------------------------------
        /// <summary>
        /// ユーザーコントロールの生成
        /// </summary>
        public void Create()
        {
            // Forces the window handle to exist even if the control was never shown; the check
            // avoids creating it twice.
            if (!this.IsHandleCreated)
            {
                this.CreateControl();
            }
        }
        //---------------------------------------------------------------------
        /// <summary>
        /// ユーザーコントロールの破棄
        /// </summary>
        public void Destroy()
        {
            // Only the window handle is released; the object stays usable and Create can build a
            // new handle.
            this.DestroyHandle();
        }
        //---------------------------------------------------------------------
        /// <summary>
        /// ユーザーコントロールの初期化前処理
        /// </summary>
        public virtual void Loading()
        {
        }
        //---------------------------------------------------------------------
        /// <summary>
        /// ユーザーコントロールの終了処理
        /// </summary>
        public virtual void Closing()
        {
        }

        //---------------------------------------------------------------------
        /// <summary>
        /// 集中コントローラの切り替え前処理
        /// </summary>
        public virtual void ChangeCCSelect(CcID_form prevCC, CcID_form nextCC)
        {
        }

        //---------------------------------------------------------------------
        // 非公開メソッド
        //---------------------------------------------------------------------
        
        /// <summary>
        /// 集中コントローラ切り替え処理
        /// </summary>
        protected virtual void cmbSelSC_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Setting SelectedIndex below raises this event again; the flag makes that nested call
            // return at once.
            if (m_ignoreEvent) return;
            m_ignoreEvent = true;
            try {
                var selCc = getSelectingCc();
                // Null only when the list is empty.
                if (selCc == null) return;
                // Picking the entry that is already active does nothing and shows no prompt.
                if (selCc.Equals(m_prevCc)) return;
                // Example: active index 0, user picks index 2 with unconfirmed edits and cancels;
                // the index returns to 0, m_prevCc is unchanged and nothing is redrawn.
                if (IsDataChanged()) {
                    if (!showUnDecMsg()) {
                        this.cmbSelSC.SelectedIndex = m_prevCcIdx;
                        return;
                    }
                }
                // Called after the user accepts and before the previous selection is updated, so
                // an override sees both the old and the new entry.
                this.ChangeCCSelect(m_prevCc, selCc);

                // Only after acceptance does the new entry become the restore point.
                m_prevCcIdx = this.cmbSelSC.SelectedIndex;
                m_prevCc = selCc;
                dispDataSuspendDraw(selCc);
            } finally {
                // Clears the flag on every exit path, including the early returns and exceptions.
                m_ignoreEvent = false;
            }
        }
        
        /// <summary>
        /// モニタ処理
        /// </summary>
        protected virtual void btnAcquisition_Click(object sender, EventArgs e)
        {
            //--------------------
            // 確認メッセージ 
            //--------------------
            if (!showMonitorMsg()) return;
            
            //--------------------
            // モニタ処理 
            //--------------------
            this.monitorData();
        }
        //---------------------------------------------------------------------
        /// <summary>
        /// 確定ボタン押下処理
        /// </summary>
        protected virtual void btnDecision_Click(object sender, EventArgs e)
        {
            //--------------------
            // 入力エラーチェック 
            //--------------------
            if (this.checkInputErr()) return;

            //--------------------
            // 確認メッセージ 
            //--------------------
            if (!showDecMsg()) return;

            //--------------------
            // 確定処理 
            //--------------------
            this.decideData();

            //--------------------
            // 表示情報更新 
            //--------------------
            dispDataSuspendDraw(this.getSelectingCc());

            //--------------------
            // 変更データ送信有無更新 
            //--------------------
            m_model.IsDataChanged = true;
            // Set after decideData and the redraw, so the model is marked changed only when the
            // confirm actually ran.
            if (this.NotSendUpdate) m_model.IsDataNotSend = true;
        }
        //---------------------------------------------------------------------
        /// <summary>
        /// 元に戻すボタン押下処理
        /// </summary>
        protected virtual void btnReturn_Click(object sender, EventArgs e)
        {
            //--------------------
            // 確認メッセージ 
            //--------------------
            if (!showUnDecMsg()) return;

            //--------------------
            // 表示情報更新 
            //--------------------
            dispDataSuspendDraw(this.getSelectingCc());
        }

        protected void updateCCName(string name)
        {
            // Requires a selected entry; the NoData is kept and only the shown name changes.
            ComboBoxData selCc = (ComboBoxData) this.cmbSelSC.SelectedItem;
            int selIdx = this.cmbSelSC.SelectedIndex;
            ComboBoxData updCc = new ComboBoxData(selCc.NoData, name);
            // The entry is replaced, not edited, so the combo shows the new text, and because the
            // same NoData object is kept the handler's Equals check still treats it as the same
            // selection.
            this.cmbSelSC.Items[selIdx] = (object) updCc;
        }

        #region ダイアログ表示
        //---------------------------------------------------------------------
        // ダイアログ表示
        //---------------------------------------------------------------------
        /// <summary>
        /// モニターメッセージ表示
        /// </summary>
        /// <returns>
        /// true = OK、false = キャンセル
        /// </returns>
        protected bool showMonitorMsg() {
            // Only Cancel counts as refusal; any other dialog result returns true. showDecMsg and
            // showUnDecMsg follow the same rule with their own messages.
            DialogResult ret = DisplayMessage.ShowQueMsg(StringResource.Resources_Msg.Msg_Common_Info_Acquisition);
            if (ret == DialogResult.Cancel)
                return false;
            return true;
        }
        //---------------------------------------------------------------------
        /// <summary>
        /// 確定メッセージ表示
        /// </summary>
        /// <returns>
        /// true = OK、false = キャンセル
        /// </returns>
        protected bool showDecMsg()
        {
            // Shown after checkInputErr passes and before decideData writes anything.
            DialogResult ret = DisplayMessage.ShowQueMsg(StringResource.Resources_Msg.Msg_Common_Info_Decision);
            if (ret == DialogResult.Cancel)
                return false;
            return true;
        }

        //---------------------------------------------------------------------
        /// <summary>
        /// 未確定メッセージ表示
        /// </summary>
        /// <returns>
        /// true = OK、false = キャンセル
        /// </returns>
        protected bool showUnDecMsg()
        {
            // Used both before discarding edits on a switch or close and before a revert redraw.
            DialogResult ret = DisplayMessage.ShowQueMsg(StringResource.Resources_Msg.Msg_Common_Info_NotDecision);
            if (ret == DialogResult.Cancel)
                return false;
            return true;
        }
        #endregion

        #region 共通処理
        //---------------------------------------------------------------------
        // 共通処理
        //---------------------------------------------------------------------
        /// <summary>
        /// チェックされているラジオボタンのインデックスを取得する
        /// </summary>
        /// <param name="rdoList">ラジオボタンリスト</param>
        /// <returns>
        /// インデックス
        /// </returns>
        public int CheckIndex(RadioButton[] rdoList)
        {
            // Returns the position of the first checked button; if none is checked it returns the
            // array length. Example: three buttons with the second checked gives 1, none checked
            // gives 3, and an empty array gives 0.
            int index = 0;
            foreach (var rdo in rdoList) {
                if (rdo.Checked)
                    break;
                index++;
            }
            return index;
        }
        #endregion

        #region コンポーネント デザイナーで生成されたコード
        /// <summary>
        /// Designer container for non-visual components; disposed in Dispose.
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.Panel pnl;
        private System.Windows.Forms.ComboBox cmbSelSC;
        private System.Windows.Forms.Label lblSelSC;
        protected System.Windows.Forms.Panel pnlContents;
        protected System.Windows.Forms.Button btnDecision;
        protected System.Windows.Forms.Button btnReturn;
        private System.Windows.Forms.Label lblNote;
        public System.Windows.Forms.Label lblSetTitle;
        protected System.Windows.Forms.Button btnAcquisition;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            // Owned components are released only on an explicit Dispose, not when called from the
            // finalizer.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Text and layout come from the resource file; the click and selection handlers are wired
        /// here, so subclass overrides of those virtual handlers are the ones invoked. The selector
        /// and its label sit outside pnl, and DropDownList lets the user pick only listed entries.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(uctBase));
            this.btnDecision = new System.Windows.Forms.Button();
            this.pnl = new System.Windows.Forms.Panel();
            this.btnAcquisition = new System.Windows.Forms.Button();
            this.pnlContents = new System.Windows.Forms.Panel();
            this.lblNote = new System.Windows.Forms.Label();
            this.btnReturn = new System.Windows.Forms.Button();
            this.lblSetTitle = new System.Windows.Forms.Label();
            this.cmbSelSC = new System.Windows.Forms.ComboBox();
            this.lblSelSC = new System.Windows.Forms.Label();
            this.pnl.SuspendLayout();
            this.SuspendLayout();
            // 
            // btnDecision
            // 
            resources.ApplyResources(this.btnDecision, "btnDecision");
            this.btnDecision.Name = "btnDecision";
            this.btnDecision.UseVisualStyleBackColor = true;
            this.btnDecision.Click += new System.EventHandler(this.btnDecision_Click);
            // 
            // pnl
            // 
            resources.ApplyResources(this.pnl, "pnl");
            this.pnl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnl.Controls.Add(this.btnAcquisition);
            this.pnl.Controls.Add(this.pnlContents);
            this.pnl.Controls.Add(this.lblNote);
            this.pnl.Controls.Add(this.btnReturn);
            this.pnl.Controls.Add(this.btnDecision);
            this.pnl.Controls.Add(this.lblSetTitle);
            this.pnl.Name = "pnl";
            // 
            // btnAcquisition
            // 
            resources.ApplyResources(this.btnAcquisition, "btnAcquisition");
            this.btnAcquisition.Name = "btnAcquisition";
            this.btnAcquisition.UseVisualStyleBackColor = true;
            this.btnAcquisition.Click += new System.EventHandler(this.btnAcquisition_Click);
            // 
            // pnlContents
            // 
            resources.ApplyResources(this.pnlContents, "pnlContents");
            this.pnlContents.Name = "pnlContents";
            // 
            // lblNote
            // 
            resources.ApplyResources(this.lblNote, "lblNote");
            this.lblNote.Name = "lblNote";
            // 
            // btnReturn
            // 
            resources.ApplyResources(this.btnReturn, "btnReturn");
            this.btnReturn.Name = "btnReturn";
            this.btnReturn.UseVisualStyleBackColor = true;
            this.btnReturn.Click += new System.EventHandler(this.btnReturn_Click);
            // 
            // lblSetTitle
            // 
            resources.ApplyResources(this.lblSetTitle, "lblSetTitle");
            this.lblSetTitle.BackColor = System.Drawing.SystemColors.ControlDark;
            this.lblSetTitle.Name = "lblSetTitle";
            // 
            // cmbSelSC
            // 
            resources.ApplyResources(this.cmbSelSC, "cmbSelSC");
            this.cmbSelSC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbSelSC.FormattingEnabled = true;
            this.cmbSelSC.Name = "cmbSelSC";
            this.cmbSelSC.SelectedIndexChanged += new System.EventHandler(this.cmbSelSC_SelectedIndexChanged);
            // 
            // lblSelSC
            // 
            resources.ApplyResources(this.lblSelSC, "lblSelSC");
            this.lblSelSC.Name = "lblSelSC";
            // 
            // uctBase
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.pnl);
            this.Controls.Add(this.cmbSelSC);
            this.Controls.Add(this.lblSelSC);
            this.Name = "uctBase";
            this.pnl.ResumeLayout(false);
            this.ResumeLayout(false);
        }
        #endregion
        
    }
}
