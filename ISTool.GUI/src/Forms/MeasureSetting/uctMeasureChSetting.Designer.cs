namespace ISTool.GUI.Forms.MeasureSetting
{
  partial class uctMeasureChSetting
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
      System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(uctMeasureChSetting));
      this.lblCh = new System.Windows.Forms.Label();
      this.lblName = new System.Windows.Forms.Label();
      this.picIcon = new System.Windows.Forms.PictureBox();
      this.lblAddress = new System.Windows.Forms.Label();
      this.pnlCh = new System.Windows.Forms.Panel();
      this.pnlName = new System.Windows.Forms.Panel();
      this.pnlKind = new System.Windows.Forms.Panel();
      this.cmbUnitKind = new System.Windows.Forms.ComboBox();
      this.pnlAddress = new System.Windows.Forms.Panel();
      this.lblSubCC = new System.Windows.Forms.Label();
      this.pnlChData = new System.Windows.Forms.Panel();
      ((System.ComponentModel.ISupportInitialize)(this.picIcon)).BeginInit();
      this.pnlCh.SuspendLayout();
      this.pnlName.SuspendLayout();
      this.pnlKind.SuspendLayout();
      this.pnlAddress.SuspendLayout();
      this.pnlChData.SuspendLayout();
      this.SuspendLayout();
      // 
      // lblCh
      // 
      resources.ApplyResources(this.lblCh, "lblCh");
      this.lblCh.Name = "lblCh";
      // 
      // lblName
      // 
      resources.ApplyResources(this.lblName, "lblName");
      this.lblName.Name = "lblName";
      // 
      // picIcon
      // 
      resources.ApplyResources(this.picIcon, "picIcon");
      this.picIcon.Name = "picIcon";
      this.picIcon.TabStop = false;
      this.picIcon.Click += new System.EventHandler(this.picIcon_Click);
      // 
      // lblAddress
      // 
      resources.ApplyResources(this.lblAddress, "lblAddress");
      this.lblAddress.Name = "lblAddress";
      this.lblAddress.Click += new System.EventHandler(this.lblAddressRange_Click);
      // 
      // pnlCh
      // 
      resources.ApplyResources(this.pnlCh, "pnlCh");
      this.pnlCh.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
      this.pnlCh.Controls.Add(this.lblCh);
      this.pnlCh.Name = "pnlCh";
      // 
      // pnlName
      // 
      resources.ApplyResources(this.pnlName, "pnlName");
      this.pnlName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
      this.pnlName.Controls.Add(this.lblName);
      this.pnlName.Name = "pnlName";
      // 
      // pnlKind
      // 
      resources.ApplyResources(this.pnlKind, "pnlKind");
      this.pnlKind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
      this.pnlKind.Controls.Add(this.cmbUnitKind);
      this.pnlKind.Name = "pnlKind";
      // 
      // cmbUnitKind
      // 
      resources.ApplyResources(this.cmbUnitKind, "cmbUnitKind");
      this.cmbUnitKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.cmbUnitKind.FormattingEnabled = true;
      this.cmbUnitKind.Name = "cmbUnitKind";
      this.cmbUnitKind.SelectedIndexChanged += new System.EventHandler(this.cmbUnitKind_SelectedIndexChanged);
      // 
      // pnlAddress
      // 
      resources.ApplyResources(this.pnlAddress, "pnlAddress");
      this.pnlAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
      this.pnlAddress.Controls.Add(this.lblSubCC);
      this.pnlAddress.Controls.Add(this.lblAddress);
      this.pnlAddress.Controls.Add(this.picIcon);
      this.pnlAddress.Name = "pnlAddress";
      // 
      // lblSubCC
      // 
      resources.ApplyResources(this.lblSubCC, "lblSubCC");
      this.lblSubCC.Name = "lblSubCC";
      this.lblSubCC.Click += new System.EventHandler(this.lblAddressRange_Click);
      // 
      // pnlChData
      // 
      resources.ApplyResources(this.pnlChData, "pnlChData");
      this.pnlChData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
      this.pnlChData.Controls.Add(this.pnlCh);
      this.pnlChData.Controls.Add(this.pnlAddress);
      this.pnlChData.Controls.Add(this.pnlName);
      this.pnlChData.Controls.Add(this.pnlKind);
      this.pnlChData.Name = "pnlChData";
      // 
      // uctMeasureChSetting
      // 
      resources.ApplyResources(this, "$this");
      this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
      this.BackColor = System.Drawing.Color.White;
      this.Controls.Add(this.pnlChData);
      this.Name = "uctMeasureChSetting";
      ((System.ComponentModel.ISupportInitialize)(this.picIcon)).EndInit();
      this.pnlCh.ResumeLayout(false);
      this.pnlName.ResumeLayout(false);
      this.pnlKind.ResumeLayout(false);
      this.pnlAddress.ResumeLayout(false);
      this.pnlAddress.PerformLayout();
      this.pnlChData.ResumeLayout(false);
      this.ResumeLayout(false);
    }

    private System.Windows.Forms.Label lblCh;
    private System.Windows.Forms.Label lblName;
    private System.Windows.Forms.PictureBox picIcon;
    private System.Windows.Forms.Label lblAddress;
    private System.Windows.Forms.Panel pnlCh;
    private System.Windows.Forms.Panel pnlName;
    private System.Windows.Forms.Panel pnlKind;
    private System.Windows.Forms.Panel pnlAddress;
    private System.Windows.Forms.Label lblSubCC;
    private System.Windows.Forms.Panel pnlChData;
    private System.Windows.Forms.ComboBox cmbUnitKind;
  }
}
