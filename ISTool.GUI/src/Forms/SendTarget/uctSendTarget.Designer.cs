namespace ISTool.GUI.Forms.SendTarget
{
    partial class uctSendTarget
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
        /// このメソッドの内容を 
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(uctSendTarget));
            this.lblCcNo = new System.Windows.Forms.Label();
            this.lblName = new System.Windows.Forms.Label();
            this.cbxTarget = new System.Windows.Forms.CheckBox();
            this.SuspendLayout();
            // 
            // lblCcNo
            // 
            resources.ApplyResources(this.lblCcNo, "lblCcNo");
            this.lblCcNo.Name = "lblCcNo";
            // 
            // lblName
            // 
            this.lblName.AutoEllipsis = true;
            resources.ApplyResources(this.lblName, "lblName");
            this.lblName.Name = "lblName";
            // 
            // cbxTarget
            // 
            resources.ApplyResources(this.cbxTarget, "cbxTarget");
            this.cbxTarget.Name = "cbxTarget";
            this.cbxTarget.TabStop = false;
            this.cbxTarget.UseVisualStyleBackColor = true;
            // 
            // uctSendTarget
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.cbxTarget);
            this.Controls.Add(this.lblName);
            this.Controls.Add(this.lblCcNo);
            this.Name = "uctSendTarget";
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Label lblCcNo;
        private System.Windows.Forms.Label lblName;
        private System.Windows.Forms.CheckBox cbxTarget;
    }
}
