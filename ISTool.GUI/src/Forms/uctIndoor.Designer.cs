namespace ISTool.GUI.Forms
{
    partial class uctIndoor
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(uctIndoor));
            this.pnlStandby = new System.Windows.Forms.Panel();
            this.lblKw3 = new System.Windows.Forms.Label();
            this.txtStandby = new ISTool.GUI.Forms.Controls.NumericTextBox();
            this.lblIcAdrs = new System.Windows.Forms.Label();
            this.picIc = new System.Windows.Forms.PictureBox();
            this.pnlIcAdrs = new System.Windows.Forms.Panel();
            this.pnlModelName = new System.Windows.Forms.Panel();
            this.txtModelName = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.pnlCool = new System.Windows.Forms.Panel();
            this.lblKw1 = new System.Windows.Forms.Label();
            this.txtCool = new ISTool.GUI.Forms.Controls.NumericTextBox();
            this.pnlFan = new System.Windows.Forms.Panel();
            this.lblKw2 = new System.Windows.Forms.Label();
            this.txtFan = new ISTool.GUI.Forms.Controls.NumericTextBox();
            this.pnlSansyo = new System.Windows.Forms.Panel();
            this.btnSansyo = new System.Windows.Forms.Button();
            this.pnlStandby.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picIc)).BeginInit();
            this.pnlIcAdrs.SuspendLayout();
            this.pnlModelName.SuspendLayout();
            this.pnlCool.SuspendLayout();
            this.pnlFan.SuspendLayout();
            this.pnlSansyo.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlStandby
            // 
            resources.ApplyResources(this.pnlStandby, "pnlStandby");
            this.pnlStandby.BackColor = System.Drawing.Color.White;
            this.pnlStandby.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlStandby.Controls.Add(this.lblKw3);
            this.pnlStandby.Controls.Add(this.txtStandby);
            this.pnlStandby.Name = "pnlStandby";
            // 
            // lblKw3
            // 
            resources.ApplyResources(this.lblKw3, "lblKw3");
            this.lblKw3.Name = "lblKw3";
            // 
            // txtStandby
            // 
            resources.ApplyResources(this.txtStandby, "txtStandby");
            this.txtStandby.AllowMinus = false;
            this.txtStandby.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtStandby.Decimals = 3;
            this.txtStandby.Disits = 1;
            this.txtStandby.Name = "txtStandby";
            this.txtStandby.TabStop = false;
            this.txtStandby.Value = new decimal(new int[] {
            3,
            0,
            0,
            196608});
            this.txtStandby.Leave += new System.EventHandler(this.txtBox_Leave);
            // 
            // lblIcAdrs
            // 
            resources.ApplyResources(this.lblIcAdrs, "lblIcAdrs");
            this.lblIcAdrs.Name = "lblIcAdrs";
            // 
            // picIc
            // 
            resources.ApplyResources(this.picIc, "picIc");
            this.picIc.Name = "picIc";
            this.picIc.TabStop = false;
            // 
            // pnlIcAdrs
            // 
            resources.ApplyResources(this.pnlIcAdrs, "pnlIcAdrs");
            this.pnlIcAdrs.BackColor = System.Drawing.Color.White;
            this.pnlIcAdrs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlIcAdrs.Controls.Add(this.picIc);
            this.pnlIcAdrs.Controls.Add(this.lblIcAdrs);
            this.pnlIcAdrs.Name = "pnlIcAdrs";
            // 
            // pnlModelName
            // 
            resources.ApplyResources(this.pnlModelName, "pnlModelName");
            this.pnlModelName.BackColor = System.Drawing.Color.White;
            this.pnlModelName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlModelName.Controls.Add(this.txtModelName);
            this.pnlModelName.Name = "pnlModelName";
            // 
            // txtModelName
            // 
            resources.ApplyResources(this.txtModelName, "txtModelName");
            this.txtModelName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtModelName.InputFormat = "^[^<>&\"']*$";
            this.txtModelName.Name = "txtModelName";
            this.txtModelName.TabStop = false;
            // 
            // pnlCool
            // 
            resources.ApplyResources(this.pnlCool, "pnlCool");
            this.pnlCool.BackColor = System.Drawing.Color.White;
            this.pnlCool.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlCool.Controls.Add(this.lblKw1);
            this.pnlCool.Controls.Add(this.txtCool);
            this.pnlCool.Name = "pnlCool";
            // 
            // lblKw1
            // 
            resources.ApplyResources(this.lblKw1, "lblKw1");
            this.lblKw1.Name = "lblKw1";
            // 
            // txtCool
            // 
            resources.ApplyResources(this.txtCool, "txtCool");
            this.txtCool.AllowMinus = false;
            this.txtCool.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtCool.Decimals = 3;
            this.txtCool.Disits = 3;
            this.txtCool.Name = "txtCool";
            this.txtCool.TabStop = false;
            this.txtCool.Value = new decimal(new int[] {
            0,
            0,
            0,
            196608});
            this.txtCool.Leave += new System.EventHandler(this.txtBox_Leave);
            // 
            // pnlFan
            // 
            resources.ApplyResources(this.pnlFan, "pnlFan");
            this.pnlFan.BackColor = System.Drawing.Color.White;
            this.pnlFan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlFan.Controls.Add(this.lblKw2);
            this.pnlFan.Controls.Add(this.txtFan);
            this.pnlFan.Name = "pnlFan";
            // 
            // lblKw2
            // 
            resources.ApplyResources(this.lblKw2, "lblKw2");
            this.lblKw2.Name = "lblKw2";
            // 
            // txtFan
            // 
            resources.ApplyResources(this.txtFan, "txtFan");
            this.txtFan.AllowMinus = false;
            this.txtFan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtFan.Decimals = 3;
            this.txtFan.Disits = 3;
            this.txtFan.Name = "txtFan";
            this.txtFan.TabStop = false;
            this.txtFan.Value = new decimal(new int[] {
            0,
            0,
            0,
            196608});
            this.txtFan.Leave += new System.EventHandler(this.txtBox_Leave);
            // 
            // pnlSansyo
            // 
            resources.ApplyResources(this.pnlSansyo, "pnlSansyo");
            this.pnlSansyo.BackColor = System.Drawing.Color.White;
            this.pnlSansyo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlSansyo.Controls.Add(this.btnSansyo);
            this.pnlSansyo.Name = "pnlSansyo";
            // 
            // btnSansyo
            // 
            resources.ApplyResources(this.btnSansyo, "btnSansyo");
            this.btnSansyo.Name = "btnSansyo";
            this.btnSansyo.TabStop = false;
            this.btnSansyo.UseVisualStyleBackColor = true;
            this.btnSansyo.Click += new System.EventHandler(this.btnSansyo_Click);
            // 
            // uctIndoor
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.SystemColors.Control;
            this.Controls.Add(this.pnlSansyo);
            this.Controls.Add(this.pnlFan);
            this.Controls.Add(this.pnlCool);
            this.Controls.Add(this.pnlStandby);
            this.Controls.Add(this.pnlIcAdrs);
            this.Controls.Add(this.pnlModelName);
            this.Name = "uctIndoor";
            this.pnlStandby.ResumeLayout(false);
            this.pnlStandby.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picIc)).EndInit();
            this.pnlIcAdrs.ResumeLayout(false);
            this.pnlIcAdrs.PerformLayout();
            this.pnlModelName.ResumeLayout(false);
            this.pnlModelName.PerformLayout();
            this.pnlCool.ResumeLayout(false);
            this.pnlCool.PerformLayout();
            this.pnlFan.ResumeLayout(false);
            this.pnlFan.PerformLayout();
            this.pnlSansyo.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel pnlStandby;
        private System.Windows.Forms.Label lblIcAdrs;
        private System.Windows.Forms.PictureBox picIc;
        private System.Windows.Forms.Panel pnlIcAdrs;
        private System.Windows.Forms.Label lblKw3;
        public ISTool.GUI.Forms.Controls.NumericTextBox txtStandby;
        private System.Windows.Forms.Panel pnlCool;
        private System.Windows.Forms.Label lblKw1;
        public ISTool.GUI.Forms.Controls.NumericTextBox txtCool;
        private System.Windows.Forms.Panel pnlFan;
        private System.Windows.Forms.Label lblKw2;
        public ISTool.GUI.Forms.Controls.NumericTextBox txtFan;
        private System.Windows.Forms.Panel pnlSansyo;
        private System.Windows.Forms.Button btnSansyo;
        private System.Windows.Forms.Panel pnlModelName;
        public ISTool.GUI.Forms.Controls.FormatTextBox txtModelName;
    }
}
