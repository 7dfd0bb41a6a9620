namespace ISTool.GUI.Forms.AutoChangeOver
{
    partial class uctAutoChangeOver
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Forms.AutoChangeOver.uctAutoChangeOver));
            this.lblOc = new System.Windows.Forms.Label();
            this.pnlOc = new System.Windows.Forms.Panel();
            this.lblSeqNo = new System.Windows.Forms.Label();
            this.picOc = new System.Windows.Forms.PictureBox();
            this.pnlMode = new System.Windows.Forms.Panel();
            this.cmbSelGroup = new System.Windows.Forms.ComboBox();
            this.rdoNothing = new System.Windows.Forms.RadioButton();
            this.rdoAuto = new System.Windows.Forms.RadioButton();
            this.rdoRepGroup = new System.Windows.Forms.RadioButton();
            this.pnlOc.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picOc)).BeginInit();
            this.pnlMode.SuspendLayout();
            this.SuspendLayout();
            // 
            // lblOc
            // 
            resources.ApplyResources(this.lblOc, "lblOc");
            this.lblOc.Name = "lblOc";
            // 
            // pnlOc
            // 
            resources.ApplyResources(this.pnlOc, "pnlOc");
            this.pnlOc.BackColor = System.Drawing.Color.White;
            this.pnlOc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlOc.Controls.Add(this.lblSeqNo);
            this.pnlOc.Controls.Add(this.picOc);
            this.pnlOc.Controls.Add(this.lblOc);
            this.pnlOc.Name = "pnlOc";
            // 
            // lblSeqNo
            // 
            resources.ApplyResources(this.lblSeqNo, "lblSeqNo");
            this.lblSeqNo.BackColor = System.Drawing.SystemColors.ControlDark;
            this.lblSeqNo.Name = "lblSeqNo";
            // 
            // picOc
            // 
            resources.ApplyResources(this.picOc, "picOc");
            this.picOc.Name = "picOc";
            this.picOc.TabStop = false;
            // 
            // pnlMode
            // 
            resources.ApplyResources(this.pnlMode, "pnlMode");
            this.pnlMode.BackColor = System.Drawing.Color.White;
            this.pnlMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlMode.Controls.Add(this.cmbSelGroup);
            this.pnlMode.Controls.Add(this.rdoNothing);
            this.pnlMode.Controls.Add(this.rdoAuto);
            this.pnlMode.Controls.Add(this.rdoRepGroup);
            this.pnlMode.Name = "pnlMode";
            // 
            // cmbSelGroup
            // 
            resources.ApplyResources(this.cmbSelGroup, "cmbSelGroup");
            this.cmbSelGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbSelGroup.FormattingEnabled = true;
            this.cmbSelGroup.Name = "cmbSelGroup";
            this.cmbSelGroup.TabStop = false;
            // 
            // rdoNothing
            // 
            resources.ApplyResources(this.rdoNothing, "rdoNothing");
            this.rdoNothing.Name = "rdoNothing";
            this.rdoNothing.UseVisualStyleBackColor = true;
            this.rdoNothing.CheckedChanged += new System.EventHandler(this.rdoChangeMode_CheckedChanged);
            // 
            // rdoAuto
            // 
            resources.ApplyResources(this.rdoAuto, "rdoAuto");
            this.rdoAuto.Name = "rdoAuto";
            this.rdoAuto.UseVisualStyleBackColor = true;
            this.rdoAuto.CheckedChanged += new System.EventHandler(this.rdoChangeMode_CheckedChanged);
            // 
            // rdoRepGroup
            // 
            resources.ApplyResources(this.rdoRepGroup, "rdoRepGroup");
            this.rdoRepGroup.Name = "rdoRepGroup";
            this.rdoRepGroup.UseVisualStyleBackColor = true;
            this.rdoRepGroup.CheckedChanged += new System.EventHandler(this.rdoChangeMode_CheckedChanged);
            // 
            // uctAutoChangeOver
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.SystemColors.Control;
            this.Controls.Add(this.pnlMode);
            this.Controls.Add(this.pnlOc);
            this.Name = "uctAutoChangeOver";
            this.pnlOc.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.picOc)).EndInit();
            this.pnlMode.ResumeLayout(false);
            this.pnlMode.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Label lblOc;
        private System.Windows.Forms.Panel pnlOc;
        private System.Windows.Forms.Panel pnlMode;
        private System.Windows.Forms.PictureBox picOc;
        private System.Windows.Forms.Label lblSeqNo;
        private System.Windows.Forms.RadioButton rdoNothing;
        private System.Windows.Forms.RadioButton rdoAuto;
        private System.Windows.Forms.RadioButton rdoRepGroup;
        private System.Windows.Forms.ComboBox cmbSelGroup;
    }
}
