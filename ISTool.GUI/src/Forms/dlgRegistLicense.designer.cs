namespace ISTool.GUI.Forms
{
  using ISTool.GUI.Forms.Controls;

  partial class dlgRegistLicense
  {
    /// <summary>
    /// 必要なデザイナ変数です。
    /// </summary>
    private System.ComponentModel.IContainer components = null;

    /// <summary>
    /// 使用中のリソースをすべてクリーンアップします。
    /// </summary>
    /// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
    protected override void Dispose(bool disposing)
    {
      if (disposing && (this.components != null))
      {
        this.components.Dispose();
      }

      base.Dispose(disposing);
    }
    #region Windows フォーム デザイナで生成されたコード

    /// <summary>
    /// デザイナ サポートに必要なメソッドです。
    /// このメソッドの内容をコード エディタで変更しないでください。
    /// </summary>
    private void InitializeComponent()
    {
      this.components = new System.ComponentModel.Container();
      System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgRegistLicense));
      this.btnRegistBatch = new System.Windows.Forms.Button();
      this.btnClose = new System.Windows.Forms.Button();
      this.cmbSelSC = new System.Windows.Forms.ComboBox();
      this.lblSelSC = new System.Windows.Forms.Label();
      this.lblVersion = new System.Windows.Forms.Label();
      this.lblNumber = new System.Windows.Forms.Label();
      this.lblVersionT = new System.Windows.Forms.Label();
      this.lblNumberT = new System.Windows.Forms.Label();
      this.btnMonitorBatch = new System.Windows.Forms.Button();
      this.btnReadCSV = new System.Windows.Forms.Button();
      this.pnlTitle = new System.Windows.Forms.Panel();
      this.lblNameTitle = new System.Windows.Forms.Label();
      this.lblNoTitle = new System.Windows.Forms.Label();
      this.lblUseTitle = new System.Windows.Forms.Label();
      this.btnMonitor = new System.Windows.Forms.Button();
      this.btnRegist = new System.Windows.Forms.Button();
      this.pnlRegistLicense = new System.Windows.Forms.Panel();
      this.flpLicense = new ISTool.GUI.Forms.Controls.FlowLayoutPanel_DoubleBuffered(this.components);
      this.pnlTitle.SuspendLayout();
      this.pnlRegistLicense.SuspendLayout();
      this.SuspendLayout();
      // 
      // btnRegistBatch
      // 
      resources.ApplyResources(this.btnRegistBatch, "btnRegistBatch");
      this.btnRegistBatch.Name = "btnRegistBatch";
      this.btnRegistBatch.UseVisualStyleBackColor = true;
      this.btnRegistBatch.Click += new System.EventHandler(this.btnRegistBatch_Click);
      // 
      // btnClose
      // 
      resources.ApplyResources(this.btnClose, "btnClose");
      this.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
      this.btnClose.Name = "btnClose";
      this.btnClose.UseVisualStyleBackColor = true;
      this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
      // 
      // cmbSelSC
      // 
      this.cmbSelSC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      resources.ApplyResources(this.cmbSelSC, "cmbSelSC");
      this.cmbSelSC.FormattingEnabled = true;
      this.cmbSelSC.Name = "cmbSelSC";
      this.cmbSelSC.SelectedIndexChanged += new System.EventHandler(this.cmbSelSC_SelectedIndexChanged);
      // 
      // lblSelSC
      // 
      resources.ApplyResources(this.lblSelSC, "lblSelSC");
      this.lblSelSC.Name = "lblSelSC";
      // 
      // lblVersion
      // 
      resources.ApplyResources(this.lblVersion, "lblVersion");
      this.lblVersion.Name = "lblVersion";
      // 
      // lblNumber
      // 
      resources.ApplyResources(this.lblNumber, "lblNumber");
      this.lblNumber.Name = "lblNumber";
      // 
      // lblVersionT
      // 
      resources.ApplyResources(this.lblVersionT, "lblVersionT");
      this.lblVersionT.Name = "lblVersionT";
      // 
      // lblNumberT
      // 
      resources.ApplyResources(this.lblNumberT, "lblNumberT");
      this.lblNumberT.Name = "lblNumberT";
      // 
      // btnMonitorBatch
      // 
      resources.ApplyResources(this.btnMonitorBatch, "btnMonitorBatch");
      this.btnMonitorBatch.Name = "btnMonitorBatch";
      this.btnMonitorBatch.UseVisualStyleBackColor = true;
      this.btnMonitorBatch.Click += new System.EventHandler(this.btnMonitorBatch_Click);
      // 
      // btnReadCSV
      // 
      resources.ApplyResources(this.btnReadCSV, "btnReadCSV");
      this.btnReadCSV.Name = "btnReadCSV";
      this.btnReadCSV.UseVisualStyleBackColor = true;
      this.btnReadCSV.Click += new System.EventHandler(this.btnReadCSV_Click);
      // 
      // pnlTitle
      // 
      this.pnlTitle.Controls.Add(this.lblNameTitle);
      this.pnlTitle.Controls.Add(this.lblNoTitle);
      this.pnlTitle.Controls.Add(this.lblUseTitle);
      resources.ApplyResources(this.pnlTitle, "pnlTitle");
      this.pnlTitle.Name = "pnlTitle";
      // 
      // lblNameTitle
      // 
      resources.ApplyResources(this.lblNameTitle, "lblNameTitle");
      this.lblNameTitle.Name = "lblNameTitle";
      // 
      // lblNoTitle
      // 
      resources.ApplyResources(this.lblNoTitle, "lblNoTitle");
      this.lblNoTitle.Name = "lblNoTitle";
      // 
      // lblUseTitle
      // 
      resources.ApplyResources(this.lblUseTitle, "lblUseTitle");
      this.lblUseTitle.Name = "lblUseTitle";
      // 
      // btnMonitor
      // 
      resources.ApplyResources(this.btnMonitor, "btnMonitor");
      this.btnMonitor.Name = "btnMonitor";
      this.btnMonitor.UseVisualStyleBackColor = true;
      this.btnMonitor.Click += new System.EventHandler(this.btnMonitor_Click);
      // 
      // btnRegist
      // 
      resources.ApplyResources(this.btnRegist, "btnRegist");
      this.btnRegist.Name = "btnRegist";
      this.btnRegist.UseVisualStyleBackColor = true;
      this.btnRegist.Click += new System.EventHandler(this.btnRegist_Click);
      // 
      // pnlRegistLicense
      // 
      this.pnlRegistLicense.BackColor = System.Drawing.Color.White;
      this.pnlRegistLicense.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
      this.pnlRegistLicense.Controls.Add(this.btnMonitor);
      this.pnlRegistLicense.Controls.Add(this.cmbSelSC);
      this.pnlRegistLicense.Controls.Add(this.btnRegist);
      this.pnlRegistLicense.Controls.Add(this.lblSelSC);
      this.pnlRegistLicense.Controls.Add(this.pnlTitle);
      this.pnlRegistLicense.Controls.Add(this.lblNumberT);
      this.pnlRegistLicense.Controls.Add(this.flpLicense);
      this.pnlRegistLicense.Controls.Add(this.lblVersionT);
      this.pnlRegistLicense.Controls.Add(this.lblNumber);
      this.pnlRegistLicense.Controls.Add(this.lblVersion);
      resources.ApplyResources(this.pnlRegistLicense, "pnlRegistLicense");
      this.pnlRegistLicense.Name = "pnlRegistLicense";
      // 
      // flpLicense
      // 
      resources.ApplyResources(this.flpLicense, "flpLicense");
      this.flpLicense.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
      this.flpLicense.Name = "flpLicense";
      // 
      // dlgRegistLicense
      // 
      resources.ApplyResources(this, "$this");
      this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
      this.Controls.Add(this.btnReadCSV);
      this.Controls.Add(this.btnMonitorBatch);
      this.Controls.Add(this.btnClose);
      this.Controls.Add(this.btnRegistBatch);
      this.Controls.Add(this.pnlRegistLicense);
      this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
      this.MaximizeBox = false;
      this.MinimizeBox = false;
      this.Name = "dlgRegistLicense";
      this.ShowInTaskbar = false;
      this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.dlgRegistLicense_FormClosing);
      this.Load += new System.EventHandler(this.dlgRegistLicense_Load);
      this.pnlTitle.ResumeLayout(false);
      this.pnlTitle.PerformLayout();
      this.pnlRegistLicense.ResumeLayout(false);
      this.pnlRegistLicense.PerformLayout();
      this.ResumeLayout(false);

    }

    #endregion

    #region GUI Designer
    private System.Windows.Forms.Button btnRegistBatch;

    private System.Windows.Forms.Button btnClose;

    private System.Windows.Forms.ComboBox cmbSelSC;

    private System.Windows.Forms.Label lblSelSC;

    private System.Windows.Forms.Label lblVersion;

    private System.Windows.Forms.Label lblNumber;

    private System.Windows.Forms.Label lblVersionT;

    private System.Windows.Forms.Label lblNumberT;

    private System.Windows.Forms.Button btnMonitorBatch;
    private System.Windows.Forms.Button btnReadCSV;

    private System.Windows.Forms.Panel pnlTitle;
    private System.Windows.Forms.Label lblNameTitle;
    private System.Windows.Forms.Label lblNoTitle;
    private System.Windows.Forms.Label lblUseTitle;
    private FlowLayoutPanel_DoubleBuffered flpLicense;
    private System.Windows.Forms.Button btnMonitor;
    private System.Windows.Forms.Button btnRegist;
    private System.Windows.Forms.Panel pnlRegistLicense;
    #endregion
  }
}
