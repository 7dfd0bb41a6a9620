namespace ISTool.GUI.Forms.SensibleCtrl
{
    partial class frmSensibleCtrl
    {
        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナーで生成されたコード

        /// <summary> 
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を 
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSensibleCtrl));
            this.flpSensibleCtrl = new ISTool.GUI.Forms.Controls.FlowLayoutPanel_DoubleBuffered(this.components);
            this.lblOCAdrTitle = new System.Windows.Forms.Label();
            this.lblActiveTitle = new System.Windows.Forms.Label();
            this.lblSetValueTitle = new System.Windows.Forms.Label();
            this.lblLevelTitle = new System.Windows.Forms.Label();
            this.pnlTitle = new System.Windows.Forms.Panel();
            this.lblSetAdrTitle = new System.Windows.Forms.Label();
            this.btnBatch = new System.Windows.Forms.Button();
            this.pnlAddressSetting = new System.Windows.Forms.Panel();
            this.rdoSetting = new System.Windows.Forms.RadioButton();
            this.rdoNoSetting = new System.Windows.Forms.RadioButton();
            this.lblAddressSetting = new System.Windows.Forms.Label();
            this.pnlContents.SuspendLayout();
            this.pnlTitle.SuspendLayout();
            this.pnlAddressSetting.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlContents
            // 
            resources.ApplyResources(this.pnlContents, "pnlContents");
            this.pnlContents.Controls.Add(this.pnlAddressSetting);
            this.pnlContents.Controls.Add(this.lblAddressSetting);
            this.pnlContents.Controls.Add(this.btnBatch);
            this.pnlContents.Controls.Add(this.pnlTitle);
            this.pnlContents.Controls.Add(this.flpSensibleCtrl);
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
            // flpSensibleCtrl
            // 
            resources.ApplyResources(this.flpSensibleCtrl, "flpSensibleCtrl");
            this.flpSensibleCtrl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.flpSensibleCtrl.Name = "flpSensibleCtrl";
            // 
            // lblOCAdrTitle
            // 
            resources.ApplyResources(this.lblOCAdrTitle, "lblOCAdrTitle");
            this.lblOCAdrTitle.Name = "lblOCAdrTitle";
            // 
            // lblActiveTitle
            // 
            resources.ApplyResources(this.lblActiveTitle, "lblActiveTitle");
            this.lblActiveTitle.Name = "lblActiveTitle";
            // 
            // lblSetValueTitle
            // 
            resources.ApplyResources(this.lblSetValueTitle, "lblSetValueTitle");
            this.lblSetValueTitle.Name = "lblSetValueTitle";
            // 
            // lblLevelTitle
            // 
            resources.ApplyResources(this.lblLevelTitle, "lblLevelTitle");
            this.lblLevelTitle.Name = "lblLevelTitle";
            // 
            // pnlTitle
            // 
            resources.ApplyResources(this.pnlTitle, "pnlTitle");
            this.pnlTitle.Controls.Add(this.lblSetAdrTitle);
            this.pnlTitle.Controls.Add(this.lblOCAdrTitle);
            this.pnlTitle.Controls.Add(this.lblLevelTitle);
            this.pnlTitle.Controls.Add(this.lblActiveTitle);
            this.pnlTitle.Controls.Add(this.lblSetValueTitle);
            this.pnlTitle.Name = "pnlTitle";
            // 
            // lblSetAdrTitle
            // 
            resources.ApplyResources(this.lblSetAdrTitle, "lblSetAdrTitle");
            this.lblSetAdrTitle.Name = "lblSetAdrTitle";
            // 
            // btnBatch
            // 
            resources.ApplyResources(this.btnBatch, "btnBatch");
            this.btnBatch.Name = "btnBatch";
            this.btnBatch.UseVisualStyleBackColor = true;
            this.btnBatch.Click += new System.EventHandler(this.btnBatch_Click);
            // 
            // pnlAddressSetting
            // 
            resources.ApplyResources(this.pnlAddressSetting, "pnlAddressSetting");
            this.pnlAddressSetting.Controls.Add(this.rdoSetting);
            this.pnlAddressSetting.Controls.Add(this.rdoNoSetting);
            this.pnlAddressSetting.Name = "pnlAddressSetting";
            // 
            // rdoSetting
            // 
            resources.ApplyResources(this.rdoSetting, "rdoSetting");
            this.rdoSetting.Name = "rdoSetting";
            this.rdoSetting.UseVisualStyleBackColor = true;
            this.rdoSetting.CheckedChanged += new System.EventHandler(this.rdoSetting_CheckedChanged);
            // 
            // rdoNoSetting
            // 
            resources.ApplyResources(this.rdoNoSetting, "rdoNoSetting");
            this.rdoNoSetting.Name = "rdoNoSetting";
            this.rdoNoSetting.UseVisualStyleBackColor = true;
            this.rdoNoSetting.CheckedChanged += new System.EventHandler(this.rdoSetting_CheckedChanged);
            // 
            // lblAddressSetting
            // 
            resources.ApplyResources(this.lblAddressSetting, "lblAddressSetting");
            this.lblAddressSetting.Name = "lblAddressSetting";
            // 
            // frmSensibleCtrl
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Name = "frmSensibleCtrl";
            this.pnlContents.ResumeLayout(false);
            this.pnlContents.PerformLayout();
            this.pnlTitle.ResumeLayout(false);
            this.pnlTitle.PerformLayout();
            this.pnlAddressSetting.ResumeLayout(false);
            this.pnlAddressSetting.PerformLayout();
            this.ResumeLayout(false);
        }

        #endregion
        private GUI.Forms.Controls.FlowLayoutPanel_DoubleBuffered flpSensibleCtrl;
        private System.Windows.Forms.Label lblOCAdrTitle;
        private System.Windows.Forms.Label lblSetValueTitle;
        private System.Windows.Forms.Label lblActiveTitle;
        private System.Windows.Forms.Label lblLevelTitle;
        private System.Windows.Forms.Panel pnlTitle;
        private System.Windows.Forms.Button btnBatch;
        private System.Windows.Forms.Label lblSetAdrTitle;
        private System.Windows.Forms.Panel pnlAddressSetting;
        private System.Windows.Forms.RadioButton rdoSetting;
        private System.Windows.Forms.RadioButton rdoNoSetting;
        private System.Windows.Forms.Label lblAddressSetting;
    }
}
