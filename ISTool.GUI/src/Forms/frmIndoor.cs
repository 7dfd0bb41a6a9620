using ISTool.GUI.Controller;
using ISTool.GUI.FormData;
using ISTool.GUI.Forms.Controls;
using ISTool.GUI.Utility;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms
{
    using Resources = ISTool.GUI.Resources.StringResource.Resources_Msg;

    /// <summary>
    /// 室内機設定画面 (室内機毎の型式・冷房能力・送風機/待機電力。課金の子機のみ)
    /// </summary>
    public class frmIndoor : uctBase
    {
        private IndoorData formData;
        private readonly dlgSelModel selModelDlg = new dlgSelModel();
        private readonly Button btnBulkInputModel = new Button { Location = new Point(4, 4), Size = new Size(160, 26), Text = "Model (bulk)" };
        private readonly FlowLayoutPanel_DoubleBuffered flpIndoor = new FlowLayoutPanel_DoubleBuffered { Location = new Point(4, 36), AutoScroll = true, Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right };

        public frmIndoor()
        {
            lblSetTitle.Text = "Indoor unit";
            flpIndoor.Size = new Size(Math.Max(200, pnlContents.Width - 8), Math.Max(100, pnlContents.Height - 40));
            pnlContents.Controls.Add(btnBulkInputModel);
            pnlContents.Controls.Add(flpIndoor);
            btnBulkInputModel.Click += btnBulkInputModel_Click;
        }

        protected override void loadData(ctlModel model)
        {
            formData = new IndoorData(model.DataModel);
        }

        protected override ComboBoxData[] getSelectableCcs(ctlModel model)
        {
            return model.EnumerateAccountSubCCs();
        }

        protected override void dispData(CcID_form no)
        {
            if (no == null)
            {
                SettingVisible = false;
                return;
            }
            SettingVisible = true;
            formData.LoadFromModel(no);
            btnBulkInputModel.Visible = formData.IcDataList.Count > 0;
            flpIndoor.Controls.Clear();
            foreach (var item in formData.IcDataList)
            {
                var uct = new uctIndoor(item.Key) { TabStop = false };
                uct.OnModelSelected += onModelSelected;
                flpIndoor.Controls.Add(uct);
                uct.UpdateDisplay(item.Value);
            }
            flpIndoor.ResetScrollPosition();
        }

        protected override bool checkInputErr()
        {
            var rows = flpIndoor.Controls.OfType<uctIndoor>().ToList();
            if (rows.Any(u => !u.CheckInputRange())) return true;
            var zero = rows.Where(u => !u.CheckInputZero()).Select(u => u.IcAdrs).ToList();
            return zero.Count > 0 && DisplayMessage.ShowQueMsg($"{Resources.Msg_Indoor_Warn_Zero}\n{Resources.Label_UnitAddress}" + StringCreator.CreateErrNoList(zero)) == DialogResult.Cancel;
        }

        private void updateFormdata()
        {
            foreach (var uct in flpIndoor.Controls.OfType<uctIndoor>()) uct.UpdateFormdata();
        }

        protected override bool isDataChanged()
        {
            updateFormdata();
            return formData.IsDataChanged();
        }

        protected override void decideData()
        {
            updateFormdata();
            formData.SaveToModel();
        }

        private void onModelSelected(object sender, uctIndoor.ModelSelectedEventArgs e)
        {
            selModelDlg.IsBulkReference = false;
            if (selModelDlg.ShowDialog(this) != DialogResult.OK)
            {
                e.Cancel = true;
                return;
            }
            e.Cool = selModelDlg.SelectedCool;
            e.Fan = selModelDlg.SelectedFan;
            e.Standby = selModelDlg.SelectedStandby;
            e.ModelName = selModelDlg.SelectedModelName;
        }

        private void btnBulkInputModel_Click(object sender, EventArgs e)
        {
            updateFormdata();
            selModelDlg.IsBulkReference = true;
            selModelDlg.EnableAdrsChecker = no => formData.IcDataList.ContainsKey(no);
            if (selModelDlg.ShowDialog(this) != DialogResult.OK) return;
            formData.SetIndoorData(selModelDlg.SelAdrs, selModelDlg.SelectedModelName, selModelDlg.SelectedCool, selModelDlg.SelectedFan, selModelDlg.SelectedStandby);
            foreach (var uct in flpIndoor.Controls.OfType<uctIndoor>()) uct.UpdateDisplay();
        }
    }
}
