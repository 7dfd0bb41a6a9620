namespace ISTool.GUI.Forms.FloorSetting
{
    partial class dlgCopyFloor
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

        #region Windows フォーム デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgCopyFloor));
            this.lblTitle = new System.Windows.Forms.Label();
            this.btnOK = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.rdoLCDFloor = new System.Windows.Forms.RadioButton();
            this.rdoWebFloor = new System.Windows.Forms.RadioButton();
            this.lblOrgCC = new System.Windows.Forms.Label();
            this.cmbSelCC = new System.Windows.Forms.ComboBox();
            this.SuspendLayout();
            // 
            // lblTitle
            // 
            resources.ApplyResources(this.lblTitle, "lblTitle");
            this.lblTitle.Name = "lblTitle";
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
            // rdoLCDFloor
            // 
            resources.ApplyResources(this.rdoLCDFloor, "rdoLCDFloor");
            this.rdoLCDFloor.Name = "rdoLCDFloor";
            this.rdoLCDFloor.UseVisualStyleBackColor = true;
            this.rdoLCDFloor.CheckedChanged += new System.EventHandler(this.rdoFloor_CheckedChanged);
            // 
            // rdoWebFloor
            // 
            resources.ApplyResources(this.rdoWebFloor, "rdoWebFloor");
            this.rdoWebFloor.Name = "rdoWebFloor";
            this.rdoWebFloor.UseVisualStyleBackColor = true;
            this.rdoWebFloor.CheckedChanged += new System.EventHandler(this.rdoFloor_CheckedChanged);
            // 
            // lblOrgCC
            // 
            resources.ApplyResources(this.lblOrgCC, "lblOrgCC");
            this.lblOrgCC.Name = "lblOrgCC";
            // 
            // cmbSelCC
            // 
            resources.ApplyResources(this.cmbSelCC, "cmbSelCC");
            this.cmbSelCC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbSelCC.FormattingEnabled = true;
            this.cmbSelCC.Name = "cmbSelCC";
            this.cmbSelCC.TabStop = false;
            // 
            // dlgCopyFloor
            // 
            this.AcceptButton = this.btnOK;
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.btnCancel;
            this.Controls.Add(this.cmbSelCC);
            this.Controls.Add(this.lblOrgCC);
            this.Controls.Add(this.rdoWebFloor);
            this.Controls.Add(this.rdoLCDFloor);
            this.Controls.Add(this.btnOK);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.lblTitle);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "dlgCopyFloor";
            this.ShowInTaskbar = false;
            this.Load += new System.EventHandler(this.dlgCopyFloor_Load);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

        private System.Windows.Forms.Label lblTitle;
        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.Button btnCancel;
        private System.Windows.Forms.RadioButton rdoLCDFloor;
        private System.Windows.Forms.RadioButton rdoWebFloor;
        private System.Windows.Forms.Label lblOrgCC;
        private System.Windows.Forms.ComboBox cmbSelCC;
    }
}
