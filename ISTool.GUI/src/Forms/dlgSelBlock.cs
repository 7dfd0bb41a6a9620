using ISTool.GUI.Forms.Controls;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// 省エネブロックに属するブロックの選択ダイアログ (CC毎)
    /// </summary>
    public class dlgSelBlock : Form
    {
        private const int BLOCK_MAX = 50;
        private readonly Label lblEneBlockName;
        private readonly uctSelectNo uctSelAe200 = new uctSelectNo { Location = new Point(10, 36), Size = new Size(120, 30), LabelSize = new Size(110, 23), SelectionMode = uctSelectNo.SelectionModes.Exchange };
        private readonly uctSelectNo uctSelAeSubNo = new uctSelectNo { Location = new Point(140, 36), Size = new Size(420, 60), LabelSize = new Size(90, 23), SelectionMode = uctSelectNo.SelectionModes.Exchange };
        private readonly uctSelectNo uctSelNo = new uctSelectNo { Location = new Point(10, 100), Size = new Size(550, 150), LabelSize = new Size(31, 23), NoFrom = 1, NoTo = BLOCK_MAX };

        public Dictionary<int, List<int>> SelBlockList;

        public Dictionary<int, Dictionary<int, string>> BlockNameList;

        public string EneBlockName { get => lblEneBlockName.Text; set => lblEneBlockName.Text = value; }

        public Func<int, bool> EnableAeSubNoChecker
        {
            set
            {
                uctSelAeSubNo.SetEnableChecker(value);
                uctSelAe200.SetEnableChecker(value);
            }
        }

        public Func<int, bool> EnableBlockChecker { set => uctSelNo.SetEnableChecker(value); }

        public int SelectedAeSubNo
        {
            get => uctSelAeSubNo.GetSelected().Concat(uctSelAe200.GetSelected()).First();
            set
            {
                uctSelAeSubNo.SetSelected(value);
                uctSelAe200.SetSelected(value);
            }
        }

        public dlgSelBlock()
        {
            DialogLayout.Setup(this, "Block", 570, 260).First().Click += btnOK_Click;
            lblEneBlockName = DialogLayout.Label(this, "", 10, 10, 550);
            Controls.AddRange(new Control[] { uctSelAe200, uctSelAeSubNo, uctSelNo });
            uctSelAe200.Initialize(new[] { new uctSelectNo.SelectionItem(0, GUI.Utility.StringCreator.CreateMainCCDisplay()) });
            uctSelAeSubNo.OnItemSelecting += uctSelAeSubNo_OnItemSelecting;
            uctSelAe200.OnItemSelecting += uctSelAeSubNo_OnItemSelecting;
            Load += (s, e) => { showBlocks(); ActiveControl = AcceptButton as Control; };
        }

        public void InitializeAeSubnoSelector(bool showAE200, IEnumerable<int> showSubCCs)
        {
            uctSelAe200.Visible = showAE200;
            uctSelAeSubNo.Initialize(showSubCCs.Select(n => new uctSelectNo.SelectionItem(n, GUI.Utility.StringCreator.CreateSubCCDisplay(n))).ToArray());
        }

        private void showBlocks()
        {
            List<int> blocks;
            uctSelNo.SetSelected(SelBlockList.TryGetValue(SelectedAeSubNo, out blocks) ? blocks : new List<int>());
            uctSelNo.updateLabelProperties();
            Dictionary<int, string> names;
            BlockNameList.TryGetValue(SelectedAeSubNo, out names);
            for (int no = 1; no <= BLOCK_MAX; no++)
            {
                string name = null;
                names?.TryGetValue(no, out name);
                uctSelNo.SetTooltipText(no, name);
            }
        }

        private void uctSelAeSubNo_OnItemSelecting(object sender, ItemSelectingEventArgs e)
        {
            SelBlockList[SelectedAeSubNo] = uctSelNo.GetSelected().ToList();
            SelectedAeSubNo = e.SelectedNo;
            showBlocks();
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            SelBlockList[SelectedAeSubNo] = uctSelNo.GetSelected().ToList();
        }
    }
}
