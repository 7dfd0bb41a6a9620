using ISTool.GUI.FormData;
using ISTool.GUI.Utility;
using System;
using System.Drawing;
using System.Windows.Forms;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// グループ設定画面の1行 (グループ名・室内機・RC・SC・AHC)
    /// </summary>
    public class uctGroup : UserControl
    {
        private const int ADRS_DISP_MAX = 16;
        private GroupData.GroupInfo frmGroupInfo;
        private readonly TextBox txtGroupName = new TextBox { Location = new Point(40, 14), Size = new Size(150, 20), MaxLength = 20 };
        private readonly Button btnIndoor = new Button { Location = new Point(196, 4), Size = new Size(44, 40) };
        private readonly Label lblIndoor = new Label { Location = new Point(244, 4), Size = new Size(220, 40) };
        private readonly Button btnRC = new Button { Location = new Point(468, 4), Size = new Size(40, 40), Text = "RC" };
        private readonly Label lblRC = new Label { Location = new Point(510, 4), Size = new Size(70, 40) };
        private readonly Button btnSC = new Button { Location = new Point(584, 4), Size = new Size(40, 40), Text = "SC" };
        private readonly Label lblSC = new Label { Location = new Point(626, 4), Size = new Size(70, 40) };
        private readonly Button btnAHC = new Button { Location = new Point(700, 4), Size = new Size(44, 40), Text = "AHC" };
        private readonly Label lblAHC = new Label { Location = new Point(746, 4), Size = new Size(60, 40) };

        public int GroupNo { get; private set; }

        public event Action<uctGroup> IndoorClickEvent = c => { };
        public event Action<uctGroup> RCClickEvent = c => { };
        public event Action<uctGroup> SCClickEvent = c => { };
        public event Action<uctGroup> AHCClickEvent = c => { };

        public uctGroup(int no)
        {
            GroupNo = no;
            Size = new Size(810, 48);
            BorderStyle = BorderStyle.FixedSingle;
            BackColor = Color.White;
            Controls.Add(new Label { Text = no.ToString(), Location = new Point(4, 16), Size = new Size(32, 20) });
            Controls.AddRange(new Control[] { txtGroupName, btnIndoor, lblIndoor, btnRC, lblRC, btnSC, lblSC, btnAHC, lblAHC });
            btnIndoor.Click += (s, e) => { UpdateGroupName(); IndoorClickEvent(this); };
            btnRC.Click += (s, e) => { UpdateGroupName(); RCClickEvent(this); };
            btnSC.Click += (s, e) => { UpdateGroupName(); SCClickEvent(this); };
            btnAHC.Click += (s, e) => { UpdateGroupName(); AHCClickEvent(this); };
        }

        public void UpdateDisplay(GroupData.GroupInfo info)
        {
            frmGroupInfo = info;
            txtGroupName.Text = info.GetGroupName();
            var adrs = info.GetIndoorAdrs();
            btnIndoor.Image = adrs.Count == 0 ? null : IconImage.GetIndoorIconImage(info.IconNo) ?? IconImage.GetIndoorIconImage(GroupData.GroupInfo.DefaultIconNo_IC);
            lblIndoor.Text = info.SelModel == GroupData.SelModelList.DC
                ? StringCreator.CreateDCAdrsString(adrs, ADRS_DISP_MAX, true)
                : StringCreator.CreateAdrsString(new System.Collections.Generic.List<int>(adrs.Keys), ADRS_DISP_MAX, true);
            btnRC.Enabled = btnSC.Enabled = btnAHC.Enabled = info.IsEnableRC();
            lblRC.Text = StringCreator.CreateAdrsString(info.GetRCAdrs(), ADRS_DISP_MAX, true);
            lblSC.Text = StringCreator.CreateAdrsString(info.GetSCAdrs(), ADRS_DISP_MAX, true);
            lblAHC.Text = StringCreator.CreateAdrsString(info.GetAHCAdrs(), ADRS_DISP_MAX, true);
            btnAHC.Visible = lblAHC.Visible = AppSettings.EnableAHC;
        }

        /// <summary>
        /// 入力中のグループ名をデータへ反映
        /// </summary>
        public void UpdateGroupName()
        {
            if (frmGroupInfo != null) frmGroupInfo.Name = txtGroupName.Text;
        }
    }
}
