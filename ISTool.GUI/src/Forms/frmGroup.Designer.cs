namespace ISTool.GUI.Forms
{
    partial class frmGroup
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
        /// このメソッドの内容をコード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmGroup));
            this.flpGroup = new ISTool.GUI.Forms.Controls.FlowLayoutPanel_DoubleBuffered(this.components);
            this.lblGroupName = new System.Windows.Forms.Label();
            this.lblComposition = new System.Windows.Forms.Label();
            this.pnlContents.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlContents
            // 
            resources.ApplyResources(this.pnlContents, "pnlContents");
            this.pnlContents.Controls.Add(this.lblComposition);
            this.pnlContents.Controls.Add(this.lblGroupName);
            this.pnlContents.Controls.Add(this.flpGroup);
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
            // flpGroup
            // 
            resources.ApplyResources(this.flpGroup, "flpGroup");
            this.flpGroup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.flpGroup.Name = "flpGroup";
            // 
            // lblGroupName
            // 
            resources.ApplyResources(this.lblGroupName, "lblGroupName");
            this.lblGroupName.Name = "lblGroupName";
            // 
            // lblComposition
            // 
            resources.ApplyResources(this.lblComposition, "lblComposition");
            this.lblComposition.Name = "lblComposition";
            // 
            // frmGroup
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Name = "frmGroup";
            this.pnlContents.ResumeLayout(false);
            this.pnlContents.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private Controls.FlowLayoutPanel_DoubleBuffered flpGroup;
        private System.Windows.Forms.Label lblComposition;
        private System.Windows.Forms.Label lblGroupName;
    }
}
