namespace ISTool.GUI.Forms.MCpSetting
{
    partial class frmMCpSetting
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
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmMCpSetting));
            this.flowLayoutPanel = new ISTool.GUI.Forms.Controls.FlowLayoutPanel_DoubleBuffered(this.components);
            this.uctMCpUnitSetting1 = new ISTool.GUI.Forms.MCpSetting.uctMCpUnitSetting();
            this.label1 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.pnlContents.SuspendLayout();
            this.flowLayoutPanel.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlContents
            // 
            resources.ApplyResources(this.pnlContents, "pnlContents");
            this.pnlContents.Controls.Add(this.label3);
            this.pnlContents.Controls.Add(this.label2);
            this.pnlContents.Controls.Add(this.label1);
            this.pnlContents.Controls.Add(this.flowLayoutPanel);
            // 
            // btnDecision
            // 
            resources.ApplyResources(this.btnDecision, "btnDecision");
            // 
            // btnReturn
            // 
            resources.ApplyResources(this.btnReturn, "btnReturn");
            // 
            // lblSetTitle
            // 
            resources.ApplyResources(this.lblSetTitle, "lblSetTitle");
            // 
            // btnAcquisition
            // 
            resources.ApplyResources(this.btnAcquisition, "btnAcquisition");
            // 
            // flowLayoutPanel
            // 
            resources.ApplyResources(this.flowLayoutPanel, "flowLayoutPanel");
            this.flowLayoutPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.flowLayoutPanel.Controls.Add(this.uctMCpUnitSetting1);
            this.flowLayoutPanel.Name = "flowLayoutPanel";
            // 
            // uctMCpUnitSetting1
            // 
            resources.ApplyResources(this.uctMCpUnitSetting1, "uctMCpUnitSetting1");
            this.uctMCpUnitSetting1.BackColor = System.Drawing.Color.White;
            this.uctMCpUnitSetting1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.uctMCpUnitSetting1.Name = "uctMCpUnitSetting1";
            // 
            // label1
            // 
            resources.ApplyResources(this.label1, "label1");
            this.label1.Name = "label1";
            // 
            // label2
            // 
            resources.ApplyResources(this.label2, "label2");
            this.label2.Name = "label2";
            // 
            // label3
            // 
            resources.ApplyResources(this.label3, "label3");
            this.label3.Name = "label3";
            // 
            // frmMCpSetting
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Name = "frmMCpSetting";
            this.pnlContents.ResumeLayout(false);
            this.pnlContents.PerformLayout();
            this.flowLayoutPanel.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private ISTool.GUI.Forms.Controls.FlowLayoutPanel_DoubleBuffered flowLayoutPanel;
        private System.Windows.Forms.Label label1;
        private uctMCpUnitSetting uctMCpUnitSetting1;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label2;
    }
}
