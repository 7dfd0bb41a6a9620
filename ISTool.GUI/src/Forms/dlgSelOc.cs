/*
 * A modal dialog for choosing one number from the selector control, which the designer fills with
 * 51 to 100 in toggle mode. Callers can set an enable predicate, preset or read the choice through
 * SelectedAdrs, and check DialogResult after OK or Cancel.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using ISTool.GUI.Forms.Controls;

namespace ISTool.GUI.Forms
{
    public partial class dlgSelOc : Form
    {
        public Func<int, bool> EnableAdrsChecker
        {
            set
            {
                // Write-only; the predicate goes straight to the selector control.
                this.uctSelNo.SetEnableChecker(value);
            }
        }

        public int? SelectedAdrs
        {
            get
            {
                var selectedKeys = uctSelNo.GetSelected();

                // Yields the first selected key, or null when nothing is selected.
                return selectedKeys.Count() > 0
                    ? selectedKeys.First()
                    : (int?)null;
            }
            set
            {
                uctSelNo.SetSelected(value);
            }
        }

        public dlgSelOc()
        {
            InitializeComponent();

            this.uctSelNo.OnItemSelecting += uctSelNo_OnItemSelecting;
        }

        private void uctSelNo_OnItemSelecting(object sender, ItemSelectingEventArgs e)
        {
            int countSelected = uctSelNo.GetSelected().Count();

            // Refuses a new selection once one item is already selected.
            e.Cancel = (countSelected >= 1);
        }

        private void dlgSelOc_Load(object sender, EventArgs e)
        {
            // Gives OK the initial focus instead of the selector.
            this.ActiveControl = btnOK;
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
