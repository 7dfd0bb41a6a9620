namespace ISTool.GUI.Forms.FloorSetting
{
    partial class uctFloorLevel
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
        /// デザイナー サポートに必要なメソッドです。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(uctFloorLevel));
            this.pnlAddress = new System.Windows.Forms.Panel();
            this.btnClear = new System.Windows.Forms.Button();
            this.btnRead = new System.Windows.Forms.Button();
            this.picPlan = new System.Windows.Forms.PictureBox();
            this.pnlName = new System.Windows.Forms.Panel();
            this.txtLevelName = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txtFloorName = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.lblFloorNo = new System.Windows.Forms.Label();
            this.pnlAddress.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picPlan)).BeginInit();
            this.pnlName.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlAddress
            // 
            resources.ApplyResources(this.pnlAddress, "pnlAddress");
            this.pnlAddress.BackColor = System.Drawing.Color.White;
            this.pnlAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlAddress.Controls.Add(this.btnClear);
            this.pnlAddress.Controls.Add(this.btnRead);
            this.pnlAddress.Controls.Add(this.picPlan);
            this.pnlAddress.Name = "pnlAddress";
            // 
            // btnClear
            // 
            resources.ApplyResources(this.btnClear, "btnClear");
            this.btnClear.Name = "btnClear";
            this.btnClear.TabStop = false;
            this.btnClear.UseVisualStyleBackColor = true;
            this.btnClear.Click += new System.EventHandler(this.btnClear_Click);
            // 
            // btnRead
            // 
            resources.ApplyResources(this.btnRead, "btnRead");
            this.btnRead.Name = "btnRead";
            this.btnRead.TabStop = false;
            this.btnRead.UseVisualStyleBackColor = true;
            this.btnRead.Click += new System.EventHandler(this.btnRead_Click);
            // 
            // picPlan
            // 
            resources.ApplyResources(this.picPlan, "picPlan");
            this.picPlan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.picPlan.Name = "picPlan";
            this.picPlan.TabStop = false;
            // 
            // pnlName
            // 
            resources.ApplyResources(this.pnlName, "pnlName");
            this.pnlName.BackColor = System.Drawing.Color.White;
            this.pnlName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlName.Controls.Add(this.txtLevelName);
            this.pnlName.Controls.Add(this.txtFloorName);
            this.pnlName.Controls.Add(this.lblFloorNo);
            this.pnlName.Name = "pnlName";
            // 
            // txtLevelName
            // 
            resources.ApplyResources(this.txtLevelName, "txtLevelName");
            this.txtLevelName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtLevelName.InputFormat = "^[0-9|a-z|A-Z]*$";
            this.txtLevelName.Name = "txtLevelName";
            this.txtLevelName.TabStop = false;
            // 
            // txtFloorName
            // 
            resources.ApplyResources(this.txtFloorName, "txtFloorName");
            this.txtFloorName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtFloorName.InputFormat = "^[^<>&\"']*$";
            this.txtFloorName.Name = "txtFloorName";
            this.txtFloorName.TabStop = false;
            // 
            // lblFloorNo
            // 
            resources.ApplyResources(this.lblFloorNo, "lblFloorNo");
            this.lblFloorNo.BackColor = System.Drawing.SystemColors.ControlDark;
            this.lblFloorNo.Name = "lblFloorNo";
            // 
            // uctFloorLevel
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.pnlAddress);
            this.Controls.Add(this.pnlName);
            this.Name = "uctFloorLevel";
            this.pnlAddress.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.picPlan)).EndInit();
            this.pnlName.ResumeLayout(false);
            this.pnlName.PerformLayout();
            this.ResumeLayout(false);
        }

        #endregion

        private System.Windows.Forms.Panel pnlAddress;
        private System.Windows.Forms.PictureBox picPlan;
        private System.Windows.Forms.Panel pnlName;
        public ISTool.GUI.Forms.Controls.FormatTextBox txtLevelName;
        public ISTool.GUI.Forms.Controls.FormatTextBox txtFloorName;
        private System.Windows.Forms.Label lblFloorNo;
        private System.Windows.Forms.Button btnRead;
        private System.Windows.Forms.Button btnClear;
    }
}
