namespace ISTool.GUI.Forms
{
    partial class frmOutdoor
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
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmOutdoor));
            this.flpOutdoor = new ISTool.GUI.Forms.Controls.FlowLayoutPanel_DoubleBuffered(this.components);
            this.lblStandby = new System.Windows.Forms.Label();
            this.lblOc = new System.Windows.Forms.Label();
            this.btnBulkInputModelName = new System.Windows.Forms.Button();
            this.lblModelName = new System.Windows.Forms.Label();
            this.pnlContents.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlContents
            // 
            resources.ApplyResources(this.pnlContents, "pnlContents");
            this.pnlContents.Controls.Add(this.lblModelName);
            this.pnlContents.Controls.Add(this.btnBulkInputModelName);
            this.pnlContents.Controls.Add(this.lblStandby);
            this.pnlContents.Controls.Add(this.flpOutdoor);
            this.pnlContents.Controls.Add(this.lblOc);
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
            // flpOutdoor
            // 
            resources.ApplyResources(this.flpOutdoor, "flpOutdoor");
            this.flpOutdoor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.flpOutdoor.Name = "flpOutdoor";
            // 
            // lblStandby
            // 
            resources.ApplyResources(this.lblStandby, "lblStandby");
            this.lblStandby.Name = "lblStandby";
            // 
            // lblOc
            // 
            resources.ApplyResources(this.lblOc, "lblOc");
            this.lblOc.Name = "lblOc";
            // 
            // btnBulkInputModelName
            // 
            resources.ApplyResources(this.btnBulkInputModelName, "btnBulkInputModelName");
            this.btnBulkInputModelName.Name = "btnBulkInputModelName";
            this.btnBulkInputModelName.UseVisualStyleBackColor = true;
            this.btnBulkInputModelName.Click += new System.EventHandler(this.btnBulkInputModelName_Click);
            // 
            // lblModelName
            // 
            resources.ApplyResources(this.lblModelName, "lblModelName");
            this.lblModelName.Name = "lblModelName";
            // 
            // frmOutdoor
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Name = "frmOutdoor";
            this.pnlContents.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private Controls.FlowLayoutPanel_DoubleBuffered flpOutdoor;
        private System.Windows.Forms.Label lblStandby;
        private System.Windows.Forms.Label lblOc;
        private System.Windows.Forms.Button btnBulkInputModelName;
        private System.Windows.Forms.Label lblModelName;
    }
}
