namespace ISTool.GUI.Forms
{
    partial class frmComposition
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

        #region Windows フォーム デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。
        /// このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmComposition));
            this.flpComposition = new ISTool.GUI.Forms.Controls.FlowLayoutPanel_DoubleBuffered(this.components);
            this.lblAdrsAE50 = new System.Windows.Forms.Label();
            this.lblAE50 = new System.Windows.Forms.Label();
            this.lblAdrsAE200 = new System.Windows.Forms.Label();
            this.lblAE200 = new System.Windows.Forms.Label();
            this.pnlContents.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlContents
            // 
            resources.ApplyResources(this.pnlContents, "pnlContents");
            this.pnlContents.Controls.Add(this.lblAE200);
            this.pnlContents.Controls.Add(this.lblAdrsAE200);
            this.pnlContents.Controls.Add(this.lblAE50);
            this.pnlContents.Controls.Add(this.flpComposition);
            this.pnlContents.Controls.Add(this.lblAdrsAE50);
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
            // flpComposition
            // 
            resources.ApplyResources(this.flpComposition, "flpComposition");
            this.flpComposition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.flpComposition.Name = "flpComposition";
            // 
            // lblAdrsAE50
            // 
            resources.ApplyResources(this.lblAdrsAE50, "lblAdrsAE50");
            this.lblAdrsAE50.Name = "lblAdrsAE50";
            // 
            // lblAE50
            // 
            resources.ApplyResources(this.lblAE50, "lblAE50");
            this.lblAE50.Name = "lblAE50";
            // 
            // lblAdrsAE200
            // 
            resources.ApplyResources(this.lblAdrsAE200, "lblAdrsAE200");
            this.lblAdrsAE200.Name = "lblAdrsAE200";
            // 
            // lblAE200
            // 
            resources.ApplyResources(this.lblAE200, "lblAE200");
            this.lblAE200.Name = "lblAE200";
            // 
            // frmComposition
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Name = "frmComposition";
            this.pnlContents.ResumeLayout(false);
            this.pnlContents.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private Controls.FlowLayoutPanel_DoubleBuffered flpComposition;
        private System.Windows.Forms.Label lblAdrsAE50;
        private System.Windows.Forms.Label lblAE50;
        private System.Windows.Forms.Label lblAdrsAE200;
        private System.Windows.Forms.Label lblAE200;
    }
}
