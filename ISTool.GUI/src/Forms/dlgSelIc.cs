/*
 * A modal dialog for toggling numbers 1 to 50 on the embedded selection control and reading the
 * chosen ones back as a list. OK and Cancel only set DialogResult, and the Load handler gives the
 * OK button focus.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace ISTool.GUI.Forms
{
    public partial class dlgSelIc : Form
    {
        public List<int> SelectedAdrs
        {
            get
            {
                // Builds a new list from the control's selection, so callers can change the result
                // without touching what the control returned.
                return new List<int>(this.uctSelNo.GetSelected());
            }
            set
            {
                this.uctSelNo.SetSelected(value);
            }
        }

        public Func<int, bool> EnableAdrsChecker
        {
            set
            {
                // The delegate is wrapped and passed on, so the control asks the caller's rule
                // about each number.
                this.uctSelNo.SetEnableChecker((no) => value(no));
            }
        }

        public dlgSelIc()
        {
            InitializeComponent();
        }

        private void dlgSelIc_Load(object sender, EventArgs e)
        {
            // フォーカスをOK設定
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
