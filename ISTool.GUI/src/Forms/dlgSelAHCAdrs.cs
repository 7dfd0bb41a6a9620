/*
 * Lets the user pick numbers 201 to 250 for one group, up to a limit. The caller sets GroupName,
 * SelAdrs and MaxCnt before showing the dialog. Load copies these into the controls, and OK writes
 * the chosen numbers back into SelAdrs.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms
{
    public partial class dlgSelAHCAdrs : Form
    {
        public int GroupNo { private get; set; }
        public string GroupName { private get; set; }
        public List<int> SelAdrs { get; set; }
        public int MaxCnt { private get; set; }
        /// <summary>
        /// The lambda reads GroupNo each time the control calls it, so the check uses the group
        /// number set at that moment.
        /// </summary>
        public Func<int, int, bool> EnableAdrChecker
        {
            set
            {
                uctSelNo.SetEnableChecker((no) =>
                {
                    return value(GroupNo, no);
                });
            }
        }

        public dlgSelAHCAdrs()
        {
            InitializeComponent();
            uctSelNo.OnItemSelecting += uctSelNo_OnItemSelecting;
        }

        

        private void uctSelNo_OnItemSelecting(object sender, Controls.ItemSelectingEventArgs e)
        {
            e.Cancel = !checkCanSelect(e.SelectedNo);
        }

        #region EventHandlers
        private void dlgSelAHCAdrs_Load(object sender, EventArgs e)
        {
            this.lblGroupName.Text = GroupName;
            this.uctSelNo.SetSelected(SelAdrs);
            this.ActiveControl = this.btnOK;
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            // SelAdrs is replaced here, on OK only.
            SelAdrs = uctSelNo.GetSelected().ToList();
            this.DialogResult = DialogResult.OK;
            this.Close();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }
        #endregion


        private bool checkCanSelect(object no)
        {
            // With MaxCnt 3 and three numbers already selected, 3 < 3 is false, so the selection
            // is cancelled. If MaxCnt is left at 0, every selection is cancelled. The candidate
            // number is not used.
            return uctSelNo.GetSelected().Count() < MaxCnt ;
        }
    }
}
