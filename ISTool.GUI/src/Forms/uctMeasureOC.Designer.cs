namespace ISTool.GUI.Forms
{
    partial class uctMeasureOC
    {
        /// <summary>
        /// 必要なデザイナー変数
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        private System.Windows.Forms.Panel pnlOCAdrs;
        private System.Windows.Forms.Panel pnlOCName;
        private System.Windows.Forms.Panel pnlMeasurement;
        private System.Windows.Forms.PictureBox picOc;
        private System.Windows.Forms.Label lblOcAdrs;
        public ISTool.GUI.Forms.Controls.FormatTextBox txtOCName;
        private System.Windows.Forms.RadioButton rdoEnable;
        private System.Windows.Forms.RadioButton rdoDisable;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップ
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// デザイナー サポートに必要なメソッド
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(uctMeasureOC));
            this.pnlOCAdrs = new System.Windows.Forms.Panel();
            this.picOc = new System.Windows.Forms.PictureBox();
            this.lblOcAdrs = new System.Windows.Forms.Label();
            this.pnlOCName = new System.Windows.Forms.Panel();
            this.txtOCName = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.pnlMeasurement = new System.Windows.Forms.Panel();
            this.rdoEnable = new System.Windows.Forms.RadioButton();
            this.rdoDisable = new System.Windows.Forms.RadioButton();
            this.pnlOCAdrs.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picOc)).BeginInit();
            this.pnlOCName.SuspendLayout();
            this.pnlMeasurement.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlOCAdrs
            // 
            resources.ApplyResources(this.pnlOCAdrs, "pnlOCAdrs");
            this.pnlOCAdrs.BackColor = System.Drawing.Color.White;
            this.pnlOCAdrs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlOCAdrs.Controls.Add(this.picOc);
            this.pnlOCAdrs.Controls.Add(this.lblOcAdrs);
            this.pnlOCAdrs.Name = "pnlOCAdrs";
            // 
            // picOc
            // 
            resources.ApplyResources(this.picOc, "picOc");
            this.picOc.Name = "picOc";
            this.picOc.TabStop = false;
            // 
            // lblOcAdrs
            // 
            resources.ApplyResources(this.lblOcAdrs, "lblOcAdrs");
            this.lblOcAdrs.Name = "lblOcAdrs";
            // 
            // pnlOCName
            // 
            resources.ApplyResources(this.pnlOCName, "pnlOCName");
            this.pnlOCName.BackColor = System.Drawing.Color.White;
            this.pnlOCName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlOCName.Controls.Add(this.txtOCName);
            this.pnlOCName.Name = "pnlOCName";
            // 
            // txtOCName
            // 
            resources.ApplyResources(this.txtOCName, "txtOCName");
            this.txtOCName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtOCName.InputFormat = "^[^<>&\"']*$";
            this.txtOCName.Name = "txtOCName";
            this.txtOCName.TabStop = false;
            // 
            // pnlMeasurement
            // 
            resources.ApplyResources(this.pnlMeasurement, "pnlMeasurement");
            this.pnlMeasurement.BackColor = System.Drawing.Color.White;
            this.pnlMeasurement.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlMeasurement.Controls.Add(this.rdoEnable);
            this.pnlMeasurement.Controls.Add(this.rdoDisable);
            this.pnlMeasurement.Name = "pnlMeasurement";
            // 
            // rdoEnable
            // 
            resources.ApplyResources(this.rdoEnable, "rdoEnable");
            this.rdoEnable.Name = "rdoEnable";
            this.rdoEnable.UseVisualStyleBackColor = true;
            // 
            // rdoDisable
            // 
            resources.ApplyResources(this.rdoDisable, "rdoDisable");
            this.rdoDisable.Name = "rdoDisable";
            this.rdoDisable.UseVisualStyleBackColor = true;
            // 
            // uctMeasureOC
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.SystemColors.Control;
            this.Controls.Add(this.pnlMeasurement);
            this.Controls.Add(this.pnlOCName);
            this.Controls.Add(this.pnlOCAdrs);
            this.Name = "uctMeasureOC";
            this.pnlOCAdrs.ResumeLayout(false);
            this.pnlOCAdrs.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picOc)).EndInit();
            this.pnlOCName.ResumeLayout(false);
            this.pnlOCName.PerformLayout();
            this.pnlMeasurement.ResumeLayout(false);
            this.pnlMeasurement.PerformLayout();
            this.ResumeLayout(false);
        }
    }
}
