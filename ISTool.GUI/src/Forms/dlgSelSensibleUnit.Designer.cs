using ISTool.GUI.Forms.Controls;

namespace ISTool.GUI.Forms
{
    partial class dlgSelSensibleUnit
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgSelSensibleUnit));
            this.uctSelIndoorNo = new ISTool.GUI.Forms.Controls.uctSelectNo();
            this.pnlButton2 = new System.Windows.Forms.Panel();
            this.btnCancel = new System.Windows.Forms.Button();
            this.btnOK = new System.Windows.Forms.Button();
            this.pnlButton = new System.Windows.Forms.Panel();
            this.pnlRCAdrs = new System.Windows.Forms.Panel();
            this.uctSelRCNo = new ISTool.GUI.Forms.Controls.uctSelectNo();
            this.pnlButton2.SuspendLayout();
            this.pnlButton.SuspendLayout();
            this.pnlRCAdrs.SuspendLayout();
            this.SuspendLayout();
            // 
            // uctSelIndoorNo
            // 
            resources.ApplyResources(this.uctSelIndoorNo, "uctSelIndoorNo");
            this.uctSelIndoorNo.LabelSize = new System.Drawing.Size(31, 23);
            this.uctSelIndoorNo.Name = "uctSelIndoorNo";
            this.uctSelIndoorNo.NoFrom = 1;
            this.uctSelIndoorNo.NoTo = 50;
            this.uctSelIndoorNo.SelectionItems = new uctSelectNo.SelectionItem[] {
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
                new uctSelectNo.SelectionItem { Description = null, ID = 50, Text = "50" }};
            this.uctSelIndoorNo.SelectionMode = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionModes.Toggle;
            this.uctSelIndoorNo.SelectionType = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionTypes.Standard;
            this.uctSelIndoorNo.TabStop = false;
            // 
            // pnlButton2
            // 
            resources.ApplyResources(this.pnlButton2, "pnlButton2");
            this.pnlButton2.Controls.Add(this.btnCancel);
            this.pnlButton2.Controls.Add(this.btnOK);
            this.pnlButton2.Name = "pnlButton2";
            // 
            // btnCancel
            // 
            resources.ApplyResources(this.btnCancel, "btnCancel");
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // btnOK
            // 
            resources.ApplyResources(this.btnOK, "btnOK");
            this.btnOK.Name = "btnOK";
            this.btnOK.UseVisualStyleBackColor = true;
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            // 
            // pnlButton
            // 
            resources.ApplyResources(this.pnlButton, "pnlButton");
            this.pnlButton.Controls.Add(this.pnlButton2);
            this.pnlButton.Name = "pnlButton";
            // 
            // pnlRCAdrs
            // 
            resources.ApplyResources(this.pnlRCAdrs, "pnlRCAdrs");
            this.pnlRCAdrs.Controls.Add(this.uctSelRCNo);
            this.pnlRCAdrs.Name = "pnlRCAdrs";
            // 
            // uctSelRCNo
            // 
            resources.ApplyResources(this.uctSelRCNo, "uctSelRCNo");
            this.uctSelRCNo.LabelSize = new System.Drawing.Size(31, 23);
            this.uctSelRCNo.Name = "uctSelRCNo";
            this.uctSelRCNo.NoFrom = 101;
            this.uctSelRCNo.NoTo = 200;
            this.uctSelRCNo.SelectionItems = new uctSelectNo.SelectionItem[] {
                new uctSelectNo.SelectionItem { Description = null, ID = 101, Text = "101" },
                new uctSelectNo.SelectionItem { Description = null, ID = 102, Text = "102" },
                new uctSelectNo.SelectionItem { Description = null, ID = 103, Text = "103" },
                new uctSelectNo.SelectionItem { Description = null, ID = 104, Text = "104" },
                new uctSelectNo.SelectionItem { Description = null, ID = 105, Text = "105" },
                new uctSelectNo.SelectionItem { Description = null, ID = 106, Text = "106" },
                new uctSelectNo.SelectionItem { Description = null, ID = 107, Text = "107" },
                new uctSelectNo.SelectionItem { Description = null, ID = 108, Text = "108" },
                new uctSelectNo.SelectionItem { Description = null, ID = 109, Text = "109" },
                new uctSelectNo.SelectionItem { Description = null, ID = 110, Text = "110" },
                new uctSelectNo.SelectionItem { Description = null, ID = 111, Text = "111" },
                new uctSelectNo.SelectionItem { Description = null, ID = 112, Text = "112" },
                new uctSelectNo.SelectionItem { Description = null, ID = 113, Text = "113" },
                new uctSelectNo.SelectionItem { Description = null, ID = 114, Text = "114" },
                new uctSelectNo.SelectionItem { Description = null, ID = 115, Text = "115" },
                new uctSelectNo.SelectionItem { Description = null, ID = 116, Text = "116" },
                new uctSelectNo.SelectionItem { Description = null, ID = 117, Text = "117" },
                new uctSelectNo.SelectionItem { Description = null, ID = 118, Text = "118" },
                new uctSelectNo.SelectionItem { Description = null, ID = 119, Text = "119" },
                new uctSelectNo.SelectionItem { Description = null, ID = 120, Text = "120" },
                new uctSelectNo.SelectionItem { Description = null, ID = 121, Text = "121" },
                new uctSelectNo.SelectionItem { Description = null, ID = 122, Text = "122" },
                new uctSelectNo.SelectionItem { Description = null, ID = 123, Text = "123" },
                new uctSelectNo.SelectionItem { Description = null, ID = 124, Text = "124" },
                new uctSelectNo.SelectionItem { Description = null, ID = 125, Text = "125" },
                new uctSelectNo.SelectionItem { Description = null, ID = 126, Text = "126" },
                new uctSelectNo.SelectionItem { Description = null, ID = 127, Text = "127" },
                new uctSelectNo.SelectionItem { Description = null, ID = 128, Text = "128" },
                new uctSelectNo.SelectionItem { Description = null, ID = 129, Text = "129" },
                new uctSelectNo.SelectionItem { Description = null, ID = 130, Text = "130" },
                new uctSelectNo.SelectionItem { Description = null, ID = 131, Text = "131" },
                new uctSelectNo.SelectionItem { Description = null, ID = 132, Text = "132" },
                new uctSelectNo.SelectionItem { Description = null, ID = 133, Text = "133" },
                new uctSelectNo.SelectionItem { Description = null, ID = 134, Text = "134" },
                new uctSelectNo.SelectionItem { Description = null, ID = 135, Text = "135" },
                new uctSelectNo.SelectionItem { Description = null, ID = 136, Text = "136" },
                new uctSelectNo.SelectionItem { Description = null, ID = 137, Text = "137" },
                new uctSelectNo.SelectionItem { Description = null, ID = 138, Text = "138" },
                new uctSelectNo.SelectionItem { Description = null, ID = 139, Text = "139" },
                new uctSelectNo.SelectionItem { Description = null, ID = 140, Text = "140" },
                new uctSelectNo.SelectionItem { Description = null, ID = 141, Text = "141" },
                new uctSelectNo.SelectionItem { Description = null, ID = 142, Text = "142" },
                new uctSelectNo.SelectionItem { Description = null, ID = 143, Text = "143" },
                new uctSelectNo.SelectionItem { Description = null, ID = 144, Text = "144" },
                new uctSelectNo.SelectionItem { Description = null, ID = 145, Text = "145" },
                new uctSelectNo.SelectionItem { Description = null, ID = 146, Text = "146" },
                new uctSelectNo.SelectionItem { Description = null, ID = 147, Text = "147" },
                new uctSelectNo.SelectionItem { Description = null, ID = 148, Text = "148" },
                new uctSelectNo.SelectionItem { Description = null, ID = 149, Text = "149" },
                new uctSelectNo.SelectionItem { Description = null, ID = 150, Text = "150" },
                new uctSelectNo.SelectionItem { Description = null, ID = 151, Text = "151" },
                new uctSelectNo.SelectionItem { Description = null, ID = 152, Text = "152" },
                new uctSelectNo.SelectionItem { Description = null, ID = 153, Text = "153" },
                new uctSelectNo.SelectionItem { Description = null, ID = 154, Text = "154" },
                new uctSelectNo.SelectionItem { Description = null, ID = 155, Text = "155" },
                new uctSelectNo.SelectionItem { Description = null, ID = 156, Text = "156" },
                new uctSelectNo.SelectionItem { Description = null, ID = 157, Text = "157" },
                new uctSelectNo.SelectionItem { Description = null, ID = 158, Text = "158" },
                new uctSelectNo.SelectionItem { Description = null, ID = 159, Text = "159" },
                new uctSelectNo.SelectionItem { Description = null, ID = 160, Text = "160" },
                new uctSelectNo.SelectionItem { Description = null, ID = 161, Text = "161" },
                new uctSelectNo.SelectionItem { Description = null, ID = 162, Text = "162" },
                new uctSelectNo.SelectionItem { Description = null, ID = 163, Text = "163" },
                new uctSelectNo.SelectionItem { Description = null, ID = 164, Text = "164" },
                new uctSelectNo.SelectionItem { Description = null, ID = 165, Text = "165" },
                new uctSelectNo.SelectionItem { Description = null, ID = 166, Text = "166" },
                new uctSelectNo.SelectionItem { Description = null, ID = 167, Text = "167" },
                new uctSelectNo.SelectionItem { Description = null, ID = 168, Text = "168" },
                new uctSelectNo.SelectionItem { Description = null, ID = 169, Text = "169" },
                new uctSelectNo.SelectionItem { Description = null, ID = 170, Text = "170" },
                new uctSelectNo.SelectionItem { Description = null, ID = 171, Text = "171" },
                new uctSelectNo.SelectionItem { Description = null, ID = 172, Text = "172" },
                new uctSelectNo.SelectionItem { Description = null, ID = 173, Text = "173" },
                new uctSelectNo.SelectionItem { Description = null, ID = 174, Text = "174" },
                new uctSelectNo.SelectionItem { Description = null, ID = 175, Text = "175" },
                new uctSelectNo.SelectionItem { Description = null, ID = 176, Text = "176" },
                new uctSelectNo.SelectionItem { Description = null, ID = 177, Text = "177" },
                new uctSelectNo.SelectionItem { Description = null, ID = 178, Text = "178" },
                new uctSelectNo.SelectionItem { Description = null, ID = 179, Text = "179" },
                new uctSelectNo.SelectionItem { Description = null, ID = 180, Text = "180" },
                new uctSelectNo.SelectionItem { Description = null, ID = 181, Text = "181" },
                new uctSelectNo.SelectionItem { Description = null, ID = 182, Text = "182" },
                new uctSelectNo.SelectionItem { Description = null, ID = 183, Text = "183" },
                new uctSelectNo.SelectionItem { Description = null, ID = 184, Text = "184" },
                new uctSelectNo.SelectionItem { Description = null, ID = 185, Text = "185" },
                new uctSelectNo.SelectionItem { Description = null, ID = 186, Text = "186" },
                new uctSelectNo.SelectionItem { Description = null, ID = 187, Text = "187" },
                new uctSelectNo.SelectionItem { Description = null, ID = 188, Text = "188" },
                new uctSelectNo.SelectionItem { Description = null, ID = 189, Text = "189" },
                new uctSelectNo.SelectionItem { Description = null, ID = 190, Text = "190" },
                new uctSelectNo.SelectionItem { Description = null, ID = 191, Text = "191" },
                new uctSelectNo.SelectionItem { Description = null, ID = 192, Text = "192" },
                new uctSelectNo.SelectionItem { Description = null, ID = 193, Text = "193" },
                new uctSelectNo.SelectionItem { Description = null, ID = 194, Text = "194" },
                new uctSelectNo.SelectionItem { Description = null, ID = 195, Text = "195" },
                new uctSelectNo.SelectionItem { Description = null, ID = 196, Text = "196" },
                new uctSelectNo.SelectionItem { Description = null, ID = 197, Text = "197" },
                new uctSelectNo.SelectionItem { Description = null, ID = 198, Text = "198" },
                new uctSelectNo.SelectionItem { Description = null, ID = 199, Text = "199" },
                new uctSelectNo.SelectionItem { Description = null, ID = 200, Text = "200" }};
            this.uctSelRCNo.SelectionMode = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionModes.Toggle;
            this.uctSelRCNo.SelectionType = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionTypes.Standard;
            this.uctSelRCNo.TabStop = false;
            // 
            // dlgSelSensibleUnit
            // 
            this.AcceptButton = this.btnOK;
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.btnCancel;
            this.Controls.Add(this.pnlRCAdrs);
            this.Controls.Add(this.pnlButton);
            this.Controls.Add(this.uctSelIndoorNo);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "dlgSelSensibleUnit";
            this.ShowInTaskbar = false;
            this.Load += new System.EventHandler(this.dlgSelSensibleUnit_Load);
            this.pnlButton2.ResumeLayout(false);
            this.pnlButton.ResumeLayout(false);
            this.pnlRCAdrs.ResumeLayout(false);
            this.pnlRCAdrs.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private ISTool.GUI.Forms.Controls.uctSelectNo uctSelIndoorNo;
        private System.Windows.Forms.Panel pnlButton2;
        private System.Windows.Forms.Button btnCancel;
        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.Panel pnlButton;
        private System.Windows.Forms.Panel pnlRCAdrs;
        private ISTool.GUI.Forms.Controls.uctSelectNo uctSelRCNo;
    }
}
