namespace ISTool.GUI.Forms.FloorSetting
{
    partial class frmWebFloorLevel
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmWebFloorLevel));
            this.lblPlan = new System.Windows.Forms.Label();
            this.lblFloorName = new System.Windows.Forms.Label();
            this.flpWebFloor = new ISTool.GUI.Forms.Controls.FlowLayoutPanel_DoubleBuffered(this.components);
            this.pnlFloor = new System.Windows.Forms.Panel();
            this.btnSetting = new System.Windows.Forms.Button();
            this.lblFloorNum = new System.Windows.Forms.Label();
            this.lblFloorNumTitle = new System.Windows.Forms.Label();
            this.lblMngCC = new System.Windows.Forms.Label();
            this.btnCopy = new System.Windows.Forms.Button();
            this.flpMngCC = new ISTool.GUI.Forms.Controls.FlowLayoutPanel_DoubleBuffered(this.components);
            this.pnlContents.SuspendLayout();
            this.pnlFloor.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlContents
            // 
            resources.ApplyResources(this.pnlContents, "pnlContents");
            this.pnlContents.Controls.Add(this.flpMngCC);
            this.pnlContents.Controls.Add(this.lblMngCC);
            this.pnlContents.Controls.Add(this.btnCopy);
            this.pnlContents.Controls.Add(this.pnlFloor);
            this.pnlContents.Controls.Add(this.lblPlan);
            this.pnlContents.Controls.Add(this.lblFloorName);
            this.pnlContents.Controls.Add(this.flpWebFloor);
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
            // lblPlan
            // 
            resources.ApplyResources(this.lblPlan, "lblPlan");
            this.lblPlan.Name = "lblPlan";
            // 
            // lblFloorName
            // 
            resources.ApplyResources(this.lblFloorName, "lblFloorName");
            this.lblFloorName.Name = "lblFloorName";
            // 
            // flpWebFloor
            // 
            resources.ApplyResources(this.flpWebFloor, "flpWebFloor");
            this.flpWebFloor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.flpWebFloor.Name = "flpWebFloor";
            // 
            // pnlFloor
            // 
            resources.ApplyResources(this.pnlFloor, "pnlFloor");
            this.pnlFloor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlFloor.Controls.Add(this.btnSetting);
            this.pnlFloor.Controls.Add(this.lblFloorNum);
            this.pnlFloor.Controls.Add(this.lblFloorNumTitle);
            this.pnlFloor.Name = "pnlFloor";
            // 
            // btnSetting
            // 
            resources.ApplyResources(this.btnSetting, "btnSetting");
            this.btnSetting.Name = "btnSetting";
            this.btnSetting.TabStop = false;
            this.btnSetting.UseVisualStyleBackColor = true;
            this.btnSetting.Click += new System.EventHandler(this.btnSetting_Click);
            // 
            // lblFloorNum
            // 
            resources.ApplyResources(this.lblFloorNum, "lblFloorNum");
            this.lblFloorNum.Name = "lblFloorNum";
            // 
            // lblFloorNumTitle
            // 
            resources.ApplyResources(this.lblFloorNumTitle, "lblFloorNumTitle");
            this.lblFloorNumTitle.Name = "lblFloorNumTitle";
            // 
            // lblMngCC
            // 
            resources.ApplyResources(this.lblMngCC, "lblMngCC");
            this.lblMngCC.Name = "lblMngCC";
            // 
            // btnCopy
            // 
            resources.ApplyResources(this.btnCopy, "btnCopy");
            this.btnCopy.Name = "btnCopy";
            this.btnCopy.TabStop = false;
            this.btnCopy.UseVisualStyleBackColor = true;
            this.btnCopy.Click += new System.EventHandler(this.btnCopy_Click);
            // 
            // flpMngCC
            // 
            resources.ApplyResources(this.flpMngCC, "flpMngCC");
            this.flpMngCC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.flpMngCC.Name = "flpMngCC";
            // 
            // frmWebFloorLevel
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Name = "frmWebFloorLevel";
            this.pnlContents.ResumeLayout(false);
            this.pnlContents.PerformLayout();
            this.pnlFloor.ResumeLayout(false);
            this.pnlFloor.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Label lblPlan;
        private System.Windows.Forms.Label lblFloorName;
        private Controls.FlowLayoutPanel_DoubleBuffered flpWebFloor;
        private System.Windows.Forms.Panel pnlFloor;
        private System.Windows.Forms.Label lblMngCC;
        private System.Windows.Forms.Button btnSetting;
        private System.Windows.Forms.Label lblFloorNum;
        private System.Windows.Forms.Label lblFloorNumTitle;
        private System.Windows.Forms.Button btnCopy;
        private Controls.FlowLayoutPanel_DoubleBuffered flpMngCC;
    }
}
