/*
 * Lets the user pick addresses for one group, capped at MaxCnt picks. The caller sets GroupNo,
 * GroupName, SelAdrs, MaxCnt and optionally EnableAdrChecker before showing; Load preselects
 * SelAdrs, and OK overwrites SelAdrs with the final selection.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms
{
    public partial class dlgSelRCAdrs : Form
    {
        public int GroupNo { private get; set; }
        public string GroupName { private get; set; } = null;
        /// <summary>
        /// Возвращаемые значения - адреса
        /// </summary>
        public List<int> SelAdrs { get; set; }
        public int MaxCnt { private get; set; }
        public Func<int, int, bool> EnableAdrChecker
        {
            set
            {
                // The lambda reads GroupNo each time an address is checked, so it uses the group
                // number current at that moment.
                uctSelNo.SetEnableChecker((no) => value(GroupNo, no));
            }
        }

        public dlgSelRCAdrs()
        {
            InitializeComponent();
            uctSelNo.OnItemSelecting += uctSelNo_OnItemSelecting;
        }

        private void uctSelNo_OnItemSelecting(object sender, Controls.ItemSelectingEventArgs e)
        {
            e.Cancel = !checkCanSelect(e.SelectedNo);
        }

        private void dlgSelRCAdrs_Load(object sender, EventArgs e)
        {
            lblGroupName.Text = GroupName;
            uctSelNo.SetSelected(SelAdrs);
            ActiveControl = btnOK;
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            SelAdrs = uctSelNo.GetSelected().ToList();
            DialogResult = DialogResult.OK;
            this.Close();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        private bool checkCanSelect(object no)
        {
            // Counts the selection before the new item is added: with MaxCnt 3 and two selected, 2
            // < 3 allows it, but a third blocks further picks. MaxCnt left at 0 blocks every pick.
            return uctSelNo.GetSelected().Count() < MaxCnt;
        }
    }
}
