namespace ISTool.GUI.Forms.FloorSetting
{
    partial class frmLCDFloorLevel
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
        /// デザイナー サポートに必要なメソッドです。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmLCDFloorLevel));
            this.lblPlan = new System.Windows.Forms.Label();
            this.lblFloorName = new System.Windows.Forms.Label();
            this.flpLCDFloor = new ISTool.GUI.Forms.Controls.FlowLayoutPanel_DoubleBuffered(this.components);
            this.pnlFloor = new System.Windows.Forms.Panel();
            this.btnSetting = new System.Windows.Forms.Button();
            this.lblFloorNum = new System.Windows.Forms.Label();
            this.lblFloorNumTitle = new System.Windows.Forms.Label();
            this.pnlLayout = new System.Windows.Forms.Panel();
            this.btnLayout1 = new System.Windows.Forms.Button();
            this.btnLayout2 = new System.Windows.Forms.Button();
            this.btnLayout3 = new System.Windows.Forms.Button();
            this.btnLayout4 = new System.Windows.Forms.Button();
            this.btnLayout5 = new System.Windows.Forms.Button();
            this.btnLayout6 = new System.Windows.Forms.Button();
            this.lblFloorLayout = new System.Windows.Forms.Label();
            this.lblSelectColor1 = new System.Windows.Forms.Label();
            this.lblSelectColor2 = new System.Windows.Forms.Label();
            this.lblSelectColor3 = new System.Windows.Forms.Label();
            this.lblSelectColor4 = new System.Windows.Forms.Label();
            this.lblSelectColor5 = new System.Windows.Forms.Label();
            this.lblSelectColor6 = new System.Windows.Forms.Label();
            this.pnlContents.SuspendLayout();
            this.pnlFloor.SuspendLayout();
            this.pnlLayout.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlContents
            // 
            resources.ApplyResources(this.pnlContents, "pnlContents");
            this.pnlContents.Controls.Add(this.pnlFloor);
            this.pnlContents.Controls.Add(this.lblPlan);
            this.pnlContents.Controls.Add(this.lblFloorName);
            this.pnlContents.Controls.Add(this.flpLCDFloor);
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
            // flpLCDFloor
            // 
            resources.ApplyResources(this.flpLCDFloor, "flpLCDFloor");
            this.flpLCDFloor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.flpLCDFloor.Name = "flpLCDFloor";
            // 
            // pnlFloor
            // 
            resources.ApplyResources(this.pnlFloor, "pnlFloor");
            this.pnlFloor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlFloor.Controls.Add(this.btnSetting);
            this.pnlFloor.Controls.Add(this.lblFloorNum);
            this.pnlFloor.Controls.Add(this.lblFloorNumTitle);
            this.pnlFloor.Controls.Add(this.pnlLayout);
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
            // pnlLayout
            // 
            resources.ApplyResources(this.pnlLayout, "pnlLayout");
            this.pnlLayout.Controls.Add(this.btnLayout1);
            this.pnlLayout.Controls.Add(this.btnLayout2);
            this.pnlLayout.Controls.Add(this.btnLayout3);
            this.pnlLayout.Controls.Add(this.btnLayout4);
            this.pnlLayout.Controls.Add(this.btnLayout5);
            this.pnlLayout.Controls.Add(this.btnLayout6);
            this.pnlLayout.Controls.Add(this.lblFloorLayout);
            this.pnlLayout.Controls.Add(this.lblSelectColor1);
            this.pnlLayout.Controls.Add(this.lblSelectColor2);
            this.pnlLayout.Controls.Add(this.lblSelectColor3);
            this.pnlLayout.Controls.Add(this.lblSelectColor4);
            this.pnlLayout.Controls.Add(this.lblSelectColor5);
            this.pnlLayout.Controls.Add(this.lblSelectColor6);
            this.pnlLayout.Name = "pnlLayout";
            // 
            // btnLayout1
            // 
            resources.ApplyResources(this.btnLayout1, "btnLayout1");
            this.btnLayout1.Name = "btnLayout1";
            this.btnLayout1.TabStop = false;
            this.btnLayout1.UseVisualStyleBackColor = true;
            this.btnLayout1.Click += new System.EventHandler(this.btnLayout_Click);
            // 
            // btnLayout2
            // 
            resources.ApplyResources(this.btnLayout2, "btnLayout2");
            this.btnLayout2.Name = "btnLayout2";
            this.btnLayout2.TabStop = false;
            this.btnLayout2.UseVisualStyleBackColor = true;
            this.btnLayout2.Click += new System.EventHandler(this.btnLayout_Click);
            // 
            // btnLayout3
            // 
            resources.ApplyResources(this.btnLayout3, "btnLayout3");
            this.btnLayout3.Name = "btnLayout3";
            this.btnLayout3.TabStop = false;
            this.btnLayout3.UseVisualStyleBackColor = true;
            this.btnLayout3.Click += new System.EventHandler(this.btnLayout_Click);
            // 
            // btnLayout4
            // 
            resources.ApplyResources(this.btnLayout4, "btnLayout4");
            this.btnLayout4.Name = "btnLayout4";
            this.btnLayout4.TabStop = false;
            this.btnLayout4.UseVisualStyleBackColor = true;
            this.btnLayout4.Click += new System.EventHandler(this.btnLayout_Click);
            // 
            // btnLayout5
            // 
            resources.ApplyResources(this.btnLayout5, "btnLayout5");
            this.btnLayout5.Name = "btnLayout5";
            this.btnLayout5.TabStop = false;
            this.btnLayout5.UseVisualStyleBackColor = true;
            this.btnLayout5.Click += new System.EventHandler(this.btnLayout_Click);
            // 
            // btnLayout6
            // 
            resources.ApplyResources(this.btnLayout6, "btnLayout6");
            this.btnLayout6.Name = "btnLayout6";
            this.btnLayout6.TabStop = false;
            this.btnLayout6.UseVisualStyleBackColor = true;
            this.btnLayout6.Click += new System.EventHandler(this.btnLayout_Click);
            // 
            // lblFloorLayout
            // 
            resources.ApplyResources(this.lblFloorLayout, "lblFloorLayout");
            this.lblFloorLayout.Name = "lblFloorLayout";
            // 
            // lblSelectColor1
            // 
            resources.ApplyResources(this.lblSelectColor1, "lblSelectColor1");
            this.lblSelectColor1.BackColor = System.Drawing.Color.Orange;
            this.lblSelectColor1.Name = "lblSelectColor1";
            // 
            // lblSelectColor2
            // 
            resources.ApplyResources(this.lblSelectColor2, "lblSelectColor2");
            this.lblSelectColor2.BackColor = System.Drawing.Color.Orange;
            this.lblSelectColor2.Name = "lblSelectColor2";
            // 
            // lblSelectColor3
            // 
            resources.ApplyResources(this.lblSelectColor3, "lblSelectColor3");
            this.lblSelectColor3.BackColor = System.Drawing.Color.Orange;
            this.lblSelectColor3.Name = "lblSelectColor3";
            // 
            // lblSelectColor4
            // 
            resources.ApplyResources(this.lblSelectColor4, "lblSelectColor4");
            this.lblSelectColor4.BackColor = System.Drawing.Color.Orange;
            this.lblSelectColor4.Name = "lblSelectColor4";
            // 
            // lblSelectColor5
            // 
            resources.ApplyResources(this.lblSelectColor5, "lblSelectColor5");
            this.lblSelectColor5.BackColor = System.Drawing.Color.Orange;
            this.lblSelectColor5.Name = "lblSelectColor5";
            // 
            // lblSelectColor6
            // 
            resources.ApplyResources(this.lblSelectColor6, "lblSelectColor6");
            this.lblSelectColor6.BackColor = System.Drawing.Color.Orange;
            this.lblSelectColor6.Name = "lblSelectColor6";
            // 
            // frmLCDFloorLevel
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Name = "frmLCDFloorLevel";
            this.pnlContents.ResumeLayout(false);
            this.pnlContents.PerformLayout();
            this.pnlFloor.ResumeLayout(false);
            this.pnlFloor.PerformLayout();
            this.pnlLayout.ResumeLayout(false);
            this.pnlLayout.PerformLayout();
            this.ResumeLayout(false);
        }

        #endregion

        private System.Windows.Forms.Label lblPlan;
        private System.Windows.Forms.Label lblFloorName;
        private ISTool.GUI.Forms.Controls.FlowLayoutPanel_DoubleBuffered flpLCDFloor;
        private System.Windows.Forms.Panel pnlFloor;
        private System.Windows.Forms.Label lblFloorLayout;
        private System.Windows.Forms.Button btnSetting;
        private System.Windows.Forms.Label lblFloorNum;
        private System.Windows.Forms.Label lblFloorNumTitle;
        private System.Windows.Forms.Button btnLayout6;
        private System.Windows.Forms.Button btnLayout5;
        private System.Windows.Forms.Button btnLayout4;
        private System.Windows.Forms.Button btnLayout3;
        private System.Windows.Forms.Button btnLayout2;
        private System.Windows.Forms.Button btnLayout1;
        private System.Windows.Forms.Label lblSelectColor6;
        private System.Windows.Forms.Label lblSelectColor5;
        private System.Windows.Forms.Label lblSelectColor4;
        private System.Windows.Forms.Label lblSelectColor3;
        private System.Windows.Forms.Label lblSelectColor2;
        private System.Windows.Forms.Label lblSelectColor1;
        private System.Windows.Forms.Panel pnlLayout;
    }
}
