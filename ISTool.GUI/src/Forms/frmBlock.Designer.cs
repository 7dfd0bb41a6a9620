namespace ISTool.GUI.Forms
{
    partial class frmBlock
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmBlock));
            this.flpBlock = new ISTool.GUI.Forms.Controls.FlowLayoutPanel_DoubleBuffered(this.components);
            this.lblGroups = new System.Windows.Forms.Label();
            this.lblBlockName = new System.Windows.Forms.Label();
            this.btnGroupCopy = new System.Windows.Forms.Button();
            this.pnlContents.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlContents
            // 
            resources.ApplyResources(this.pnlContents, "pnlContents");
            this.pnlContents.Controls.Add(this.btnGroupCopy);
            this.pnlContents.Controls.Add(this.lblGroups);
            this.pnlContents.Controls.Add(this.flpBlock);
            this.pnlContents.Controls.Add(this.lblBlockName);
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
            // flpBlock
            // 
            resources.ApplyResources(this.flpBlock, "flpBlock");
            this.flpBlock.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.flpBlock.Name = "flpBlock";
            // 
            // lblGroups
            // 
            resources.ApplyResources(this.lblGroups, "lblGroups");
            this.lblGroups.Name = "lblGroups";
            // 
            // lblBlockName
            // 
            resources.ApplyResources(this.lblBlockName, "lblBlockName");
            this.lblBlockName.Name = "lblBlockName";
            // 
            // btnGroupCopy
            // 
            resources.ApplyResources(this.btnGroupCopy, "btnGroupCopy");
            this.btnGroupCopy.Name = "btnGroupCopy";
            this.btnGroupCopy.UseVisualStyleBackColor = true;
            this.btnGroupCopy.Click += new System.EventHandler(this.btnGroupCopy_Click);
            // 
            // frmBlock
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Name = "frmBlock";
            this.pnlContents.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Label lblGroups;
        private System.Windows.Forms.Label lblBlockName;
        private Controls.FlowLayoutPanel_DoubleBuffered flpBlock;
        private System.Windows.Forms.Button btnGroupCopy;
    }
}
