using static ISTool.GUI.FormData.PriceSettingData;

namespace ISTool.GUI.Forms.PriceSetting
{
    partial class dlgWeeklyPriceSetting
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgWeeklyPriceSetting));
            this.btnOK = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.pnlPattern = new System.Windows.Forms.Panel();
            this.lblSeasonPeriod = new System.Windows.Forms.Label();
            this.lblSeasonPeriodTitle = new System.Windows.Forms.Label();
            this.rdoSeason = new System.Windows.Forms.RadioButton();
            this.rdoNormal = new System.Windows.Forms.RadioButton();
            this.lblPattern = new System.Windows.Forms.Label();
            this.uctWeeklyCoreTimeSetting = new uctCoreTimeSetting();
            this.uctPriceUnitLegend1 = new uctPriceUnitLegend();
            this.pnlPattern.SuspendLayout();
            this.SuspendLayout();
            // 
            // btnOK
            // 
            resources.ApplyResources(this.btnOK, "btnOK");
            this.btnOK.Name = "btnOK";
            this.btnOK.UseVisualStyleBackColor = true;
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            // 
            // btnCancel
            // 
            resources.ApplyResources(this.btnCancel, "btnCancel");
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.UseVisualStyleBackColor = true;
            // 
            // pnlPattern
            // 
            resources.ApplyResources(this.pnlPattern, "pnlPattern");
            this.pnlPattern.Controls.Add(this.lblSeasonPeriod);
            this.pnlPattern.Controls.Add(this.lblSeasonPeriodTitle);
            this.pnlPattern.Controls.Add(this.rdoSeason);
            this.pnlPattern.Controls.Add(this.rdoNormal);
            this.pnlPattern.Controls.Add(this.lblPattern);
            this.pnlPattern.Name = "pnlPattern";
            // 
            // lblSeasonPeriod
            // 
            resources.ApplyResources(this.lblSeasonPeriod, "lblSeasonPeriod");
            this.lblSeasonPeriod.Name = "lblSeasonPeriod";
            // 
            // lblSeasonPeriodTitle
            // 
            resources.ApplyResources(this.lblSeasonPeriodTitle, "lblSeasonPeriodTitle");
            this.lblSeasonPeriodTitle.Name = "lblSeasonPeriodTitle";
            // 
            // rdoSeason
            // 
            resources.ApplyResources(this.rdoSeason, "rdoSeason");
            this.rdoSeason.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(224)))), ((int)(((byte)(224)))), ((int)(((byte)(224)))));
            this.rdoSeason.Name = "rdoSeason";
            this.rdoSeason.TabStop = true;
            this.rdoSeason.UseVisualStyleBackColor = true;
            this.rdoSeason.Click += new System.EventHandler(this.rdoSeason_Click);
            // 
            // rdoNormal
            // 
            resources.ApplyResources(this.rdoNormal, "rdoNormal");
            this.rdoNormal.Name = "rdoNormal";
            this.rdoNormal.TabStop = true;
            this.rdoNormal.UseVisualStyleBackColor = true;
            this.rdoNormal.Click += new System.EventHandler(this.rdoNormal_Click);
            // 
            // lblPattern
            // 
            resources.ApplyResources(this.lblPattern, "lblPattern");
            this.lblPattern.BackColor = System.Drawing.SystemColors.ControlDark;
            this.lblPattern.Name = "lblPattern";
            // 
            // uctWeeklyCoreTimeSetting
            // 
            resources.ApplyResources(this.uctWeeklyCoreTimeSetting, "uctWeeklyCoreTimeSetting");
            this.uctWeeklyCoreTimeSetting.Name = "uctWeeklyCoreTimeSetting";
            this.uctWeeklyCoreTimeSetting.TabStop = false;
            this.uctWeeklyCoreTimeSetting.Load += new System.EventHandler(this.uctWeeklyCoreTimeSetting_Load);
            // 
            // uctPriceUnitLegend1
            // 
            resources.ApplyResources(this.uctPriceUnitLegend1, "uctPriceUnitLegend1");
            this.uctPriceUnitLegend1.CoreTimeKind = CoreTimeKindList.None;
            this.uctPriceUnitLegend1.IsSelectable = false;
            this.uctPriceUnitLegend1.Name = "uctPriceUnitLegend1";
            this.uctPriceUnitLegend1.TabStop = false;
            // 
            // dlgWeeklyPriceSetting
            // 
            this.AcceptButton = this.btnOK;
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.btnCancel;
            this.Controls.Add(this.uctWeeklyCoreTimeSetting);
            this.Controls.Add(this.uctPriceUnitLegend1);
            this.Controls.Add(this.pnlPattern);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnOK);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "dlgWeeklyPriceSetting";
            this.ShowInTaskbar = false;
            this.pnlPattern.ResumeLayout(false);
            this.pnlPattern.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.Button btnCancel;
        private System.Windows.Forms.Panel pnlPattern;
        private System.Windows.Forms.Label lblPattern;
        private System.Windows.Forms.Label lblSeasonPeriodTitle;
        private System.Windows.Forms.RadioButton rdoSeason;
        private System.Windows.Forms.RadioButton rdoNormal;
        private uctPriceUnitLegend uctPriceUnitLegend1;
        private uctCoreTimeSetting uctWeeklyCoreTimeSetting;
        private System.Windows.Forms.Label lblSeasonPeriod;
    }
}
