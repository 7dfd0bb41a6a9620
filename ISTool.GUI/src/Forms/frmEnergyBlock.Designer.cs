using ISTool.GUI.Forms.Controls;

namespace ISTool.GUI.Forms
{
    partial class frmEnergyBlock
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
            components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmEnergyBlock));
            flpEneBlock = new FlowLayoutPanel_DoubleBuffered(components);
            lblBlocks = new System.Windows.Forms.Label();
            lblEneBlockName = new System.Windows.Forms.Label();
            lblFu = new System.Windows.Forms.Label();
            btnBlockCopy = new System.Windows.Forms.Button();
            pnlContents.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlContents
            // 
            resources.ApplyResources(pnlContents, "pnlContents");
            pnlContents.Controls.Add(btnBlockCopy);
            pnlContents.Controls.Add(lblFu);
            pnlContents.Controls.Add(lblBlocks);
            pnlContents.Controls.Add(flpEneBlock);
            pnlContents.Controls.Add(lblEneBlockName);
            // 
            // btnDecision
            // 
            resources.ApplyResources(btnDecision, "btnDecision");
            // 
            // btnReturn
            // 
            resources.ApplyResources(btnReturn, "btnReturn");
            // 
            // lblSetTitle
            // 
            resources.ApplyResources(lblSetTitle, "lblSetTitle");
            // 
            // btnAcquisition
            // 
            resources.ApplyResources(btnAcquisition, "btnAcquisition");
            // 
            // flpEneBlock
            // 
            resources.ApplyResources(flpEneBlock, "flpEneBlock");
            flpEneBlock.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            flpEneBlock.Name = "flpEneBlock";
            // 
            // lblBlocks
            // 
            resources.ApplyResources(lblBlocks, "lblBlocks");
            lblBlocks.Name = "lblBlocks";
            // 
            // lblEneBlockName
            // 
            resources.ApplyResources(lblEneBlockName, "lblEneBlockName");
            lblEneBlockName.Name = "lblEneBlockName";
            // 
            // lblFu
            // 
            resources.ApplyResources(lblFu, "lblFu");
            lblFu.Name = "lblFu";
            // 
            // btnBlockCopy
            // 
            resources.ApplyResources(btnBlockCopy, "btnBlockCopy");
            btnBlockCopy.Name = "btnBlockCopy";
            btnBlockCopy.UseVisualStyleBackColor = true;
            btnBlockCopy.Click += btnBlockCopy_Click;
            // 
            // frmEnergyBlock
            // 
            resources.ApplyResources(this, "$this");
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            Name = "frmEnergyBlock";
            pnlContents.ResumeLayout(false);
            this.ResumeLayout(false);
        }
        
        private FlowLayoutPanel_DoubleBuffered flpEneBlock;
        private System.Windows.Forms.Label lblBlocks;
        private System.Windows.Forms.Label lblEneBlockName;
        private System.Windows.Forms.Label lblFu;
        private System.Windows.Forms.Button btnBlockCopy;

        #endregion

    }
}
