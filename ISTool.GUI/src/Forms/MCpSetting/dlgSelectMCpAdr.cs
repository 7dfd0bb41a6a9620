/*
 * The dialog lets the user choose one address from two number pickers: one holding only ID 0
 * (shown as "PI") and one holding IDs 1 to 50. Both pickers get the same enable checker and the
 * same selecting handler, so together they work as one single-choice list. EnableAdrChecker and
 * SelectedAdr write through to both pickers, and the SelectedAdr getter reads both back.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using ISTool.GUI.Forms.Controls;

namespace ISTool.GUI.Forms.MCpSetting
{
    public partial class dlgSelectMCpAdr : Form
    {
        public Func<int,bool> EnableAdrChecker
        {
            set
            {
                uctSelectAdrZero.SetEnableChecker(value);
                uctSelectAdrs.SetEnableChecker(value);
            }
        }

        public int? SelectedAdr {
            // Gathers the zero picker's selection before the 1 to 50 picker's and returns the
            // first ID, or null when neither has one. For example, if only 0 is selected, the
            // result is 0.
            get {
                var sA = new System.Collections.Generic.List<int>();
                sA.AddRange(uctSelectAdrZero.GetSelected());
                sA.AddRange(uctSelectAdrs.GetSelected());
                if (sA.Count() <= 0) {
                    return null;
                }
                else {
                    return sA.First();
                }
            }
            set {
                uctSelectAdrZero.SetSelected(value);
                uctSelectAdrs.SetSelected(value);
            }
        }
        
        public dlgSelectMCpAdr() {
            InitializeComponent();

            uctSelectAdrZero.OnItemSelecting += uctSelectAdr_OnItemSelecting;
            uctSelectAdrs.OnItemSelecting += uctSelectAdr_OnItemSelecting;
        }

        private void uctSelectAdr_OnItemSelecting(object sender, ItemSelectingEventArgs e) {
            int iSel = 0;
            iSel += uctSelectAdrZero.GetSelected().Count();
            iSel += uctSelectAdrs.GetSelected().Count();
            // A new selection is cancelled whenever either picker already holds one, which keeps
            // at most one address chosen across both.
            e.Cancel = ( iSel >= 1 );
        }

        private void dlgSelectMCpAdr_Load(object sender, EventArgs e) {
            // Gives the OK button focus when the dialog opens, rather than one of the pickers.
            ActiveControl = btnOK;
        }

        private void btnOK_Click(object sender, EventArgs e) {
            this.DialogResult = DialogResult.OK;
            this.Close();
        }

        private void btnCancel_Click(object sender, EventArgs e) {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }
    }
}
