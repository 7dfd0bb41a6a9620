namespace ISTool.GUI.Forms.FloorSetting
{
    partial class dlgDispWait
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing"></param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナーで生成されたコード
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgDispWait));
            this.lblWaitMsg = new System.Windows.Forms.Label();
            this.lblMsg = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // lblWaitMsg
            // 
            resources.ApplyResources(this.lblWaitMsg, "lblWaitMsg");
            this.lblWaitMsg.Name = "lblWaitMsg";
            // 
            // lblMsg
            // 
            resources.ApplyResources(this.lblMsg, "lblMsg");
            this.lblMsg.Name = "lblMsg";
            // 
            // dlgDispWait
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.lblMsg);
            this.Controls.Add(this.lblWaitMsg);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "dlgDispWait";
            this.ShowInTaskbar = false;
            this.Shown += new System.EventHandler(this.dlgDispWait_Shown);
            this.ResumeLayout(false);
        }
        #endregion

        private System.Windows.Forms.Label lblWaitMsg;
        private System.Windows.Forms.Label lblMsg;
    }
}
