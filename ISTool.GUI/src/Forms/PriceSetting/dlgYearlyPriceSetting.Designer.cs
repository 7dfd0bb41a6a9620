using static ISTool.GUI.FormData.PriceSettingData;

namespace ISTool.GUI.Forms.PriceSetting
{
    partial class dlgYearlyPriceSetting
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナーで生成されたコード

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgYearlyPriceSetting));
            this.btnCancel = new System.Windows.Forms.Button();
            this.btnOK = new System.Windows.Forms.Button();
            this.lblSettingTitle = new System.Windows.Forms.Label();
            this.lblAllocationitle = new System.Windows.Forms.Label();
            this.pnlPattern = new System.Windows.Forms.Panel();
            this.rdoPatternNone = new System.Windows.Forms.RadioButton();
            this.rdoPatternE = new System.Windows.Forms.RadioButton();
            this.rdoPatternD = new System.Windows.Forms.RadioButton();
            this.rdoPatternC = new System.Windows.Forms.RadioButton();
            this.rdoPatternB = new System.Windows.Forms.RadioButton();
            this.rdoPatternA = new System.Windows.Forms.RadioButton();
            this.lblAllocationCount = new System.Windows.Forms.Label();
            this.btnPatternAllClear = new System.Windows.Forms.Button();
            this.lblAllocationCountTitle = new System.Windows.Forms.Label();
            this.btnMoveLeft = new System.Windows.Forms.Button();
            this.btnMoveRight = new System.Windows.Forms.Button();
            this.uctPatternCalendarRight = new uctPatternCalendar();
            this.uctPatternCalendarCenter = new uctPatternCalendar();
            this.uctPatternCalendarLeft = new uctPatternCalendar();
            this.uctPriceUnitLegend = new uctPriceUnitLegend();
            this.uctYearlyCoreTimeSetting = new uctCoreTimeSetting();
            this.pnlPattern.SuspendLayout();
            this.SuspendLayout();
            // 
            // btnCancel
            // 
            resources.ApplyResources(this.btnCancel, "btnCancel");
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.UseVisualStyleBackColor = true;
            // 
            // btnOK
            // 
            resources.ApplyResources(this.btnOK, "btnOK");
            this.btnOK.Name = "btnOK";
            this.btnOK.UseVisualStyleBackColor = true;
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            // 
            // lblSettingTitle
            // 
            resources.ApplyResources(this.lblSettingTitle, "lblSettingTitle");
            this.lblSettingTitle.BackColor = System.Drawing.SystemColors.ControlDark;
            this.lblSettingTitle.Name = "lblSettingTitle";
            // 
            // lblAllocationitle
            // 
            resources.ApplyResources(this.lblAllocationitle, "lblAllocationitle");
            this.lblAllocationitle.BackColor = System.Drawing.SystemColors.ControlDark;
            this.lblAllocationitle.Name = "lblAllocationitle";
            // 
            // pnlPattern
            // 
            resources.ApplyResources(this.pnlPattern, "pnlPattern");
            this.pnlPattern.Controls.Add(this.rdoPatternNone);
            this.pnlPattern.Controls.Add(this.rdoPatternE);
            this.pnlPattern.Controls.Add(this.rdoPatternD);
            this.pnlPattern.Controls.Add(this.rdoPatternC);
            this.pnlPattern.Controls.Add(this.rdoPatternB);
            this.pnlPattern.Controls.Add(this.rdoPatternA);
            this.pnlPattern.Name = "pnlPattern";
            // 
            // rdoPatternNone
            // 
            resources.ApplyResources(this.rdoPatternNone, "rdoPatternNone");
            this.rdoPatternNone.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(224)))), ((int)(((byte)(224)))), ((int)(((byte)(224)))));
            this.rdoPatternNone.Name = "rdoPatternNone";
            this.rdoPatternNone.UseVisualStyleBackColor = true;
            // 
            // rdoPatternE
            // 
            resources.ApplyResources(this.rdoPatternE, "rdoPatternE");
            this.rdoPatternE.Name = "rdoPatternE";
            this.rdoPatternE.UseVisualStyleBackColor = true;
            // 
            // rdoPatternD
            // 
            resources.ApplyResources(this.rdoPatternD, "rdoPatternD");
            this.rdoPatternD.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(224)))), ((int)(((byte)(224)))), ((int)(((byte)(224)))));
            this.rdoPatternD.Name = "rdoPatternD";
            this.rdoPatternD.UseVisualStyleBackColor = true;
            // 
            // rdoPatternC
            // 
            resources.ApplyResources(this.rdoPatternC, "rdoPatternC");
            this.rdoPatternC.Name = "rdoPatternC";
            this.rdoPatternC.UseVisualStyleBackColor = true;
            // 
            // rdoPatternB
            // 
            resources.ApplyResources(this.rdoPatternB, "rdoPatternB");
            this.rdoPatternB.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(224)))), ((int)(((byte)(224)))), ((int)(((byte)(224)))));
            this.rdoPatternB.Name = "rdoPatternB";
            this.rdoPatternB.UseVisualStyleBackColor = true;
            // 
            // rdoPatternA
            // 
            resources.ApplyResources(this.rdoPatternA, "rdoPatternA");
            this.rdoPatternA.Checked = true;
            this.rdoPatternA.Name = "rdoPatternA";
            this.rdoPatternA.TabStop = true;
            this.rdoPatternA.UseVisualStyleBackColor = true;
            // 
            // lblAllocationCount
            // 
            resources.ApplyResources(this.lblAllocationCount, "lblAllocationCount");
            this.lblAllocationCount.Name = "lblAllocationCount";
            // 
            // btnPatternAllClear
            // 
            resources.ApplyResources(this.btnPatternAllClear, "btnPatternAllClear");
            this.btnPatternAllClear.Name = "btnPatternAllClear";
            this.btnPatternAllClear.TabStop = false;
            this.btnPatternAllClear.UseVisualStyleBackColor = true;
            this.btnPatternAllClear.Click += new System.EventHandler(this.btnPatternAllClear_Click);
            // 
            // lblAllocationCountTitle
            // 
            resources.ApplyResources(this.lblAllocationCountTitle, "lblAllocationCountTitle");
            this.lblAllocationCountTitle.Name = "lblAllocationCountTitle";
            // 
            // btnMoveLeft
            // 
            resources.ApplyResources(this.btnMoveLeft, "btnMoveLeft");
            this.btnMoveLeft.Name = "btnMoveLeft";
            this.btnMoveLeft.TabStop = false;
            this.btnMoveLeft.UseVisualStyleBackColor = true;
            this.btnMoveLeft.Click += new System.EventHandler(this.btnMoveLeft_Click);
            // 
            // btnMoveRight
            // 
            resources.ApplyResources(this.btnMoveRight, "btnMoveRight");
            this.btnMoveRight.Name = "btnMoveRight";
            this.btnMoveRight.TabStop = false;
            this.btnMoveRight.UseVisualStyleBackColor = true;
            this.btnMoveRight.Click += new System.EventHandler(this.btnMoveRight_Click);
            // 
            // uctPatternCalendarRight
            // 
            resources.ApplyResources(this.uctPatternCalendarRight, "uctPatternCalendarRight");
            this.uctPatternCalendarRight.BackColor = System.Drawing.SystemColors.ActiveCaptionText;
            this.uctPatternCalendarRight.Name = "uctPatternCalendarRight";
            this.uctPatternCalendarRight.TabStop = false;
            // 
            // uctPatternCalendarCenter
            // 
            resources.ApplyResources(this.uctPatternCalendarCenter, "uctPatternCalendarCenter");
            this.uctPatternCalendarCenter.BackColor = System.Drawing.SystemColors.ActiveCaptionText;
            this.uctPatternCalendarCenter.Name = "uctPatternCalendarCenter";
            this.uctPatternCalendarCenter.TabStop = false;
            // 
            // uctPatternCalendarLeft
            // 
            resources.ApplyResources(this.uctPatternCalendarLeft, "uctPatternCalendarLeft");
            this.uctPatternCalendarLeft.BackColor = System.Drawing.SystemColors.ActiveCaptionText;
            this.uctPatternCalendarLeft.Name = "uctPatternCalendarLeft";
            this.uctPatternCalendarLeft.TabStop = false;
            // 
            // uctPriceUnitLegend
            // 
            resources.ApplyResources(this.uctPriceUnitLegend, "uctPriceUnitLegend");
            this.uctPriceUnitLegend.CoreTimeKind = CoreTimeKindList.None;
            this.uctPriceUnitLegend.IsSelectable = false;
            this.uctPriceUnitLegend.Name = "uctPriceUnitLegend";
            this.uctPriceUnitLegend.TabStop = false;
            // 
            // uctYearlyCoreTimeSetting
            // 
            resources.ApplyResources(this.uctYearlyCoreTimeSetting, "uctYearlyCoreTimeSetting");
            this.uctYearlyCoreTimeSetting.Name = "uctYearlyCoreTimeSetting";
            // 
            // dlgYearlyPriceSetting
            // 
            this.AcceptButton = this.btnOK;
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.btnCancel;
            this.Controls.Add(this.lblAllocationCount);
            this.Controls.Add(this.uctPatternCalendarRight);
            this.Controls.Add(this.btnPatternAllClear);
            this.Controls.Add(this.uctPatternCalendarCenter);
            this.Controls.Add(this.lblAllocationCountTitle);
            this.Controls.Add(this.uctPatternCalendarLeft);
            this.Controls.Add(this.btnMoveRight);
            this.Controls.Add(this.btnMoveLeft);
            this.Controls.Add(this.pnlPattern);
            this.Controls.Add(this.lblAllocationitle);
            this.Controls.Add(this.lblSettingTitle);
            this.Controls.Add(this.uctPriceUnitLegend);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnOK);
            this.Controls.Add(this.uctYearlyCoreTimeSetting);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "dlgYearlyPriceSetting";
            this.ShowInTaskbar = false;
            this.Load += new System.EventHandler(this.dlgYearlyPriceSetting_Load);
            this.pnlPattern.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private uctPriceUnitLegend uctPriceUnitLegend;
        private System.Windows.Forms.Button btnCancel;
        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.Label lblSettingTitle;
        private System.Windows.Forms.Label lblAllocationitle;
        private System.Windows.Forms.Panel pnlPattern;
        private System.Windows.Forms.Button btnPatternAllClear;
        private System.Windows.Forms.RadioButton rdoPatternNone;
        private System.Windows.Forms.RadioButton rdoPatternE;
        private System.Windows.Forms.RadioButton rdoPatternD;
        private System.Windows.Forms.RadioButton rdoPatternC;
        private System.Windows.Forms.Label lblAllocationCountTitle;
        private System.Windows.Forms.RadioButton rdoPatternB;
        private System.Windows.Forms.RadioButton rdoPatternA;
        private System.Windows.Forms.Button btnMoveLeft;
        private System.Windows.Forms.Button btnMoveRight;
        private uctPatternCalendar uctPatternCalendarLeft;
        private uctPatternCalendar uctPatternCalendarCenter;
        private uctPatternCalendar uctPatternCalendarRight;
        private uctCoreTimeSetting uctYearlyCoreTimeSetting;
        private System.Windows.Forms.Label lblAllocationCount;
    }
}
