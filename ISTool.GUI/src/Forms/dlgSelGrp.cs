/*
 * Modal dialog for toggling the group numbers of one block. The caller sets BlockName,
 * EnableGroupChecker, SelectedGrp and GrpNameToolTip before calling ShowDialog, then reads
 * SelectedGrp back after an OK result.
 */
namespace ISTool.GUI.Forms
{
    using System;
    using System.Collections.Generic;
    using System.Windows.Forms;

    public partial class dlgSelGrp : Form
    {
        public string BlockName
        {
            get { return this.lblBlockName.Text; }
            set { this.lblBlockName.Text = value; }
        }

        public Func<int, bool> EnableGroupChecker
        {
            set { this.uctSelNo.SetEnableChecker(value); }
        }

        public List<int> SelectedGrp
        {
            // Copies the control's selection into a new list, so later edits to the returned list
            // do not reach the control.
            get { return new List<int>(this.uctSelNo.GetSelected()); }
            set { this.uctSelNo.SetSelected(value); }
        }

        public Dictionary<int, string> GrpNameToolTip
        {
            set
            {
                // Walks every number from NoFrom to NoTo (1 to 50 as designed). Numbers missing
                // from the dictionary get a null tooltip, which clears any text left over from an
                // earlier call.
                for (int no = this.uctSelNo.NoFrom; no <= this.uctSelNo.NoTo; no++)
                {
                    if (value.ContainsKey(no))
                    {
                        this.uctSelNo.SetTooltipText(no, value[no]);
                    }
                    else
                    {
                        this.uctSelNo.SetTooltipText(no, null);
                    }
                }
            }
        }

        public dlgSelGrp()
        {
            this.InitializeComponent();
        }

        private void dlgSelGrp_Load(object sender, EventArgs e)
        {
            this.ActiveControl = this.btnOK;
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.OK;
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
        }
    }
}
