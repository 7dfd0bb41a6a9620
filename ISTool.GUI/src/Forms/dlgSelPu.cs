/*
 * Dialog for picking numbers from the uctSelectNo control, which the designer fills with items 51
 * to 100 in toggle mode. Callers set EnableAdrsChecker and SelectedAdrs before showing it, and
 * read SelectedAdrs after OK closes it.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace ISTool.GUI.Forms {

	public partial class dlgSelPu : Form {

		public dlgSelPu() {
			InitializeComponent();
		}

		private void dlgSelPu_Load(object sender, EventArgs e) {
			this.ActiveControl = this.btnOK;
		}

		private void btnOK_Click(object sender, EventArgs e) {
			DialogResult = DialogResult.OK;
		}

		private void btnCancel_Click(object sender, EventArgs e) {
			DialogResult = DialogResult.Cancel;
		}

		public Func<int, bool> EnableAdrsChecker {
			set { this.uctSelNo.SetEnableChecker((adrs) => { return value(adrs); }); }
		}

		public List<int> SelectedAdrs {
			get { return new List<int>(this.uctSelNo.GetSelected()); }
			set { this.uctSelNo.SetSelected(value); }
		}
	}
}
