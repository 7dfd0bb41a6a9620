/*
 * Shows the numbered selector built in InitializeComponent (items 1 to 50, toggle mode), checks
 * the addresses passed in SelAdrs on load, and limits how many can be checked to MaxCnt. Pressing
 * OK replaces SelAdrs with the current selection; Cancel leaves it as passed.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

using ISTool.GUI.Forms.Controls;


namespace ISTool.GUI.Forms.InterLockLC
{
    using ISTool.GUI.Forms.Controls;
    using System.Collections.Generic;
    using System.Windows.Forms;
    public partial class dlgSelICAdr : Form
    {
        public int LCAdr { private get; set; }
        public List<int> SelAdrs { get; set; }
        public int MaxCnt { private get; set; }
        public int LCNo;
        /// <summary>
        /// The lambda reads LCNo each time the checker runs, not when this setter is called.
        /// </summary>
        public Func<int, int, bool> EnableAdrChecker
        { set { uctSelNo.SetEnableChecker(no => value(LCNo, no)); } }

        public dlgSelICAdr()
        {
            InitializeComponent();
            uctSelNo.OnItemSelecting += uctSelNo_OnItemSelecting;
        }

        private void uctSelNo_OnItemSelecting(object sender, ItemSelectingEventArgs e)
        {
            // For example, with MaxCnt 3 and three items checked, a fourth is refused. If MaxCnt
            // is left at 0, every selection is refused.
            e.Cancel = uctSelNo.GetSelected().Count() >= MaxCnt;
        }
        private void dlgSelICAdr_Load(object sender, EventArgs e)
        {
            // An LCAdr of 0 shows a blank label.
            if (LCAdr != 0)
            {
                lblLCNo.Text = LCAdr.ToString();
            }
            else
            {
                lblLCNo.Text = "";
            }

            uctSelNo.SetSelected(SelAdrs);

            // エンターキーでＯＫスタートに対応
            this.ActiveControl = btnOK;
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            SelAdrs = uctSelNo.GetSelected().ToList<int>();
            this.DialogResult = DialogResult.OK;
            this.Close();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }
    }
}
