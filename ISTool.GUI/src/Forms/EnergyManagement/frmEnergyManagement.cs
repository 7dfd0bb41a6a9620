/*
 * A settings screen for one controller's energy management: outdoor temperature source, time
 * source and one row per indoor unit with its MCp link. loadData creates m_frmEnergyData, and
 * every other method here uses it, so loadData must run first. dispData loads the chosen
 * controller's data and fills the controls. isDataChanged and decideData first copy control state
 * back through updateFormdata, then compare or save. Clicking a row's MCp area opens a selection
 * dialog, and its result is written back into that row.
 */
using ISTool.GUI.FormData;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.EnergyManagement
{
    public partial class frmEnergyManagement : uctBase
    {
        #region protected/private フィールド

        /// <summary>エネルギー管理画面データ保持クラス</summary>
        private EnergyManagementData m_frmEnergyData;

        /// <summary>ラジオボタンハンドル</summary>
        private RadioButton[] rdoTimeSource;

        #endregion


        #region public メソッド

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public frmEnergyManagement()
        {
            InitializeComponent();

            // A button's position in this array is the value cast to and from TimeSourceList in
            // showFormdata and updateFormdata, so the order must match that enum's numbering.
            rdoTimeSource = new RadioButton[] { rdoFanOn, rdoThermoOn, rdoSaveValue };
        }
        #endregion


        #region protected 関数

        /// <summary>
        /// モデルから本画面用の必要なデータを抽出
        /// </summary>
        /// <param name="model">MVCモデルデータ</param>
        protected override void loadData(Controller.ctlModel model)
        {
            m_frmEnergyData = new EnergyManagementData(model.DataModel);
        }

        /// <summary>
        /// 選択可能なCCデータ取得
        /// </summary>
        /// <param name="model">MVCモデルデータ</param>
        /// <returns></returns>
        protected override ComboBoxData[] getSelectableCcs(Controller.ctlModel model)
        {
            return model.EnumerateMnetCCs();
        }

        /// <summary>
        /// データの表示
        /// </summary>
        /// <param name="no">選択された制御コントローラNO</param>
        protected override void dispData(Controller.CcID_form no)
        {
            m_frmEnergyData.LoadFromModel((CcModel.CcID)no);

            // For a sub-controller that uses apportioning, everything except the outdoor
            // temperature combo is hidden.
            dispControl(!m_frmEnergyData.IsSubCcOfUseApportion());

            //室外温度user control（左上コンボ）
            uctOutTempAdrs.ClearItem();
            // The combo is rebuilt before showFormdata runs, because selecting the stored unit
            // there needs the items to exist already.
            foreach (var outTemp in m_frmEnergyData.OutTempComboBaxItems)
            {
                uctOutTempAdrs.SetItem(outTemp.Address, outTemp.ChNo, outTemp.Name);
            }

            //フォーム更新
            showFormdata(m_frmEnergyData);

            // The rows were just rebuilt, so the list is scrolled back to the top.
            flpEnergy.ResetScrollPosition();
        }

        /// <summary>
        /// コントロールの表示制御
        /// </summary>
        /// <param name="isShow">true:表示、false:非表示</param>
        private void dispControl(bool isShow)
        {
            lblTimeSource.Visible = isShow;
            pnlTimeSource.Visible = isShow;

            lblAdrs.Visible = isShow;
            lblGrpName.Visible = isShow;
            lblMCp.Visible = isShow;
            flpEnergy.Visible = isShow;
        }

        /// <summary>
        /// 入力エラーのチェック
        /// </summary>
        /// <returns>true:エラー有り、false;エラーなし</returns>
        protected override bool checkInputErr()
        {
            return false;
        }

        /// <summary>
        /// データが変更されたかどうか
        /// </summary>
        /// <returns>true:変更有り、false:変更無し</returns>
        protected override bool isDataChanged()
        {
            // Control state is copied into the data first, so the comparison sees what is on
            // screen.
            updateFormdata();
            return m_frmEnergyData.IsDataChanged();
        }

        /// <summary>
        /// 入力されたデータをモデルに反映する
        /// </summary>
        protected override void decideData()
        {
            updateFormdata();
            m_frmEnergyData.SaveToModel();
        }

        /// <summary>
        /// 画面表示形式からフォームデータ受け渡しエリアに更新
        /// </summary>
        private void updateFormdata()
        {
            //室外温度
            int? outAdrs = null;
            // With nothing selected, both address and channel stay null and the outdoor
            // temperature unit is cleared.
            int? outChNo = null;
            Controls.OutTempComboBoxData selectItem = uctOutTempAdrs.SelectedItem as Controls.OutTempComboBoxData;
            if (selectItem != null)
            {
                outAdrs = selectItem.Address;
                outChNo = selectItem.ChNo;
            }
            m_frmEnergyData.SetOutTempUnit(outAdrs, outChNo);

            //時限の元
            m_frmEnergyData.TimeSource = (EnergyManagementData.TimeSourceList)CheckIndex(rdoTimeSource);
        }

        /// <summary>
        /// フォーム共通データ受け渡しエリアから画面表示形式に変換して設定
        /// </summary>
        /// <param name="fdatEnergy">エネルギー管理フォームデータ</param>
        private void showFormdata(EnergyManagementData fdatEnergy)
        {
            //室外温
            if (fdatEnergy.OutTempUnit != null)
            {
                uctOutTempAdrs.SelectedUnit(fdatEnergy.OutTempUnit.Address, fdatEnergy.OutTempUnit.ChNo);
            }
            else
            {
                uctOutTempAdrs.SelectedUnit(null, null);
            }

            //時限の元
            rdoTimeSource[(int)fdatEnergy.TimeSource].Checked = true;

            //詳細一覧更新
            Control[] oldRows = new Control[flpEnergy.Controls.Count];
            // The rows are copied out before Clear, because Clear removes controls without
            // disposing them, and disposing while iterating the collection would alter it.
            flpEnergy.Controls.CopyTo(oldRows, 0);
            flpEnergy.Controls.Clear();
            foreach (Control oldRow in oldRows) { oldRow.Dispose(); }
            foreach (var info in fdatEnergy.EnergyManagementDataList)
            {
                uctEnergyManagement ems = new uctEnergyManagement();
                ems.TabStop = false;
                flpEnergy.Controls.Add(ems);
                //MCPのクリック処理部
                ems.pnlEMSClickEvent += (ctl) => { selPnlEMS(ctl as uctEnergyManagement); };
                ems.DispData(info);
            }
        }

        private void selPnlEMS(uctEnergyManagement ctl)
        {
            dlgSelConnectMCp dlgMCp = new dlgSelConnectMCp();

            dlgMCp.UnitAdrs = ctl.UnitAddress;
            dlgMCp.GroupName = ctl.GroupName;
            dlgMCp.MCpAdrNo = ctl.MCpAddress;
            dlgMCp.MCpChNo = ctl.ChNo;
            dlgMCp.EnableAdrsChecker = m_frmEnergyData.CheckEnableAdr;
            dlgMCp.EnableChChecker = m_frmEnergyData.CheckEnableCh;

            // Cancelling leaves the row unchanged.
            if (dlgMCp.ShowDialog(this) == DialogResult.Cancel) { return; }

            int? adrsno = dlgMCp.MCpAdrNo;
            int? chno = dlgMCp.MCpChNo;
            string name = "";
            // A name is looked up only when both address and channel are set; otherwise the row
            // gets an empty name.
            if (adrsno != null && chno != null)
            {
                name = m_frmEnergyData.GetMCpName((int)adrsno, (int)chno);
            }

            ctl.UpdateFormData(adrsno, chno, name);
        }

        #endregion
    }
}
