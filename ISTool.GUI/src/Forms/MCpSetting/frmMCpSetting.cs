/*
 * Builds a screen of 51 stacked unit editors, shows one for each unit of the selected device and
 * copies edits back into MCpSettingData. The uctBase overrides share m_frmData: loadData creates
 * it, dispData fills it and the editors, and checkInputErr, isDataChanged and decideData each call
 * updateFormdata first, so the data matches the controls before it is checked, compared or saved.
 * Address clicks from any unit go to one shared selection dialog.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Forms;
using CcModel;

using ISTool.GUI.Controller;
using ISTool.GUI.FormData;
using ISTool.GUI.Forms.Controls;
using ISTool.GUI.Resources;


namespace ISTool.GUI.Forms.MCpSetting
{
    public partial class frmMCpSetting : uctBase
    {
        /// <summary>
        /// Created in loadData; every other override reads it, so loadData must run before them.
        /// </summary>
        private MCpSettingData m_frmData;

        private dlgSelectMCpAdr m_setAddressDlg;

        public frmMCpSetting()
        {
            InitializeComponent();

            // MCP設定部作成
            flowLayoutPanel.Controls.Clear();

            // A fixed pool of editors numbered 1 to 51; showFormdata shows only as many as the
            // data has units and hides the rest.
            for (int i = 1; i <= 51; i++)
            {
                uctMCpUnitSetting mcp = new uctMCpUnitSetting(i);
                mcp.OnAddressSelected += onAddressSelected;
                flowLayoutPanel.Controls.Add(mcp);
                flowLayoutPanel.SetFlowBreak(mcp, true);
            }

            // MCP計測部アドレス選択ダイアログ
            m_setAddressDlg = new dlgSelectMCpAdr();
        }

        protected override void loadData(GUI.Controller.ctlModel model)
        {
            m_frmData = new MCpSettingData(model.DataModel);
            return;
        }

        protected override ComboBoxData[] getSelectableCcs(ctlModel model)
        {
            return model.EnumerateMnetCCs();
        }

        /// <summary>
        /// 画面フォームにデータを表示するメソッド
        /// </summary>
        /// <param name="no">デバイスID</param>
        protected override void dispData(CcID_form no)
        {
            m_frmData.LoadFromModel((CcModel.CcID)no);
            showFormdata(m_frmData);
            flowLayoutPanel.ResetScrollPosition();
        }

        /// <summary>
        /// Returns true when input is rejected. Visible units are checked in order, the first
        /// failing one stops the check, and hidden units are skipped.
        /// </summary>
        protected override bool checkInputErr()
        {
            foreach (Control item in flowLayoutPanel.Controls)
            {
                uctMCpUnitSetting unit = item as uctMCpUnitSetting;
                if (unit != null && unit.Visible)
                {
                    if (!unit.CheckInput())
                        return true;
                }
            }

            // Controls are copied into m_frmData here because both count checks below read the
            // data, not the controls.
            updateFormdata();

            // The second count check runs only when this one passes, so at most one confirmation
            // is shown; Cancel rejects the input and OK accepts it despite the excess.
            if (!m_frmData.CheckCCMcpCount())
            {
                // C系15台　超過
                if (DisplayMessage.ShowQueMsg(StringResource.Resources_Msg.Msg_MCpSetting_Confirm_Over15) ==
                    DialogResult.Cancel)
                {
                    return true;
                }
            }
            else if (!m_frmData.CheckSystemMcpCount())
            {
                // 全体20台超過
                if (DisplayMessage.ShowQueMsg(StringResource.Resources_Msg.Msg_MCpSetting_Confirm_Over20) ==
                    DialogResult.Cancel)
                {
                    return true;
                }
            }

            return false;
        }

        protected override bool isDataChanged()
        {
            updateFormdata();
            return m_frmData.CheckChanged();
        }

        protected override void decideData()
        {
            updateFormdata();
            m_frmData.SaveToModel();
        }

        private void showFormdata(MCpSettingData fdat)
        {
            // Unit表示
            int uidx = 0;
            foreach (var mcpUnit in fdat.MCpUnitDatas)
            {
                if (uidx >= flowLayoutPanel.Controls.Count)
                    break;
                // The constructor puts only uctMCpUnitSetting controls into the panel, so this
                // cast matches them; units past the last control are not shown.
                uctMCpUnitSetting unit = (uctMCpUnitSetting)flowLayoutPanel.Controls[uidx];
                unit.TabStop = false;
                unit.DispData(mcpUnit);
                unit.Visible = true;
                uidx++;
            }
            // Example: with 3 units in the data, controls 0 to 2 are shown and 3 to 50 hidden, so
            // the Visible checks elsewhere skip them.
            for (; uidx < flowLayoutPanel.Controls.Count; uidx++)
            {
                flowLayoutPanel.Controls[uidx].Visible = false;
            }
        }

        private void updateFormdata()
        {
            // Unit表示
            foreach (Control item in flowLayoutPanel.Controls)
            {
                uctMCpUnitSetting unit = item as uctMCpUnitSetting;
                if (unit != null && unit.Visible)
                {
                    unit.UpdateFormdata();
                }
            }
        }

        /// <summary>
        /// The dialog is reused, so the checker is replaced on each click; it accepts the unit's
        /// current address even when CheckEnableAdr returns false for it. Cancel leaves the unit's
        /// address unchanged, otherwise the choice is passed back in e.Address.
        /// </summary>
        private void onAddressSelected(object sender, uctMCpUnitSetting.AddressSelectedEventArgs e)
        {
            // アドレス選択ダイアログの設定
            m_setAddressDlg.EnableAdrChecker = (adr) =>
            {
                return e.Address == adr || m_frmData.CheckEnableAdr(adr);
            };

            m_setAddressDlg.SelectedAdr = e.Address;
            if (m_setAddressDlg.ShowDialog(this) == DialogResult.Cancel)
            {
                e.Cancel = true;
                return;
            }
            e.Address = m_setAddressDlg.SelectedAdr;
        }
    }
}
