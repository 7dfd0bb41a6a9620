using ISTool.GUI.Controller;
using ISTool.GUI.FormData;
using ISTool.GUI.Forms.Controls;
using ISTool.GUI.Utility;
using System;
using System.Drawing;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.InterLockLC
{
    /// <summary>
    /// LC連動画面 (行毎に連動元 LC と連動先室内機を選ぶ)
    /// </summary>
    public class frmInterLockLC : uctBase
    {
        private InterLockLCData formData;
        private readonly dlgSelLCAdr selLCDlg = new dlgSelLCAdr();
        private readonly dlgSelICAdr selICDlg = new dlgSelICAdr();
        private readonly FlowLayoutPanel_DoubleBuffered flpRows = new FlowLayoutPanel_DoubleBuffered { Location = new Point(4, 4), AutoScroll = true, Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right };
        private readonly Label[] lblLC = new Label[InterLockLCData.ROW_MAX], lblIC = new Label[InterLockLCData.ROW_MAX];

        public frmInterLockLC()
        {
            lblSetTitle.Text = "LC interlock";
            flpRows.Size = new Size(Math.Max(200, pnlContents.Width - 8), Math.Max(100, pnlContents.Height - 8));
            for (int i = 0; i < InterLockLCData.ROW_MAX; i++)
            {
                int no = i + 1;
                var row = new Panel { Size = new Size(560, 30), BorderStyle = BorderStyle.FixedSingle, BackColor = Color.White };
                var btnLC = new Button { Text = "LC", Location = new Point(40, 2), Size = new Size(50, 24) };
                var btnIC = new Button { Text = "IC", Location = new Point(150, 2), Size = new Size(50, 24) };
                lblLC[i] = new Label { Location = new Point(94, 6), Size = new Size(50, 20) };
                lblIC[i] = new Label { Location = new Point(204, 6), Size = new Size(350, 20) };
                btnLC.Click += (s, e) => selectLC(no);
                btnIC.Click += (s, e) => selectIC(no);
                row.Controls.AddRange(new Control[] { new Label { Text = no.ToString(), Location = new Point(4, 6), Size = new Size(32, 20) }, btnLC, lblLC[i], btnIC, lblIC[i] });
                flpRows.Controls.Add(row);
            }
            pnlContents.Controls.Add(flpRows);
        }

        protected override void loadData(ctlModel model)
        {
            formData = new InterLockLCData(model.DataModel);
        }

        protected override ComboBoxData[] getSelectableCcs(ctlModel model)
        {
            return model.EnumerateMnetCCs();
        }

        protected override void dispData(CcID_form no)
        {
            formData.LoadFromModel(no);
            for (int i = 1; i <= InterLockLCData.ROW_MAX; i++) showRow(i);
            flpRows.ResetScrollPosition();
        }

        private void showRow(int no)
        {
            var info = formData.GetInfo(no);
            lblLC[no - 1].Text = info.LCAdr == 0 ? "" : info.LCAdr.ToString();
            lblIC[no - 1].Text = StringCreator.CreateAdrsString(info.ICAdrs, InterLockLCData.IC_MAX);
        }

        protected override bool isDataChanged()
        {
            return formData.IsDataChanged();
        }

        protected override void decideData()
        {
            formData.SaveToModel();
        }

        private void selectLC(int no)
        {
            var info = formData.GetInfo(no);
            selLCDlg.LCNo = no;
            selLCDlg.MaxCnt = 1;
            selLCDlg.SelAdrs = info.LCAdr;
            selLCDlg.EnableAdrChecker = formData.IsEnableLCAdr;
            if (selLCDlg.ShowDialog(this) != DialogResult.OK) return;
            info.LCAdr = selLCDlg.SelAdrs;
            showRow(no);
        }

        private void selectIC(int no)
        {
            var info = formData.GetInfo(no);
            selICDlg.LCNo = no;
            selICDlg.LCAdr = info.LCAdr;
            selICDlg.MaxCnt = InterLockLCData.IC_MAX;
            selICDlg.SelAdrs = info.ICAdrs;
            selICDlg.EnableAdrChecker = formData.IsEnableICAdr;
            if (selICDlg.ShowDialog(this) != DialogResult.OK) return;
            info.ICAdrs = selICDlg.SelAdrs;
            showRow(no);
        }
    }
}
