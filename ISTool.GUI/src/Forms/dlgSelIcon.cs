using ISTool.GUI.Forms.Controls;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// グループアイコン選択ダイアログ (SelIconNo 0 = 既定アイコン DefIconNo)
    /// </summary>
    public class dlgSelIcon : Form
    {
        private readonly Label lblGroupName;
        private readonly FlowLayoutPanel flpIcon = new FlowLayoutPanel { Location = new Point(10, 36), Size = new Size(500, 270), AutoScroll = true };
        private readonly uctSelectionRadioButton[] rdoIcons;

        public string GroupName { set { lblGroupName.Text = value; } }

        public int DefIconNo { get; set; }

        public int SelIconNo
        {
            get { var r = rdoIcons.FirstOrDefault(b => b.Checked); return r == null ? 0 : (int)r.Tag; }
            set
            {
                int no = value == 0 ? DefIconNo : value;
                foreach (var r in rdoIcons) r.Checked = (int)r.Tag == no;
            }
        }

        public dlgSelIcon()
        {
            DialogLayout.Setup(this, "Icon", 520, 310);
            lblGroupName = DialogLayout.Label(this, "", 10, 10, 500);
            rdoIcons = IconImage.IconNoList.Select(no => new uctSelectionRadioButton { Tag = no, Image = IconImage.GetIndoorIconImage(no), Size = new Size(58, 48), BackColor = Color.White }).ToArray();
            flpIcon.Controls.AddRange(rdoIcons);
            Controls.Add(flpIcon);
        }
    }
}
