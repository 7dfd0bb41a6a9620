namespace ISTool.GUI.Forms.InterLockCtrl
{
    partial class uctInterLockCtrl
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

        #region コンポーネント デザイナーで生成されたコード
        private void InitializeComponent()
        {
            this.lblILCtrlNo = new System.Windows.Forms.Label();
            this.pnlCtrl = new System.Windows.Forms.Panel();
            this.picCheckbox = new System.Windows.Forms.PictureBox();
            this.pnlCtrl.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picCheckbox)).BeginInit();
            this.SuspendLayout();
            // 
            // lblILCtrlNo
            // 
            this.lblILCtrlNo.BackColor = System.Drawing.SystemColors.ControlDark;
            this.lblILCtrlNo.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblILCtrlNo.Location = new System.Drawing.Point(3, 4);
            this.lblILCtrlNo.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.lblILCtrlNo.Name = "lblILCtrlNo";
            this.lblILCtrlNo.Size = new System.Drawing.Size(29, 52);
            this.lblILCtrlNo.TabIndex = 0;
            this.lblILCtrlNo.Text = "200";
            this.lblILCtrlNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // pnlCtrl
            // 
            this.pnlCtrl.BackColor = System.Drawing.Color.White;
            this.pnlCtrl.Controls.Add(this.picCheckbox);
            this.pnlCtrl.Controls.Add(this.lblILCtrlNo);
            this.pnlCtrl.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlCtrl.Location = new System.Drawing.Point(0, 0);
            this.pnlCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.pnlCtrl.Name = "pnlCtrl";
            this.pnlCtrl.Size = new System.Drawing.Size(923, 60);
            this.pnlCtrl.TabIndex = 0;
            this.pnlCtrl.MouseClick += new System.Windows.Forms.MouseEventHandler(this.pnlCtrl_MouseClick);
            this.pnlCtrl.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.pnlCtrl_MouseClick);
            // 
            // picCheckbox
            // 
            this.picCheckbox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.picCheckbox.Location = new System.Drawing.Point(35, 22);
            this.picCheckbox.Name = "picCheckbox";
            this.picCheckbox.Size = new System.Drawing.Size(17, 17);
            this.picCheckbox.TabIndex = 1;
            this.picCheckbox.TabStop = false;
            this.picCheckbox.MouseClick += new System.Windows.Forms.MouseEventHandler(this.picCheckbox_MouseClick);
            this.picCheckbox.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.picCheckbox_MouseClick);
            // 
            // uctInterLockCtrl
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 15F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.SystemColors.Control;
            this.Controls.Add(this.pnlCtrl);
            this.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F);
            this.Margin = new System.Windows.Forms.Padding(0);
            this.Name = "uctInterLockCtrl";
            this.Size = new System.Drawing.Size(923, 60);
            this.pnlCtrl.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.picCheckbox)).EndInit();
            this.ResumeLayout(false);
        }
        #endregion

        private System.Windows.Forms.Label lblILCtrlNo;
        private System.Windows.Forms.Panel pnlCtrl;
        private System.Windows.Forms.PictureBox picCheckbox;
    }
}
