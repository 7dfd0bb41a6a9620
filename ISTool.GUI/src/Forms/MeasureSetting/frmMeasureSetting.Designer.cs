namespace ISTool.GUI.Forms.MeasureSetting
{
  partial class frmMeasureSetting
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
      System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmMeasureSetting));
      this.flpMeasureSetting = new ISTool.GUI.Forms.Controls.FlowLayoutPanel_DoubleBuffered(this.components);
      this.uctMCUnitSetting1 = new ISTool.GUI.Forms.MeasureSetting.uctMeasureUnitSetting();
      this.lblAdrTitle = new System.Windows.Forms.Label();
      this.lblNameTitle = new System.Windows.Forms.Label();
      this.lblUnitTitle = new System.Windows.Forms.Label();
      this.lblKindTitle = new System.Windows.Forms.Label();
      this.pnlTitle = new System.Windows.Forms.Panel();
      this.pnlContents.SuspendLayout();
      this.flpMeasureSetting.SuspendLayout();
      this.pnlTitle.SuspendLayout();
      this.SuspendLayout();
      // 
      // pnlContents
      // 
      resources.ApplyResources(this.pnlContents, "pnlContents");
      this.pnlContents.Controls.Add(this.pnlTitle);
      this.pnlContents.Controls.Add(this.flpMeasureSetting);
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
      // flpMeasureSetting
      // 
      resources.ApplyResources(this.flpMeasureSetting, "flpMeasureSetting");
      this.flpMeasureSetting.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
      this.flpMeasureSetting.Controls.Add(this.uctMCUnitSetting1);
      this.flpMeasureSetting.Name = "flpMeasureSetting";
      // 
      // uctMCUnitSetting1
      // 
      resources.ApplyResources(this.uctMCUnitSetting1, "uctMCUnitSetting1");
      this.uctMCUnitSetting1.BackColor = System.Drawing.Color.White;
      this.uctMCUnitSetting1.Name = "uctMCUnitSetting1";
      // 
      // lblAdrTitle
      // 
      resources.ApplyResources(this.lblAdrTitle, "lblAdrTitle");
      this.lblAdrTitle.Name = "lblAdrTitle";
      // 
      // lblNameTitle
      // 
      resources.ApplyResources(this.lblNameTitle, "lblNameTitle");
      this.lblNameTitle.Name = "lblNameTitle";
      // 
      // lblUnitTitle
      // 
      resources.ApplyResources(this.lblUnitTitle, "lblUnitTitle");
      this.lblUnitTitle.Name = "lblUnitTitle";
      // 
      // lblKindTitle
      // 
      resources.ApplyResources(this.lblKindTitle, "lblKindTitle");
      this.lblKindTitle.Name = "lblKindTitle";
      // 
      // pnlTitle
      // 
      resources.ApplyResources(this.pnlTitle, "pnlTitle");
      this.pnlTitle.Controls.Add(this.lblAdrTitle);
      this.pnlTitle.Controls.Add(this.lblKindTitle);
      this.pnlTitle.Controls.Add(this.lblNameTitle);
      this.pnlTitle.Controls.Add(this.lblUnitTitle);
      this.pnlTitle.Name = "pnlTitle";
      // 
      // frmMeasureSetting
      // 
      resources.ApplyResources(this, "$this");
      this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
      this.Name = "frmMeasureSetting";
      this.pnlContents.ResumeLayout(false);
      this.flpMeasureSetting.ResumeLayout(false);
      this.flpMeasureSetting.PerformLayout();
      this.pnlTitle.ResumeLayout(false);
      this.pnlTitle.PerformLayout();
      this.ResumeLayout(false);
    }

    private ISTool.GUI.Forms.Controls.FlowLayoutPanel_DoubleBuffered flpMeasureSetting;
    private System.Windows.Forms.Label lblAdrTitle;
    private uctMeasureUnitSetting uctMCUnitSetting1;
    private System.Windows.Forms.Label lblUnitTitle;
    private System.Windows.Forms.Label lblNameTitle;
    private System.Windows.Forms.Label lblKindTitle;
    private System.Windows.Forms.Panel pnlTitle;
  }
}
