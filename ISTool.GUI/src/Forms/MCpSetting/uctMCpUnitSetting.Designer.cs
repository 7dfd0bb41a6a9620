namespace ISTool.GUI.Forms.MCpSetting
{
    partial class uctMCpUnitSetting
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(uctMCpUnitSetting));
            this.lblMCpNo = new System.Windows.Forms.Label();
            this.lblAddress = new System.Windows.Forms.Label();
            this.picUnit = new System.Windows.Forms.PictureBox();
            this.panel1 = new System.Windows.Forms.Panel();
            this.panel2 = new System.Windows.Forms.Panel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.panel5 = new System.Windows.Forms.Panel();
            this.uctMCpChSetting4 = new ISTool.GUI.Forms.MCpSetting.uctMCpChSetting();
            this.uctMCpChSetting3 = new ISTool.GUI.Forms.MCpSetting.uctMCpChSetting();
            this.uctMCpChSetting2 = new ISTool.GUI.Forms.MCpSetting.uctMCpChSetting();
            this.uctMCpChSetting1 = new ISTool.GUI.Forms.MCpSetting.uctMCpChSetting();
            this.panel6 = new System.Windows.Forms.Panel();
            this.panel7 = new System.Windows.Forms.Panel();
            this.pnlUnit = new System.Windows.Forms.Panel();
            ((System.ComponentModel.ISupportInitialize)(this.picUnit)).BeginInit();
            this.pnlUnit.SuspendLayout();
            this.SuspendLayout();
            // 
            // lblMCpNo
            // 
            resources.ApplyResources(this.lblMCpNo, "lblMCpNo");
            this.lblMCpNo.BackColor = System.Drawing.SystemColors.ControlDark;
            this.lblMCpNo.Name = "lblMCpNo";
            // 
            // lblAddress
            // 
            resources.ApplyResources(this.lblAddress, "lblAddress");
            this.lblAddress.Name = "lblAddress";
            this.lblAddress.Click += new System.EventHandler(this.mcpAddress_Click);
            // 
            // picUnit
            // 
            resources.ApplyResources(this.picUnit, "picUnit");
            this.picUnit.Name = "picUnit";
            this.picUnit.TabStop = false;
            this.picUnit.Click += new System.EventHandler(this.mcpAddress_Click);
            // 
            // panel1
            // 
            resources.ApplyResources(this.panel1, "panel1");
            this.panel1.BackColor = System.Drawing.Color.DarkGray;
            this.panel1.Name = "panel1";
            // 
            // panel2
            // 
            resources.ApplyResources(this.panel2, "panel2");
            this.panel2.BackColor = System.Drawing.Color.DarkGray;
            this.panel2.Name = "panel2";
            // 
            // panel3
            // 
            resources.ApplyResources(this.panel3, "panel3");
            this.panel3.BackColor = System.Drawing.Color.DarkGray;
            this.panel3.Name = "panel3";
            // 
            // panel4
            // 
            resources.ApplyResources(this.panel4, "panel4");
            this.panel4.BackColor = System.Drawing.Color.DarkGray;
            this.panel4.Name = "panel4";
            // 
            // panel5
            // 
            resources.ApplyResources(this.panel5, "panel5");
            this.panel5.BackColor = System.Drawing.Color.DarkGray;
            this.panel5.Name = "panel5";
            // 
            // uctMCpChSetting4
            // 
            resources.ApplyResources(this.uctMCpChSetting4, "uctMCpChSetting4");
            this.uctMCpChSetting4.BackColor = System.Drawing.Color.White;
            this.uctMCpChSetting4.ChNo = 4;
            this.uctMCpChSetting4.Name = "uctMCpChSetting4";
            // 
            // uctMCpChSetting3
            // 
            resources.ApplyResources(this.uctMCpChSetting3, "uctMCpChSetting3");
            this.uctMCpChSetting3.BackColor = System.Drawing.Color.White;
            this.uctMCpChSetting3.ChNo = 3;
            this.uctMCpChSetting3.Name = "uctMCpChSetting3";
            // 
            // uctMCpChSetting2
            // 
            resources.ApplyResources(this.uctMCpChSetting2, "uctMCpChSetting2");
            this.uctMCpChSetting2.BackColor = System.Drawing.Color.White;
            this.uctMCpChSetting2.ChNo = 2;
            this.uctMCpChSetting2.Name = "uctMCpChSetting2";
            // 
            // uctMCpChSetting1
            // 
            resources.ApplyResources(this.uctMCpChSetting1, "uctMCpChSetting1");
            this.uctMCpChSetting1.BackColor = System.Drawing.Color.White;
            this.uctMCpChSetting1.ChNo = 1;
            this.uctMCpChSetting1.Name = "uctMCpChSetting1";
            // 
            // panel6
            // 
            resources.ApplyResources(this.panel6, "panel6");
            this.panel6.BackColor = System.Drawing.Color.DarkGray;
            this.panel6.Name = "panel6";
            // 
            // panel7
            // 
            resources.ApplyResources(this.panel7, "panel7");
            this.panel7.BackColor = System.Drawing.Color.DarkGray;
            this.panel7.Name = "panel7";
            // 
            // pnlUnit
            // 
            resources.ApplyResources(this.pnlUnit, "pnlUnit");
            this.pnlUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlUnit.Controls.Add(this.lblMCpNo);
            this.pnlUnit.Controls.Add(this.panel5);
            this.pnlUnit.Controls.Add(this.picUnit);
            this.pnlUnit.Controls.Add(this.panel4);
            this.pnlUnit.Controls.Add(this.lblAddress);
            this.pnlUnit.Controls.Add(this.panel3);
            this.pnlUnit.Controls.Add(this.panel7);
            this.pnlUnit.Controls.Add(this.panel6);
            this.pnlUnit.Controls.Add(this.uctMCpChSetting3);
            this.pnlUnit.Controls.Add(this.panel2);
            this.pnlUnit.Controls.Add(this.uctMCpChSetting4);
            this.pnlUnit.Controls.Add(this.panel1);
            this.pnlUnit.Controls.Add(this.uctMCpChSetting2);
            this.pnlUnit.Controls.Add(this.uctMCpChSetting1);
            this.pnlUnit.Name = "pnlUnit";
            // 
            // uctMCpUnitSetting
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.White;
            this.Controls.Add(this.pnlUnit);
            this.Name = "uctMCpUnitSetting";
            ((System.ComponentModel.ISupportInitialize)(this.picUnit)).EndInit();
            this.pnlUnit.ResumeLayout(false);
            this.pnlUnit.PerformLayout();
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.PictureBox picUnit;
        private System.Windows.Forms.Label lblAddress;
        private System.Windows.Forms.Label lblMCpNo;
        private uctMCpChSetting uctMCpChSetting1;
        private uctMCpChSetting uctMCpChSetting2;
        private uctMCpChSetting uctMCpChSetting3;
        private uctMCpChSetting uctMCpChSetting4;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.Panel panel6;
        private System.Windows.Forms.Panel panel7;
        private System.Windows.Forms.Panel pnlUnit;
    }
}
