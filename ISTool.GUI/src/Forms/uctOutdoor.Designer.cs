namespace ISTool.GUI.Forms
{
    partial class uctOutdoor
    {
        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(uctOutdoor));
            this.pnlStandby = new System.Windows.Forms.Panel();
            this.lblKw = new System.Windows.Forms.Label();
            this.txtStandby = new ISTool.GUI.Forms.Controls.NumericTextBox();
            this.lblOcAdrs = new System.Windows.Forms.Label();
            this.picOc = new System.Windows.Forms.PictureBox();
            this.pnlOcAdrs = new System.Windows.Forms.Panel();
            this.pnlModelName = new System.Windows.Forms.Panel();
            this.txtModelName = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.pnlStandby.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picOc)).BeginInit();
            this.pnlOcAdrs.SuspendLayout();
            this.pnlModelName.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlStandby
            // 
            this.pnlStandby.BackColor = System.Drawing.Color.White;
            this.pnlStandby.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlStandby.Controls.Add(this.lblKw);
            this.pnlStandby.Controls.Add(this.txtStandby);
            resources.ApplyResources(this.pnlStandby, "pnlStandby");
            this.pnlStandby.Name = "pnlStandby";
            // 
            // lblKw
            // 
            resources.ApplyResources(this.lblKw, "lblKw");
            this.lblKw.Name = "lblKw";
            // 
            // txtStandby
            // 
            this.txtStandby.AllowMinus = false;
            this.txtStandby.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtStandby.Decimals = 3;
            this.txtStandby.Disits = 1;
            resources.ApplyResources(this.txtStandby, "txtStandby");
            this.txtStandby.Name = "txtStandby";
            this.txtStandby.Value = new decimal(new int[] {
            70,
            0,
            0,
            196608});
            this.txtStandby.Leave += new System.EventHandler(this.txtStandby_Leave);
            // 
            // lblOcAdrs
            // 
            resources.ApplyResources(this.lblOcAdrs, "lblOcAdrs");
            this.lblOcAdrs.Name = "lblOcAdrs";
            // 
            // picOc
            // 
            resources.ApplyResources(this.picOc, "picOc");
            this.picOc.Name = "picOc";
            this.picOc.TabStop = false;
            // 
            // pnlOcAdrs
            // 
            this.pnlOcAdrs.BackColor = System.Drawing.Color.White;
            this.pnlOcAdrs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlOcAdrs.Controls.Add(this.picOc);
            this.pnlOcAdrs.Controls.Add(this.lblOcAdrs);
            resources.ApplyResources(this.pnlOcAdrs, "pnlOcAdrs");
            this.pnlOcAdrs.Name = "pnlOcAdrs";
            // 
            // pnlModelName
            // 
            this.pnlModelName.BackColor = System.Drawing.Color.White;
            this.pnlModelName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlModelName.Controls.Add(this.txtModelName);
            resources.ApplyResources(this.pnlModelName, "pnlModelName");
            this.pnlModelName.Name = "pnlModelName";
            // 
            // txtModelName
            // 
            this.txtModelName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtModelName.InputFormat = "^[^<>&\"\']*$";
            resources.ApplyResources(this.txtModelName, "txtModelName");
            this.txtModelName.Name = "txtModelName";
            this.txtModelName.TabStop = false;
            // 
            // uctOutdoor
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.SystemColors.Control;
            this.Controls.Add(this.pnlModelName);
            this.Controls.Add(this.pnlStandby);
            this.Controls.Add(this.pnlOcAdrs);
            this.Name = "uctOutdoor";
            this.pnlStandby.ResumeLayout(false);
            this.pnlStandby.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picOc)).EndInit();
            this.pnlOcAdrs.ResumeLayout(false);
            this.pnlOcAdrs.PerformLayout();
            this.pnlModelName.ResumeLayout(false);
            this.pnlModelName.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel pnlStandby;
        private System.Windows.Forms.Label lblOcAdrs;
        private System.Windows.Forms.PictureBox picOc;
        private System.Windows.Forms.Panel pnlOcAdrs;
        private System.Windows.Forms.Label lblKw;
        public Controls.NumericTextBox txtStandby;
        private System.Windows.Forms.Panel pnlModelName;
        public Controls.FormatTextBox txtModelName;
    }
}
