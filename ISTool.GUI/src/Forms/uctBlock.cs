using ISTool.GUI.FormData;
using ISTool.GUI.Utility;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// ブロック設定画面の1行 (ブロック名・所属グループ)
    /// </summary>
    public class uctBlock : UserControl
    {
        private const int GROUP_DISP_MAX = 50;
        private BlockData.BlockInfo frmBlockInfo;
        private readonly TextBox txtBlockName = new TextBox { Location = new Point(40, 14), Size = new Size(150, 20), MaxLength = 20 };
        private readonly Button btnGroup = new Button { Location = new Point(196, 4), Size = new Size(44, 40) };
        private readonly Label lblGroup = new Label { Location = new Point(244, 4), Size = new Size(440, 40) };

        public int BlockNo { get; private set; }

        public event EventHandler<GroupSelectedEventArgs> OnGroupSelected = (a, b) => { };

        public uctBlock(int no)
        {
            BlockNo = no;
            Size = new Size(690, 48);
            BorderStyle = BorderStyle.FixedSingle;
            BackColor = Color.White;
            btnGroup.Image = ImageResource.Resources_Icon_Etc.Group_On;
            Controls.Add(new Label { Text = no.ToString(), Location = new Point(4, 16), Size = new Size(32, 20) });
            Controls.AddRange(new Control[] { txtBlockName, btnGroup, lblGroup });
            btnGroup.Click += btnGroup_Click;
        }

        public void UpdateDisplay(BlockData.BlockInfo info)
        {
            frmBlockInfo = info;
            txtBlockName.Text = info.GetBlockName(info.Groups.Count > 0);
            lblGroup.Text = StringCreator.CreateAdrsString(info.Groups, GROUP_DISP_MAX, true);
        }

        public void UpdateFormdata()
        {
            if (frmBlockInfo != null) frmBlockInfo.BlockName = txtBlockName.Text;
        }

        private void btnGroup_Click(object sender, EventArgs e)
        {
            UpdateFormdata();
            var args = new GroupSelectedEventArgs(BlockNo, new List<int>(frmBlockInfo.Groups));
            OnGroupSelected(this, args);
            if (args.Cancel) return;
            frmBlockInfo.Groups = args.Groups;
            UpdateDisplay(frmBlockInfo);
        }

        public class GroupSelectedEventArgs : CancelEventArgs
        {
            public int BlockNo { get; set; }
            public List<int> Groups { get; set; }

            public GroupSelectedEventArgs(int blockNo, List<int> groups)
            {
                BlockNo = blockNo;
                Groups = groups;
            }
        }
    }
}
