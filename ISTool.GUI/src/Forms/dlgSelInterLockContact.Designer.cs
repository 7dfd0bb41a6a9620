using ISTool.GUI.Forms.Controls;

namespace ISTool.GUI.Forms
{
    partial class dlgSelInterLockContact
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgSelInterLockContact));
            this.btnOK = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.panel1 = new System.Windows.Forms.Panel();
            this.uctSelAe200 = new uctSelectNo();
            this.uctSelAeSubNo = new uctSelectNo();
            this.uctSelNo = new uctSelectNo();
            this.uctSelConNo = new uctSelectNo();
            this.lblContact = new System.Windows.Forms.Label();
            this.panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // btnOK
            // 
            resources.ApplyResources(this.btnOK, "btnOK");
            this.btnOK.Name = "btnOK";
            this.btnOK.UseVisualStyleBackColor = true;
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            // 
            // btnCancel
            // 
            resources.ApplyResources(this.btnCancel, "btnCancel");
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // panel1
            // 
            resources.ApplyResources(this.panel1, "panel1");
            this.panel1.Controls.Add(this.uctSelAe200);
            this.panel1.Controls.Add(this.uctSelAeSubNo);
            this.panel1.Name = "panel1";
            // 
            // uctSelAe200
            // 
            resources.ApplyResources(this.uctSelAe200, "uctSelAe200");
            this.uctSelAe200.LabelSize = new System.Drawing.Size(40, 23);
            this.uctSelAe200.Name = "uctSelAe200";
            this.uctSelAe200.NoFrom = 0;
            this.uctSelAe200.NoTo = 0;
            this.uctSelAe200.SelectionItems = new uctSelectNo.SelectionItem[] {
                new uctSelectNo.SelectionItem { Description = null, ID = 0, Text = "ae200" } };
            this.uctSelAe200.SelectionMode = uctSelectNo.SelectionModes.Exchange;
            this.uctSelAe200.SelectionType = uctSelectNo.SelectionTypes.Standard;
            this.uctSelAe200.TabStop = false;
            // 
            // uctSelAeSubNo
            // 
            resources.ApplyResources(this.uctSelAeSubNo, "uctSelAeSubNo");
            this.uctSelAeSubNo.LabelSize = new System.Drawing.Size(31, 23);
            this.uctSelAeSubNo.Name = "uctSelAeSubNo";
            this.uctSelAeSubNo.NoFrom = 1;
            this.uctSelAeSubNo.NoTo = 4;
            this.uctSelAeSubNo.SelectionItems = new uctSelectNo.SelectionItem[] {
                new uctSelectNo.SelectionItem { Description = null, ID = 1, Text = "Exp1" },
                new uctSelectNo.SelectionItem { Description = null, ID = 2, Text = "Exp2" },
                new uctSelectNo.SelectionItem { Description = null, ID = 3, Text = "Exp3" },
                new uctSelectNo.SelectionItem { Description = null, ID = 4, Text = "Exp4" } };
            this.uctSelAeSubNo.SelectionMode = uctSelectNo.SelectionModes.Exchange;
            this.uctSelAeSubNo.SelectionType = uctSelectNo.SelectionTypes.Standard;
            this.uctSelAeSubNo.TabStop = false;
            // 
            // uctSelNo
            // 
            resources.ApplyResources(this.uctSelNo, "uctSelNo");
            this.uctSelNo.LabelSize = new System.Drawing.Size(31, 23);
            this.uctSelNo.Name = "uctSelNo";
            this.uctSelNo.NoFrom = 1;
            this.uctSelNo.NoTo = 50;
            this.uctSelNo.SelectionItems = new uctSelectNo.SelectionItem[] {
                new uctSelectNo.SelectionItem { Description = null, ID = 1, Text = "1" },
                new uctSelectNo.SelectionItem { Description = null, ID = 2, Text = "2" },
                new uctSelectNo.SelectionItem { Description = null, ID = 3, Text = "3" },
                new uctSelectNo.SelectionItem { Description = null, ID = 4, Text = "4" },
                new uctSelectNo.SelectionItem { Description = null, ID = 5, Text = "5" },
                new uctSelectNo.SelectionItem { Description = null, ID = 6, Text = "6" },
                new uctSelectNo.SelectionItem { Description = null, ID = 7, Text = "7" },
                new uctSelectNo.SelectionItem { Description = null, ID = 8, Text = "8" },
                new uctSelectNo.SelectionItem { Description = null, ID = 9, Text = "9" },
                new uctSelectNo.SelectionItem { Description = null, ID = 10, Text = "10" },
                new uctSelectNo.SelectionItem { Description = null, ID = 11, Text = "11" },
                new uctSelectNo.SelectionItem { Description = null, ID = 12, Text = "12" },
                new uctSelectNo.SelectionItem { Description = null, ID = 13, Text = "13" },
                new uctSelectNo.SelectionItem { Description = null, ID = 14, Text = "14" },
                new uctSelectNo.SelectionItem { Description = null, ID = 15, Text = "15" },
                new uctSelectNo.SelectionItem { Description = null, ID = 16, Text = "16" },
                new uctSelectNo.SelectionItem { Description = null, ID = 17, Text = "17" },
                new uctSelectNo.SelectionItem { Description = null, ID = 18, Text = "18" },
                new uctSelectNo.SelectionItem { Description = null, ID = 19, Text = "19" },
                new uctSelectNo.SelectionItem { Description = null, ID = 20, Text = "20" },
                new uctSelectNo.SelectionItem { Description = null, ID = 21, Text = "21" },
                new uctSelectNo.SelectionItem { Description = null, ID = 22, Text = "22" },
                new uctSelectNo.SelectionItem { Description = null, ID = 23, Text = "23" },
                new uctSelectNo.SelectionItem { Description = null, ID = 24, Text = "24" },
                new uctSelectNo.SelectionItem { Description = null, ID = 25, Text = "25" },
                new uctSelectNo.SelectionItem { Description = null, ID = 26, Text = "26" },
                new uctSelectNo.SelectionItem { Description = null, ID = 27, Text = "27" },
                new uctSelectNo.SelectionItem { Description = null, ID = 28, Text = "28" },
                new uctSelectNo.SelectionItem { Description = null, ID = 29, Text = "29" },
                new uctSelectNo.SelectionItem { Description = null, ID = 30, Text = "30" },
                new uctSelectNo.SelectionItem { Description = null, ID = 31, Text = "31" },
                new uctSelectNo.SelectionItem { Description = null, ID = 32, Text = "32" },
                new uctSelectNo.SelectionItem { Description = null, ID = 33, Text = "33" },
                new uctSelectNo.SelectionItem { Description = null, ID = 34, Text = "34" },
                new uctSelectNo.SelectionItem { Description = null, ID = 35, Text = "35" },
                new uctSelectNo.SelectionItem { Description = null, ID = 36, Text = "36" },
                new uctSelectNo.SelectionItem { Description = null, ID = 37, Text = "37" },
                new uctSelectNo.SelectionItem { Description = null, ID = 38, Text = "38" },
                new uctSelectNo.SelectionItem { Description = null, ID = 39, Text = "39" },
                new uctSelectNo.SelectionItem { Description = null, ID = 40, Text = "40" },
                new uctSelectNo.SelectionItem { Description = null, ID = 41, Text = "41" },
                new uctSelectNo.SelectionItem { Description = null, ID = 42, Text = "42" },
                new uctSelectNo.SelectionItem { Description = null, ID = 43, Text = "43" },
                new uctSelectNo.SelectionItem { Description = null, ID = 44, Text = "44" },
                new uctSelectNo.SelectionItem { Description = null, ID = 45, Text = "45" },
                new uctSelectNo.SelectionItem { Description = null, ID = 46, Text = "46" },
                new uctSelectNo.SelectionItem { Description = null, ID = 47, Text = "47" },
                new uctSelectNo.SelectionItem { Description = null, ID = 48, Text = "48" },
                new uctSelectNo.SelectionItem { Description = null, ID = 49, Text = "49" },
                new uctSelectNo.SelectionItem { Description = null, ID = 50, Text = "50" } };
            this.uctSelNo.SelectionMode = uctSelectNo.SelectionModes.Exchange;
            this.uctSelNo.SelectionType = uctSelectNo.SelectionTypes.Frame;
            this.uctSelNo.TabStop = false;
            // 
            // uctSelConNo
            // 
            resources.ApplyResources(this.uctSelConNo, "uctSelConNo");
            this.uctSelConNo.LabelSize = new System.Drawing.Size(31, 23);
            this.uctSelConNo.Name = "uctSelConNo";
            this.uctSelConNo.NoFrom = 1;
            this.uctSelConNo.NoTo = 4;
            this.uctSelConNo.SelectionItems = new uctSelectNo.SelectionItem[] {
                new uctSelectNo.SelectionItem { Description = null, ID = 1, Text = "1" },
                new uctSelectNo.SelectionItem { Description = null, ID = 2, Text = "2" },
                new uctSelectNo.SelectionItem { Description = null, ID = 3, Text = "3" },
                new uctSelectNo.SelectionItem { Description = null, ID = 4, Text = "4" } };
            this.uctSelConNo.SelectionMode = uctSelectNo.SelectionModes.Toggle;
            this.uctSelConNo.SelectionType = uctSelectNo.SelectionTypes.Standard;
            this.uctSelConNo.TabStop = false;
            // 
            // lblContact
            // 
            resources.ApplyResources(this.lblContact, "lblContact");
            this.lblContact.Name = "lblContact";
            // 
            // dlgSelInterLockContact
            // 
            this.AcceptButton = this.btnOK;
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.btnCancel;
            this.Controls.Add(this.uctSelConNo);
            this.Controls.Add(this.lblContact);
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.uctSelNo);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnOK);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "dlgSelInterLockContact";
            this.ShowInTaskbar = false;
            this.Load += new System.EventHandler(this.dlgSelInterLockContact_Load);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.Button btnCancel;
        private uctSelectNo uctSelNo;
        private uctSelectNo uctSelAe200;
        private System.Windows.Forms.Panel panel1;
        private uctSelectNo uctSelAeSubNo;
        private uctSelectNo uctSelConNo;
        private System.Windows.Forms.Label lblContact;
    }
}
