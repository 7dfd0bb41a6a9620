namespace ISTool.GUI.Forms.FloorSetting
{
    partial class uctManagementCC
    {
        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(uctManagementCC));
            this.pnlName = new System.Windows.Forms.Panel();
            this.chkManagement = new System.Windows.Forms.CheckBox();
            this.lblCcNo = new System.Windows.Forms.Label();
            this.pnlName.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlName
            // 
            resources.ApplyResources(this.pnlName, "pnlName");
            this.pnlName.BackColor = System.Drawing.Color.White;
            this.pnlName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlName.Controls.Add(this.chkManagement);
            this.pnlName.Controls.Add(this.lblCcNo);
            this.pnlName.Name = "pnlName";
            // 
            // chkManagement
            // 
            resources.ApplyResources(this.chkManagement, "chkManagement");
            this.chkManagement.Name = "chkManagement";
            this.chkManagement.TabStop = false;
            this.chkManagement.UseVisualStyleBackColor = true;
            // 
            // lblCcNo
            // 
            resources.ApplyResources(this.lblCcNo, "lblCcNo");
            this.lblCcNo.BackColor = System.Drawing.SystemColors.ControlDark;
            this.lblCcNo.Name = "lblCcNo";
            // 
            // uctManagementCC
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.pnlName);
            this.Name = "uctManagementCC";
            this.pnlName.ResumeLayout(false);
            this.pnlName.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel pnlName;
        private System.Windows.Forms.Label lblCcNo;
        private System.Windows.Forms.CheckBox chkManagement;
    }
}
