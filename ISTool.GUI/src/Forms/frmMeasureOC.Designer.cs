using ISTool.GUI.Forms.Controls;

namespace ISTool.GUI.Forms
{
    partial class frmMeasureOC
    {
        /// <summary> 
        /// 必要なデザイナ変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true、破棄しない場合は false。</param>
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
        /// デザイナーサポートに必要なメソッドです。
        /// このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmMeasureOC));
            this.flpMeasureOC = new FlowLayoutPanel_DoubleBuffered(this.components);
            this.lblStandby = new System.Windows.Forms.Label();
            this.lblOc = new System.Windows.Forms.Label();
            this.lblModelName = new System.Windows.Forms.Label();
            this.pnlContents.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlContents
            // 
            resources.ApplyResources(this.pnlContents, "pnlContents");
            this.pnlContents.Controls.Add(this.lblModelName);
            this.pnlContents.Controls.Add(this.lblStandby);
            this.pnlContents.Controls.Add(this.flpMeasureOC);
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
            // flpMeasureOC
            // 
            resources.ApplyResources(this.flpMeasureOC, "flpMeasureOC");
            this.flpMeasureOC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.flpMeasureOC.Name = "flpMeasureOC";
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
            // lblModelName
            // 
            resources.ApplyResources(this.lblModelName, "lblModelName");
            this.lblModelName.Name = "lblModelName";
            // 
            // frmMeasureOC
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Name = "frmMeasureOC";
            this.pnlContents.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private FlowLayoutPanel_DoubleBuffered flpMeasureOC;
        private System.Windows.Forms.Label lblStandby;
        private System.Windows.Forms.Label lblOc;
        private System.Windows.Forms.Label lblModelName;
    }
}
