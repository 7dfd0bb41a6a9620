using ISTool.GUI.Forms.Controls;

namespace ISTool.GUI.Forms.FloorSetting
{
    partial class frmLCDFloorLayout
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmLCDFloorLayout));
            this.lblLevel = new System.Windows.Forms.Label();
            this.pnlFloor = new System.Windows.Forms.Panel();
            this.lblGroupTitle = new System.Windows.Forms.Label();
            this.lblGroupName = new System.Windows.Forms.Label();
            this.pnlSelCc = new System.Windows.Forms.Panel();
            this.uctSelAe200 = new ISTool.GUI.Forms.Controls.uctSelectNo();
            this.uctSelAeSubNo = new ISTool.GUI.Forms.Controls.uctSelectNo();
            this.uctSelNo = new ISTool.GUI.Forms.Controls.uctSelectNo();
            this.btnSetMode = new System.Windows.Forms.Button();
            this.btnDelMode = new System.Windows.Forms.Button();
            this.lblSetSelectColor = new System.Windows.Forms.Label();
            this.lblDelSelectColor = new System.Windows.Forms.Label();
            this.cmbSelLevel = new System.Windows.Forms.ComboBox();
            this.uctLayoutArea1 = new ISTool.GUI.Forms.Controls.uctLayoutArea();
            this.chkUseGrid = new System.Windows.Forms.CheckBox();
            this.pnlContents.SuspendLayout();
            this.pnlFloor.SuspendLayout();
            this.pnlSelCc.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlContents
            // 
            resources.ApplyResources(this.pnlContents, "pnlContents");
            this.pnlContents.Controls.Add(this.chkUseGrid);
            this.pnlContents.Controls.Add(this.uctLayoutArea1);
            this.pnlContents.Controls.Add(this.cmbSelLevel);
            this.pnlContents.Controls.Add(this.pnlFloor);
            this.pnlContents.Controls.Add(this.lblLevel);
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
            // lblLevel
            // 
            resources.ApplyResources(this.lblLevel, "lblLevel");
            this.lblLevel.Name = "lblLevel";
            // 
            // pnlFloor
            // 
            resources.ApplyResources(this.pnlFloor, "pnlFloor");
            this.pnlFloor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlFloor.Controls.Add(this.lblGroupTitle);
            this.pnlFloor.Controls.Add(this.lblGroupName);
            this.pnlFloor.Controls.Add(this.pnlSelCc);
            this.pnlFloor.Controls.Add(this.uctSelNo);
            this.pnlFloor.Controls.Add(this.btnSetMode);
            this.pnlFloor.Controls.Add(this.btnDelMode);
            this.pnlFloor.Controls.Add(this.lblSetSelectColor);
            this.pnlFloor.Controls.Add(this.lblDelSelectColor);
            this.pnlFloor.Name = "pnlFloor";
            // 
            // lblGroupTitle
            // 
            resources.ApplyResources(this.lblGroupTitle, "lblGroupTitle");
            this.lblGroupTitle.Name = "lblGroupTitle";
            // 
            // lblGroupName
            // 
            resources.ApplyResources(this.lblGroupName, "lblGroupName");
            this.lblGroupName.Name = "lblGroupName";
            // 
            // pnlSelCc
            // 
            resources.ApplyResources(this.pnlSelCc, "pnlSelCc");
            this.pnlSelCc.Controls.Add(this.uctSelAe200);
            this.pnlSelCc.Controls.Add(this.uctSelAeSubNo);
            this.pnlSelCc.Name = "pnlSelCc";
            // 
            // uctSelAe200
            // 
            resources.ApplyResources(this.uctSelAe200, "uctSelAe200");
            this.uctSelAe200.LabelSize = new System.Drawing.Size(40, 23);
            this.uctSelAe200.Name = "uctSelAe200";
            this.uctSelAe200.NoFrom = 0;
            this.uctSelAe200.NoTo = 0;
            this.uctSelAe200.SelectionItems = new uctSelectNo.SelectionItem[]
            {
                new uctSelectNo.SelectionItem { Description = null, ID = 0, Text = "ae200" }
            };
            this.uctSelAe200.SelectionMode = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionModes.Exchange;
            this.uctSelAe200.SelectionType = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionTypes.Standard;
            this.uctSelAe200.TabStop = false;
            // 
            // uctSelAeSubNo
            // 
            resources.ApplyResources(this.uctSelAeSubNo, "uctSelAeSubNo");
            this.uctSelAeSubNo.LabelSize = new System.Drawing.Size(31, 23);
            this.uctSelAeSubNo.Name = "uctSelAeSubNo";
            this.uctSelAeSubNo.NoFrom = 1;
            this.uctSelAeSubNo.NoTo = 4;
            this.uctSelAeSubNo.SelectionItems = new uctSelectNo.SelectionItem[]
            {
                new uctSelectNo.SelectionItem { Description = null, ID = 1, Text = "Exp1" },
                new uctSelectNo.SelectionItem { Description = null, ID = 2, Text = "Exp2" },
                new uctSelectNo.SelectionItem { Description = null, ID = 3, Text = "Exp3" },
                new uctSelectNo.SelectionItem { Description = null, ID = 4, Text = "Exp4" }
            };
            this.uctSelAeSubNo.SelectionMode = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionModes.Exchange;
            this.uctSelAeSubNo.SelectionType = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionTypes.Standard;
            this.uctSelAeSubNo.TabStop = false;
            // 
            // uctSelNo
            // 
            resources.ApplyResources(this.uctSelNo, "uctSelNo");
            this.uctSelNo.LabelSize = new System.Drawing.Size(23, 23);
            this.uctSelNo.Name = "uctSelNo";
            this.uctSelNo.NoFrom = 1;
            this.uctSelNo.NoTo = 50;
            this.uctSelNo.SelectionItems = new uctSelectNo.SelectionItem[]
            {
                new uctSelectNo.SelectionItem { Description = null, ID = 1, Text = "1" },
                new uctSelectNo.SelectionItem { Description = null, ID = 2, Text = "2" },
                new uctSelectNo.SelectionItem { Description = null, ID = 3, Text = "3" },
                new uctSelectNo.SelectionItem { Description = null, ID = 4, Text = "4" },
                new uctSelectNo.SelectionItem { Description = null, ID = 5, Text = "5" },
                new uctSelectNo.SelectionItem { Description = null, ID = 6, Text = "6" },
                new uctSelectNo.SelectionItem { Description = null, ID = 7, Text = "7" },
                new uctSelectNo.SelectionItem { Description = null, ID = 8, Text = "8" },
                new uctSelectNo.SelectionItem { Description = null, ID = 9, Text = "9" },
                new uctSelectNo.SelectionItem { Description = null, ID = 10, Text = "10" },
                new uctSelectNo.SelectionItem { Description = null, ID = 11, Text = "11" },
                new uctSelectNo.SelectionItem { Description = null, ID = 12, Text = "12" },
                new uctSelectNo.SelectionItem { Description = null, ID = 13, Text = "13" },
                new uctSelectNo.SelectionItem { Description = null, ID = 14, Text = "14" },
                new uctSelectNo.SelectionItem { Description = null, ID = 15, Text = "15" },
                new uctSelectNo.SelectionItem { Description = null, ID = 16, Text = "16" },
                new uctSelectNo.SelectionItem { Description = null, ID = 17, Text = "17" },
                new uctSelectNo.SelectionItem { Description = null, ID = 18, Text = "18" },
                new uctSelectNo.SelectionItem { Description = null, ID = 19, Text = "19" },
                new uctSelectNo.SelectionItem { Description = null, ID = 20, Text = "20" },
                new uctSelectNo.SelectionItem { Description = null, ID = 21, Text = "21" },
                new uctSelectNo.SelectionItem { Description = null, ID = 22, Text = "22" },
                new uctSelectNo.SelectionItem { Description = null, ID = 23, Text = "23" },
                new uctSelectNo.SelectionItem { Description = null, ID = 24, Text = "24" },
                new uctSelectNo.SelectionItem { Description = null, ID = 25, Text = "25" },
                new uctSelectNo.SelectionItem { Description = null, ID = 26, Text = "26" },
                new uctSelectNo.SelectionItem { Description = null, ID = 27, Text = "27" },
                new uctSelectNo.SelectionItem { Description = null, ID = 28, Text = "28" },
                new uctSelectNo.SelectionItem { Description = null, ID = 29, Text = "29" },
                new uctSelectNo.SelectionItem { Description = null, ID = 30, Text = "30" },
                new uctSelectNo.SelectionItem { Description = null, ID = 31, Text = "31" },
                new uctSelectNo.SelectionItem { Description = null, ID = 32, Text = "32" },
                new uctSelectNo.SelectionItem { Description = null, ID = 33, Text = "33" },
                new uctSelectNo.SelectionItem { Description = null, ID = 34, Text = "34" },
                new uctSelectNo.SelectionItem { Description = null, ID = 35, Text = "35" },
                new uctSelectNo.SelectionItem { Description = null, ID = 36, Text = "36" },
                new uctSelectNo.SelectionItem { Description = null, ID = 37, Text = "37" },
                new uctSelectNo.SelectionItem { Description = null, ID = 38, Text = "38" },
                new uctSelectNo.SelectionItem { Description = null, ID = 39, Text = "39" },
                new uctSelectNo.SelectionItem { Description = null, ID = 40, Text = "40" },
                new uctSelectNo.SelectionItem { Description = null, ID = 41, Text = "41" },
                new uctSelectNo.SelectionItem { Description = null, ID = 42, Text = "42" },
                new uctSelectNo.SelectionItem { Description = null, ID = 43, Text = "43" },
                new uctSelectNo.SelectionItem { Description = null, ID = 44, Text = "44" },
                new uctSelectNo.SelectionItem { Description = null, ID = 45, Text = "45" },
                new uctSelectNo.SelectionItem { Description = null, ID = 46, Text = "46" },
                new uctSelectNo.SelectionItem { Description = null, ID = 47, Text = "47" },
                new uctSelectNo.SelectionItem { Description = null, ID = 48, Text = "48" },
                new uctSelectNo.SelectionItem { Description = null, ID = 49, Text = "49" },
                new uctSelectNo.SelectionItem { Description = null, ID = 50, Text = "50" }
            };
            this.uctSelNo.SelectionMode = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionModes.Toggle;
            this.uctSelNo.SelectionType = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionTypes.Standard;
            this.uctSelNo.TabStop = false;
            // 
            // btnSetMode
            // 
            resources.ApplyResources(this.btnSetMode, "btnSetMode");
            this.btnSetMode.Name = "btnSetMode";
            this.btnSetMode.TabStop = false;
            this.btnSetMode.UseVisualStyleBackColor = true;
            this.btnSetMode.Click += new System.EventHandler(this.btnSetMode_Click);
            // 
            // btnDelMode
            // 
            resources.ApplyResources(this.btnDelMode, "btnDelMode");
            this.btnDelMode.Name = "btnDelMode";
            this.btnDelMode.TabStop = false;
            this.btnDelMode.UseVisualStyleBackColor = true;
            this.btnDelMode.Click += new System.EventHandler(this.btnDelMode_Click);
            // 
            // lblSetSelectColor
            // 
            resources.ApplyResources(this.lblSetSelectColor, "lblSetSelectColor");
            this.lblSetSelectColor.BackColor = System.Drawing.Color.Orange;
            this.lblSetSelectColor.Name = "lblSetSelectColor";
            // 
            // lblDelSelectColor
            // 
            resources.ApplyResources(this.lblDelSelectColor, "lblDelSelectColor");
            this.lblDelSelectColor.BackColor = System.Drawing.Color.Orange;
            this.lblDelSelectColor.Name = "lblDelSelectColor";
            // 
            // cmbSelLevel
            // 
            resources.ApplyResources(this.cmbSelLevel, "cmbSelLevel");
            this.cmbSelLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbSelLevel.FormattingEnabled = true;
            this.cmbSelLevel.Name = "cmbSelLevel";
            this.cmbSelLevel.TabStop = false;
            this.cmbSelLevel.SelectedIndexChanged += new System.EventHandler(this.cmbSelLevel_SelectedIndexChanged);
            // 
            // uctLayoutArea1
            // 
            resources.ApplyResources(this.uctLayoutArea1, "uctLayoutArea1");
            this.uctLayoutArea1.Name = "uctLayoutArea1";
            this.uctLayoutArea1.TabStop = false;
            // 
            // chkUseGrid
            // 
            resources.ApplyResources(this.chkUseGrid, "chkUseGrid");
            this.chkUseGrid.Name = "chkUseGrid";
            this.chkUseGrid.TabStop = false;
            this.chkUseGrid.UseVisualStyleBackColor = true;
            this.chkUseGrid.CheckedChanged += new System.EventHandler(this.chkUseGrid_CheckedChanged);
            // 
            // frmLCDFloorLayout
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Name = "frmLCDFloorLayout";
            this.pnlContents.ResumeLayout(false);
            this.pnlContents.PerformLayout();
            this.pnlFloor.ResumeLayout(false);
            this.pnlFloor.PerformLayout();
            this.pnlSelCc.ResumeLayout(false);
            this.pnlSelCc.PerformLayout();
            this.ResumeLayout(false);
        }

        #endregion

        private System.Windows.Forms.Label lblLevel;
        private System.Windows.Forms.Panel pnlFloor;
        private System.Windows.Forms.Button btnSetMode;
        private System.Windows.Forms.Label lblGroupName;
        private System.Windows.Forms.Label lblGroupTitle;
        private System.Windows.Forms.Button btnDelMode;
        private ISTool.GUI.Forms.Controls.uctSelectNo uctSelNo;
        private System.Windows.Forms.ComboBox cmbSelLevel;
        private ISTool.GUI.Forms.Controls.uctLayoutArea uctLayoutArea1;
        private System.Windows.Forms.Label lblDelSelectColor;
        private System.Windows.Forms.Label lblSetSelectColor;
        private System.Windows.Forms.CheckBox chkUseGrid;
        private System.Windows.Forms.Panel pnlSelCc;
        private ISTool.GUI.Forms.Controls.uctSelectNo uctSelAe200;
        private ISTool.GUI.Forms.Controls.uctSelectNo uctSelAeSubNo;
    }
}
