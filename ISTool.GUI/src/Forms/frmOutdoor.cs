/*
 * A settings page, derived from uctBase, that shows one uctOutdoor row per outdoor unit of the
 * chosen entry and writes edits back through OutdoorData. The overrides hook into uctBase:
 * loadData creates formData, and it must run before dispData, which reloads formData for a number
 * and rebuilds the rows. checkInputErr validates the rows. decideData, isDataChanged and the bulk
 * model-name button first call updateFormdata so formData matches the screen.
 */
using System;
using System.Collections.Generic;

using ISTool.GUI.Controller;
using ISTool.GUI.FormData;
using ISTool.GUI.Utility;

namespace ISTool.GUI.Forms
{
    using Resources = ISTool.GUI.Resources.StringResource.Resources_Msg;

    public partial class frmOutdoor : uctBase
    {
        /// <summary>
        /// Created once in loadData and reloaded for each displayed number. Each row keeps the
        /// OutdoorInfo it was given from OcDataList.
        /// </summary>
        private OutdoorData formData;
        private dlgSetModelName setModelNameDlg;

        public frmOutdoor()
            : base()
        {
            InitializeComponent();

            // One dialog instance is reused for every bulk input.
            this.setModelNameDlg = new dlgSetModelName();
        }

        protected override void loadData(ctlModel model)
        {
            this.formData = new OutdoorData(model.DataModel);
        }

        protected override ComboBoxData[] getSelectableCcs(ctlModel model)
        {
            return model.EnumerateAccountSubCCs();
        }

        protected override void decideData()
        {
            this.updateFormdata();
            this.formData.SaveToModel();
        }

        protected override void dispData(CcID_form no)
        {
            // A null number hides the settings area and returns, leaving the existing rows as they
            // are.
            if (no == null)
            {
                this.SettingVisible = false;
                return;
            }

            this.SettingVisible = true;

            this.formData.LoadFromModel(no);

            // With no outdoor units there is nothing to bulk-edit, so the button is hidden.
            if (this.formData.OcDataList.Count == 0)
            {
                this.btnBulkInputModelName.Visible = false;
            }
            else
            {
                this.btnBulkInputModelName.Visible = true;
            }

            this.flpOutdoor.Controls.Clear();

            foreach (var item in this.formData.OcDataList)
            {
                var uctOutdoor = new uctOutdoor(item.Key);

                // タブで選択できないように、タブストップを解除する
                uctOutdoor.TabStop = false;

                this.flpOutdoor.Controls.Add(uctOutdoor);

                // UpdateDisplay stores this OutdoorInfo in the row, and the row later writes its
                // edits back into it in UpdateFormdata.
                uctOutdoor.UpdateDisplay(item.Value);
            }

            this.flpOutdoor.ResetScrollPosition();
        }

        /// <summary>
        /// Returns true when the page must not be committed. A row failing its range check stops
        /// the scan at once, after showing its own warning. Rows whose standby value is 0 are
        /// gathered into one confirmation, and Cancel there also returns true. For example, units 3
        /// and 7 at 0 give a single question listing both.
        /// </summary>
        protected override bool checkInputErr()
        {
            var errList = new List<int>();

            foreach (var item in this.flpOutdoor.Controls)
            {
                var uctOutdoor = item as uctOutdoor;

                if (!uctOutdoor.CheckInput())
                {
                    return true;
                }

                // A disabled row holds null, and null == 0 is false, so it is never listed.
                if (uctOutdoor.txtStandby.Value == 0)
                {
                    errList.Add(uctOutdoor.OcAdrs);
                }
            }

            if (errList.Count > 0)
            {
                if (DisplayMessage.ShowQueMsg(
                    $"{Resources.Msg_Outdoor_Warn_Zero}\n{Resources.Label_Outdoor}" +
                    StringCreator.CreateErrNoList(errList))
                    == System.Windows.Forms.DialogResult.Cancel)
                {
                    return true;
                }
            }

            return false;
        }

        private void updateFormdata()
        {
            foreach (var uct in this.flpOutdoor.Controls)
            {
                (uct as uctOutdoor).UpdateFormdata();
            }
        }

        protected override bool isDataChanged()
        {
            this.updateFormdata();

            return this.formData.IsDataChanged();
        }
        private void btnBulkInputModelName_Click(object sender, EventArgs e)
        {
            // Rows are flushed first because the redraw below overwrites every text box from the
            // stored OutdoorInfo, and unsaved edits would otherwise be lost.
            this.updateFormdata();

            // Only numbers present in OcDataList can be picked in the dialog.
            this.setModelNameDlg.EnableAdrsChecker = (no) => this.formData.OcDataList.ContainsKey(no);

            if (this.setModelNameDlg.ShowDialog() == System.Windows.Forms.DialogResult.Cancel)
            {
                return;
            }

            this.formData.SetOutdoorData(this.setModelNameDlg.SelAdrs, this.setModelNameDlg.InputModelName);

            // Each row redraws from the OutdoorInfo it already holds.
            foreach (uctOutdoor uct in this.flpOutdoor.Controls)
            {
                uct.UpdateDisplay();
            }
        }
    }
}
