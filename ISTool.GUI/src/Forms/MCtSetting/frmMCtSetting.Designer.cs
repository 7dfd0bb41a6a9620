namespace ISTool.GUI.Forms.MCtSetting
{
    partial class frmMCtSetting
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
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmMCtSetting));
            this.flowLayoutPanel = new ISTool.GUI.Forms.Controls.FlowLayoutPanel_DoubleBuffered(this.components);
            this.uctMCtUnitSetting1 = new ISTool.GUI.Forms.MCtSetting.uctMCtUnitSetting();
            this.label1 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.btnMailSetting = new System.Windows.Forms.Button();
            this.pnlContents.SuspendLayout();
            this.flowLayoutPanel.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlContents
            // 
            resources.ApplyResources(this.pnlContents, "pnlContents");
            this.pnlContents.Controls.Add(this.btnMailSetting);
            this.pnlContents.Controls.Add(this.label2);
            this.pnlContents.Controls.Add(this.label1);
            this.pnlContents.Controls.Add(this.flowLayoutPanel);
            // 
            // btnDecision
            // 
            resources.ApplyResources(this.btnDecision, "btnDecision");
            // 
            // btnReturn
            // 
            resources.ApplyResources(this.btnReturn, "btnReturn");
            // 
            // lblSetTitle
            // 
            resources.ApplyResources(this.lblSetTitle, "lblSetTitle");
            // 
            // btnAcquisition
            // 
            resources.ApplyResources(this.btnAcquisition, "btnAcquisition");
            // 
            // flowLayoutPanel
            // 
            resources.ApplyResources(this.flowLayoutPanel, "flowLayoutPanel");
            this.flowLayoutPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.flowLayoutPanel.Controls.Add(this.uctMCtUnitSetting1);
            this.flowLayoutPanel.Name = "flowLayoutPanel";
            // 
            // uctMCtUnitSetting1
            // 
            resources.ApplyResources(this.uctMCtUnitSetting1, "uctMCtUnitSetting1");
            this.uctMCtUnitSetting1.BackColor = System.Drawing.Color.White;
            this.uctMCtUnitSetting1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.uctMCtUnitSetting1.Name = "uctMCtUnitSetting1";
            // 
            // label1
            // 
            resources.ApplyResources(this.label1, "label1");
            this.label1.Name = "label1";
            // 
            // label2
            // 
            resources.ApplyResources(this.label2, "label2");
            this.label2.Name = "label2";
            // 
            // btnMailSetting
            // 
            resources.ApplyResources(this.btnMailSetting, "btnMailSetting");
            this.btnMailSetting.Name = "btnMailSetting";
            this.btnMailSetting.UseVisualStyleBackColor = true;
            this.btnMailSetting.Click += new System.EventHandler(this.btnMailSetting_Click);
            // 
            // frmMCtSetting
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.DoubleBuffered = true;
            this.Name = "frmMCtSetting";
            this.pnlContents.ResumeLayout(false);
            this.pnlContents.PerformLayout();
            this.flowLayoutPanel.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private Controls.FlowLayoutPanel_DoubleBuffered flowLayoutPanel;
        private uctMCtUnitSetting uctMCtUnitSetting1;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Button btnMailSetting;
    }
}
