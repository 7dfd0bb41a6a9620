/*
 * Settings page that shows one uctMCtUnitSetting per unit, up to MCtSettingData.MCT_MAX, all
 * backed by a shared MCtSettingData. The base class drives it: loadData builds the data, dispData
 * loads the chosen CC and pushes it to the controls, and isDataChanged and decideData first pull
 * edits back from the controls. Address picks go through one reused dlgSelectMCtAdr, and
 * current-value reads are started and aborted through the same data object.
 */
using ISTool.GUI.FormData;
using ISTool.GUI.Controller;
using System;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.MCtSetting
{
    public partial class frmMCtSetting : uctBase
    {
        #region フィールド
        /// <summary>
        /// Null until loadData runs, and most of the methods below dereference it.
        /// </summary>
        private MCtSettingData m_frmData;
        /// <summary>
        /// A single dialog instance is reused for every address pick, and its checker and selection
        /// are set again before each ShowDialog.
        /// </summary>
        private dlgSelectMCtAdr m_setAddressDlg;
        #endregion

        #region コンストラクタ
        public frmMCtSetting()
        {
            InitializeComponent();

            // 子コントロールの初期化
            this.flowLayoutPanel.Controls.Clear();
            // Replaces the designer's sample control with MCT_MAX controls, each on its own row
            // through a flow break. showFormdata maps data entries to these controls by index.
            for (int i = 0; i < MCtSettingData.MCT_MAX; i++)
            {
                var ctrl = new uctMCtUnitSetting();
                ctrl.TabStop = false;
                ctrl.OnAddressSelected += onAddressSelected;
                ctrl.OnStartGetCurrentValue += onStartGetCurrentValue;
                this.flowLayoutPanel.Controls.Add(ctrl);
                this.flowLayoutPanel.SetFlowBreak(ctrl, true);
            }
            
            // イベント登録
            AppSettings.AppSettingChangedEvent += this.AppSettings_AppSettingChangedEvent;

            // 配下に表示するフォームの作成
            m_setAddressDlg = new dlgSelectMCtAdr();
        }
        #endregion

        #region 基底クラスの実装
        /// <summary>設定値を更新されたとき</summary>
        private void AppSettings_AppSettingChangedEvent()
        {
            // 非表示のフォームは更新しない
            if (this.Visible == false)
                return;
            
            // Edits are pulled from the controls into m_frmData first, so the redisplay shows them
            // instead of dropping them.
            updateFormdata();
            showFormdata(m_frmData);
        }

        /// <summary>モデルからのデータ取得</summary>
        protected override void loadData(ctlModel model)
        {
            m_frmData = new MCtSettingData(model.DataModel);
        }

        /// <summary>選択可能なCCの取得</summary>
        protected override ComboBoxData[] getSelectableCcs(ctlModel model)
        {
            return model.EnumerateMnetCCs();
        }

        /// <summary>データを表示</summary>
        protected override void dispData(CcID_form no)
        {
            m_frmData.AbortUpdateSensorValue();  // 測定開始中なら切り替え前にキャンセルする
            
            // PLCの情報更新
            m_frmData.LoadFromModel(no);
            
            // 画面情報の更新
            showFormdata(m_frmData);
            flowLayoutPanel.ResetScrollPosition();
        }

        /// <summary>入力エラーチェック</summary>
        protected override bool checkInputErr()
        {
            // 入力もれがあるか
            foreach (var c in flowLayoutPanel.Controls) {
                var uct = c as uctMCtUnitSetting;
                // Returns true, meaning an error, at the first unit control whose CheckInput
                // fails. Other control types are skipped.
                if (uct != null && uct.CheckInput() == false)
                    return true;
            }
            return false;
        }

        /// <summary>データが変更されたか</summary>
        protected override bool isDataChanged()
        {
            // Controls are read back before comparing, so edits not yet copied into m_frmData
            // still count as changes.
            updateFormdata();
            return m_frmData.CheckChanged();
        }

        /// <summary>モデルにデータを反映</summary>
        protected override void decideData()
        {
            updateFormdata();
            m_frmData.SaveToModel();
        }

        public override void ChangeCCSelect(CcID_form prevCC, CcID_form nextCC)
        {
            // 測定開始中なら切り替え前にキャンセルする
            m_frmData.AbortUpdateSensorValue();
        }

        public override void Closing()
        {
            // 測定開始中なら切り替え前にキャンセルする
            m_frmData.AbortUpdateSensorValue();
        }
        #endregion


        #region privateメソッド
        private void showFormdata(MCtSettingData fdat)
        {
            int idx = 0;
            foreach (var unitData in fdat.MCtUnitDatas)
            {
                if (flowLayoutPanel.Controls.Count <= idx) // 出来得る限り上限のコントールがあるので安全策
                    return;
                // The idx-th data entry goes to the idx-th control. Entries past the control count
                // are left undisplayed.
                var ctrl = (uctMCtUnitSetting)flowLayoutPanel.Controls[idx];
                ctrl.DispData(unitData);
                idx++;
            }
        }
        private void updateFormdata()
        {
            // 表示中のデータを更新
            foreach (var c in flowLayoutPanel.Controls)
            {
                var td = c as uctMCtUnitSetting;
                if(td != null)
                    td.UpdateFormdata();
            }
        }
        /// <summary>
        /// Shows the shared dialog and writes the pick back into e, or sets e.Cancel when the
        /// dialog is cancelled. With e.Address = 3, address 3 stays enabled even if CheckEnableAdr
        /// rejects it.
        /// </summary>
        private void onAddressSelected(object sender, uctMCtUnitSetting.AddressSelectedEventArgs e)
        {
            // 該当項目で既に採用中のアドレスもまだ選択可能にしておく
            m_setAddressDlg.EnableAdrChecker = (int adr) => (e.Address == adr) || m_frmData.CheckEnableAdr(adr);
            m_setAddressDlg.SelectedAdr = e.Address;
            if(m_setAddressDlg.ShowDialog(this) == DialogResult.Cancel)
            {
                e.Cancel = true;
                return;
            }
            // This can be null if OK was pressed with nothing selected. The Cancel button, Escape
            // and the close box all end in Cancel and skip this line.
            e.Address = m_setAddressDlg.SelectedAdr;
        }

        /// <summary>
        /// Reading runs through m_frmData, so dispData, ChangeCCSelect and Closing can stop it with
        /// AbortUpdateSensorValue.
        /// </summary>
        private void onStartGetCurrentValue(object sender, uctMCtUnitSetting.StartGetCurrentValueEventArgs e)
        {
            // 電流値更新処理を開始する
            m_frmData.StartUpdateSensorValue(e.Address, e.Ch, e.Callback);
        }

        private void btnMailSetting_Click(object sender, EventArgs e)
        {
            // A fresh dialog is created on each click and seeded with the current title and
            // addresses.
            var dialog = new dlgMCtMailSetting();
            dialog.DispInit(m_frmData.MailTitle, m_frmData.SendMailAddress);

            if (dialog.ShowDialog() != DialogResult.OK)
                return;
            
            // メール送信先の設定反映
            m_frmData.MailTitle = dialog.MailTitle;
            // Addresses are replaced, not merged: the list is cleared before the dialog's
            // addresses are added.
            m_frmData.ClearSendMailAddress();
            m_frmData.AddSendMailAddress(dialog.MailAddress);
        }
        #endregion
    }
}
