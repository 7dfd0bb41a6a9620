namespace ISTool.GUI.Forms.Auth
{
    partial class uctAuthInput
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true、破棄しない場合は false です。</param>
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Forms.Auth.uctAuthInput));
            this.lblCcNo = new System.Windows.Forms.Label();
            this.checkBox = new System.Windows.Forms.CheckBox();
            this.lblAuthState = new System.Windows.Forms.Label();
            this.lblName = new System.Windows.Forms.Label();
            this.pnlInputCtrls = new System.Windows.Forms.Panel();
            this.tbxPassword = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.tbxUserID = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.pnlInputCtrls.SuspendLayout();
            this.SuspendLayout();
            // 
            // lblCcNo
            // 
            resources.ApplyResources(this.lblCcNo, "lblCcNo");
            this.lblCcNo.Name = "lblCcNo";
            // 
            // checkBox
            // 
            resources.ApplyResources(this.checkBox, "checkBox");
            this.checkBox.Name = "checkBox";
            this.checkBox.UseVisualStyleBackColor = true;
            this.checkBox.CheckedChanged += new System.EventHandler(this.checkBox_CheckedChanged);
            // 
            // lblAuthState
            // 
            resources.ApplyResources(this.lblAuthState, "lblAuthState");
            this.lblAuthState.Name = "lblAuthState";
            // 
            // lblName
            // 
            resources.ApplyResources(this.lblName, "lblName");
            this.lblName.AutoEllipsis = true;
            this.lblName.Name = "lblName";
            // 
            // pnlInputCtrls
            // 
            resources.ApplyResources(this.pnlInputCtrls, "pnlInputCtrls");
            this.pnlInputCtrls.Controls.Add(this.checkBox);
            this.pnlInputCtrls.Controls.Add(this.tbxPassword);
            this.pnlInputCtrls.Controls.Add(this.tbxUserID);
            this.pnlInputCtrls.Name = "pnlInputCtrls";
            // 
            // tbxPassword
            // 
            resources.ApplyResources(this.tbxPassword, "tbxPassword");
            this.tbxPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.tbxPassword.InputFormat = "^([0-9]|[A-Z]|[a-z])*$";
            this.tbxPassword.Name = "tbxPassword";
            // 
            // tbxUserID
            // 
            resources.ApplyResources(this.tbxUserID, "tbxUserID");
            this.tbxUserID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.tbxUserID.InputFormat = "^([0-9]|[A-Z]|[a-z])*$";
            this.tbxUserID.Name = "tbxUserID";
            // 
            // uctAuthInput
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.pnlInputCtrls);
            this.Controls.Add(this.lblName);
            this.Controls.Add(this.lblCcNo);
            this.Controls.Add(this.lblAuthState);
            this.Name = "uctAuthInput";
            this.pnlInputCtrls.ResumeLayout(false);
            this.pnlInputCtrls.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Label lblCcNo;
        private System.Windows.Forms.CheckBox checkBox;
        private Forms.Controls.FormatTextBox tbxUserID;
        private Forms.Controls.FormatTextBox tbxPassword;
        private System.Windows.Forms.Label lblAuthState;
        private System.Windows.Forms.Label lblName;
        private System.Windows.Forms.Panel pnlInputCtrls;
    }
}
