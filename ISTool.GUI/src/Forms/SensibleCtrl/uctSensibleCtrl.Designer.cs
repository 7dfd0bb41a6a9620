namespace ISTool.GUI.Forms.SensibleCtrl
{
    partial class uctSensibleCtrl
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

        #region Windows フォーム デザイナーで生成されたコード

        /// <summary> 
        /// デザイナー サポートに必要なメソッドです。
        /// このメソッドの内容を 
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(uctSensibleCtrl));
            this.pnlSetting = new System.Windows.Forms.Panel();
            this.lblHumidTitle = new System.Windows.Forms.Label();
            this.pnlHumidAdrs = new System.Windows.Forms.Panel();
            this.lblHumidOutAdrsTitle = new System.Windows.Forms.Label();
            this.lblHumidOutAdrs = new System.Windows.Forms.Label();
            this.lblHumidExcAdrsTitle = new System.Windows.Forms.Label();
            this.lblHumidExcAdrs = new System.Windows.Forms.Label();
            this.lblHumidInAdrsTitle = new System.Windows.Forms.Label();
            this.lblHumidInAdrs = new System.Windows.Forms.Label();
            this.pnlHumidValue = new System.Windows.Forms.Panel();
            this.lblHumidRCTitle = new System.Windows.Forms.Label();
            this.lblHumidRC = new System.Windows.Forms.Label();
            this.lblHumidDiffTitle = new System.Windows.Forms.Label();
            this.lblHumidDiff = new System.Windows.Forms.Label();
            this.lblTempTitle = new System.Windows.Forms.Label();
            this.pnlSettingButton = new System.Windows.Forms.Panel();
            this.btnSetting = new System.Windows.Forms.Button();
            this.pnlTempAdrs = new System.Windows.Forms.Panel();
            this.lblTempOutAdrsTitle = new System.Windows.Forms.Label();
            this.lblTempOutAdrs = new System.Windows.Forms.Label();
            this.lblTempExcAdrsTitle = new System.Windows.Forms.Label();
            this.lblTempExcAdrs = new System.Windows.Forms.Label();
            this.lblTempInAdrsTitle = new System.Windows.Forms.Label();
            this.lblTempInAdrs = new System.Windows.Forms.Label();
            this.pnlTempValue = new System.Windows.Forms.Panel();
            this.lblTempDiffTitle = new System.Windows.Forms.Label();
            this.lblTempDiff = new System.Windows.Forms.Label();
            this.pnlCtrlLevel = new System.Windows.Forms.Panel();
            this.lblCtrlLevel = new System.Windows.Forms.Label();
            this.pnlOutdoorUnit = new System.Windows.Forms.Panel();
            this.picOc = new System.Windows.Forms.PictureBox();
            this.lblOcAdrs = new System.Windows.Forms.Label();
            this.pnlActive = new System.Windows.Forms.Panel();
            this.lblActive = new System.Windows.Forms.Label();
            this.lblTempNoAdrs = new System.Windows.Forms.Label();
            this.lblHumidNoAdrs = new System.Windows.Forms.Label();
            this.pnlSetting.SuspendLayout();
            this.pnlHumidAdrs.SuspendLayout();
            this.pnlHumidValue.SuspendLayout();
            this.pnlSettingButton.SuspendLayout();
            this.pnlTempAdrs.SuspendLayout();
            this.pnlTempValue.SuspendLayout();
            this.pnlCtrlLevel.SuspendLayout();
            this.pnlOutdoorUnit.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picOc)).BeginInit();
            this.pnlActive.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlSetting
            // 
            resources.ApplyResources(this.pnlSetting, "pnlSetting");
            this.pnlSetting.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlSetting.Controls.Add(this.lblHumidTitle);
            this.pnlSetting.Controls.Add(this.pnlHumidAdrs);
            this.pnlSetting.Controls.Add(this.pnlHumidValue);
            this.pnlSetting.Controls.Add(this.lblTempTitle);
            this.pnlSetting.Controls.Add(this.pnlSettingButton);
            this.pnlSetting.Controls.Add(this.pnlTempAdrs);
            this.pnlSetting.Controls.Add(this.pnlTempValue);
            this.pnlSetting.Controls.Add(this.pnlCtrlLevel);
            this.pnlSetting.Controls.Add(this.pnlOutdoorUnit);
            this.pnlSetting.Controls.Add(this.pnlActive);
            this.pnlSetting.Controls.Add(this.lblTempNoAdrs);
            this.pnlSetting.Controls.Add(this.lblHumidNoAdrs);
            this.pnlSetting.Name = "pnlSetting";
            // 
            // lblHumidTitle
            // 
            resources.ApplyResources(this.lblHumidTitle, "lblHumidTitle");
            this.lblHumidTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblHumidTitle.Name = "lblHumidTitle";
            // 
            // pnlHumidAdrs
            // 
            resources.ApplyResources(this.pnlHumidAdrs, "pnlHumidAdrs");
            this.pnlHumidAdrs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlHumidAdrs.Controls.Add(this.lblHumidOutAdrsTitle);
            this.pnlHumidAdrs.Controls.Add(this.lblHumidOutAdrs);
            this.pnlHumidAdrs.Controls.Add(this.lblHumidExcAdrsTitle);
            this.pnlHumidAdrs.Controls.Add(this.lblHumidExcAdrs);
            this.pnlHumidAdrs.Controls.Add(this.lblHumidInAdrsTitle);
            this.pnlHumidAdrs.Controls.Add(this.lblHumidInAdrs);
            this.pnlHumidAdrs.Name = "pnlHumidAdrs";
            // 
            // lblHumidOutAdrsTitle
            // 
            resources.ApplyResources(this.lblHumidOutAdrsTitle, "lblHumidOutAdrsTitle");
            this.lblHumidOutAdrsTitle.Name = "lblHumidOutAdrsTitle";
            // 
            // lblHumidOutAdrs
            // 
            resources.ApplyResources(this.lblHumidOutAdrs, "lblHumidOutAdrs");
            this.lblHumidOutAdrs.Name = "lblHumidOutAdrs";
            // 
            // lblHumidExcAdrsTitle
            // 
            resources.ApplyResources(this.lblHumidExcAdrsTitle, "lblHumidExcAdrsTitle");
            this.lblHumidExcAdrsTitle.Name = "lblHumidExcAdrsTitle";
            // 
            // lblHumidExcAdrs
            // 
            resources.ApplyResources(this.lblHumidExcAdrs, "lblHumidExcAdrs");
            this.lblHumidExcAdrs.Name = "lblHumidExcAdrs";
            // 
            // lblHumidInAdrsTitle
            // 
            resources.ApplyResources(this.lblHumidInAdrsTitle, "lblHumidInAdrsTitle");
            this.lblHumidInAdrsTitle.Name = "lblHumidInAdrsTitle";
            // 
            // lblHumidInAdrs
            // 
            resources.ApplyResources(this.lblHumidInAdrs, "lblHumidInAdrs");
            this.lblHumidInAdrs.Name = "lblHumidInAdrs";
            // 
            // pnlHumidValue
            // 
            resources.ApplyResources(this.pnlHumidValue, "pnlHumidValue");
            this.pnlHumidValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlHumidValue.Controls.Add(this.lblHumidRCTitle);
            this.pnlHumidValue.Controls.Add(this.lblHumidRC);
            this.pnlHumidValue.Controls.Add(this.lblHumidDiffTitle);
            this.pnlHumidValue.Controls.Add(this.lblHumidDiff);
            this.pnlHumidValue.Name = "pnlHumidValue";
            // 
            // lblHumidRCTitle
            // 
            resources.ApplyResources(this.lblHumidRCTitle, "lblHumidRCTitle");
            this.lblHumidRCTitle.Name = "lblHumidRCTitle";
            // 
            // lblHumidRC
            // 
            resources.ApplyResources(this.lblHumidRC, "lblHumidRC");
            this.lblHumidRC.Name = "lblHumidRC";
            // 
            // lblHumidDiffTitle
            // 
            resources.ApplyResources(this.lblHumidDiffTitle, "lblHumidDiffTitle");
            this.lblHumidDiffTitle.Name = "lblHumidDiffTitle";
            // 
            // lblHumidDiff
            // 
            resources.ApplyResources(this.lblHumidDiff, "lblHumidDiff");
            this.lblHumidDiff.Name = "lblHumidDiff";
            // 
            // lblTempTitle
            // 
            resources.ApplyResources(this.lblTempTitle, "lblTempTitle");
            this.lblTempTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblTempTitle.Name = "lblTempTitle";
            // 
            // pnlSettingButton
            // 
            resources.ApplyResources(this.pnlSettingButton, "pnlSettingButton");
            this.pnlSettingButton.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlSettingButton.Controls.Add(this.btnSetting);
            this.pnlSettingButton.Name = "pnlSettingButton";
            // 
            // btnSetting
            // 
            resources.ApplyResources(this.btnSetting, "btnSetting");
            this.btnSetting.Name = "btnSetting";
            this.btnSetting.UseVisualStyleBackColor = true;
            this.btnSetting.Click += new System.EventHandler(this.btnSetting_Click);
            // 
            // pnlTempAdrs
            // 
            resources.ApplyResources(this.pnlTempAdrs, "pnlTempAdrs");
            this.pnlTempAdrs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlTempAdrs.Controls.Add(this.lblTempOutAdrsTitle);
            this.pnlTempAdrs.Controls.Add(this.lblTempOutAdrs);
            this.pnlTempAdrs.Controls.Add(this.lblTempExcAdrsTitle);
            this.pnlTempAdrs.Controls.Add(this.lblTempExcAdrs);
            this.pnlTempAdrs.Controls.Add(this.lblTempInAdrsTitle);
            this.pnlTempAdrs.Controls.Add(this.lblTempInAdrs);
            this.pnlTempAdrs.Name = "pnlTempAdrs";
            // 
            // lblTempOutAdrsTitle
            // 
            resources.ApplyResources(this.lblTempOutAdrsTitle, "lblTempOutAdrsTitle");
            this.lblTempOutAdrsTitle.Name = "lblTempOutAdrsTitle";
            // 
            // lblTempOutAdrs
            // 
            resources.ApplyResources(this.lblTempOutAdrs, "lblTempOutAdrs");
            this.lblTempOutAdrs.Name = "lblTempOutAdrs";
            // 
            // lblTempExcAdrsTitle
            // 
            resources.ApplyResources(this.lblTempExcAdrsTitle, "lblTempExcAdrsTitle");
            this.lblTempExcAdrsTitle.Name = "lblTempExcAdrsTitle";
            // 
            // lblTempExcAdrs
            // 
            resources.ApplyResources(this.lblTempExcAdrs, "lblTempExcAdrs");
            this.lblTempExcAdrs.Name = "lblTempExcAdrs";
            // 
            // lblTempInAdrsTitle
            // 
            resources.ApplyResources(this.lblTempInAdrsTitle, "lblTempInAdrsTitle");
            this.lblTempInAdrsTitle.Name = "lblTempInAdrsTitle";
            // 
            // lblTempInAdrs
            // 
            resources.ApplyResources(this.lblTempInAdrs, "lblTempInAdrs");
            this.lblTempInAdrs.Name = "lblTempInAdrs";
            // 
            // pnlTempValue
            // 
            resources.ApplyResources(this.pnlTempValue, "pnlTempValue");
            this.pnlTempValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlTempValue.Controls.Add(this.lblTempDiffTitle);
            this.pnlTempValue.Controls.Add(this.lblTempDiff);
            this.pnlTempValue.Name = "pnlTempValue";
            // 
            // lblTempDiffTitle
            // 
            resources.ApplyResources(this.lblTempDiffTitle, "lblTempDiffTitle");
            this.lblTempDiffTitle.Name = "lblTempDiffTitle";
            // 
            // lblTempDiff
            // 
            resources.ApplyResources(this.lblTempDiff, "lblTempDiff");
            this.lblTempDiff.Name = "lblTempDiff";
            // 
            // pnlCtrlLevel
            // 
            resources.ApplyResources(this.pnlCtrlLevel, "pnlCtrlLevel");
            this.pnlCtrlLevel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlCtrlLevel.Controls.Add(this.lblCtrlLevel);
            this.pnlCtrlLevel.Name = "pnlCtrlLevel";
            // 
            // lblCtrlLevel
            // 
            resources.ApplyResources(this.lblCtrlLevel, "lblCtrlLevel");
            this.lblCtrlLevel.Name = "lblCtrlLevel";
            // 
            // pnlOutdoorUnit
            // 
            resources.ApplyResources(this.pnlOutdoorUnit, "pnlOutdoorUnit");
            this.pnlOutdoorUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlOutdoorUnit.Controls.Add(this.picOc);
            this.pnlOutdoorUnit.Controls.Add(this.lblOcAdrs);
            this.pnlOutdoorUnit.Name = "pnlOutdoorUnit";
            // 
            // picOc
            // 
            resources.ApplyResources(this.picOc, "picOc");
            this.picOc.Name = "picOc";
            this.picOc.TabStop = false;
            // 
            // lblOcAdrs
            // 
            resources.ApplyResources(this.lblOcAdrs, "lblOcAdrs");
            this.lblOcAdrs.Name = "lblOcAdrs";
            // 
            // pnlActive
            // 
            resources.ApplyResources(this.pnlActive, "pnlActive");
            this.pnlActive.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlActive.Controls.Add(this.lblActive);
            this.pnlActive.Name = "pnlActive";
            // 
            // lblActive
            // 
            resources.ApplyResources(this.lblActive, "lblActive");
            this.lblActive.Name = "lblActive";
            // 
            // lblTempNoAdrs
            // 
            resources.ApplyResources(this.lblTempNoAdrs, "lblTempNoAdrs");
            this.lblTempNoAdrs.Name = "lblTempNoAdrs";
            // 
            // lblHumidNoAdrs
            // 
            resources.ApplyResources(this.lblHumidNoAdrs, "lblHumidNoAdrs");
            this.lblHumidNoAdrs.Name = "lblHumidNoAdrs";
            // 
            // uctSensibleCtrl
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.White;
            this.Controls.Add(this.pnlSetting);
            this.Name = "uctSensibleCtrl";
            this.pnlSetting.ResumeLayout(false);
            this.pnlSetting.PerformLayout();
            this.pnlHumidAdrs.ResumeLayout(false);
            this.pnlHumidAdrs.PerformLayout();
            this.pnlHumidValue.ResumeLayout(false);
            this.pnlHumidValue.PerformLayout();
            this.pnlSettingButton.ResumeLayout(false);
            this.pnlTempAdrs.ResumeLayout(false);
            this.pnlTempAdrs.PerformLayout();
            this.pnlTempValue.ResumeLayout(false);
            this.pnlTempValue.PerformLayout();
            this.pnlCtrlLevel.ResumeLayout(false);
            this.pnlCtrlLevel.PerformLayout();
            this.pnlOutdoorUnit.ResumeLayout(false);
            this.pnlOutdoorUnit.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picOc)).EndInit();
            this.pnlActive.ResumeLayout(false);
            this.pnlActive.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel pnlSetting;
        private System.Windows.Forms.Panel pnlActive;
        private System.Windows.Forms.Panel pnlOutdoorUnit;
        private System.Windows.Forms.Panel pnlTempAdrs;
        private System.Windows.Forms.Panel pnlTempValue;
        private System.Windows.Forms.Panel pnlCtrlLevel;
        private System.Windows.Forms.Label lblTempInAdrs;
        private System.Windows.Forms.Label lblTempDiff;
        private System.Windows.Forms.PictureBox picOc;
        private System.Windows.Forms.Label lblOcAdrs;
        private System.Windows.Forms.Panel pnlSettingButton;
        private System.Windows.Forms.Label lblCtrlLevel;
        private System.Windows.Forms.Label lblActive;
        private System.Windows.Forms.Button btnSetting;
        private System.Windows.Forms.Label lblHumidTitle;
        private System.Windows.Forms.Panel pnlHumidAdrs;
        private System.Windows.Forms.Label lblHumidOutAdrsTitle;
        private System.Windows.Forms.Label lblHumidOutAdrs;
        private System.Windows.Forms.Label lblHumidExcAdrsTitle;
        private System.Windows.Forms.Label lblHumidExcAdrs;
        private System.Windows.Forms.Label lblHumidInAdrsTitle;
        private System.Windows.Forms.Label lblHumidInAdrs;
        private System.Windows.Forms.Panel pnlHumidValue;
        private System.Windows.Forms.Label lblHumidRCTitle;
        private System.Windows.Forms.Label lblHumidRC;
        private System.Windows.Forms.Label lblHumidDiffTitle;
        private System.Windows.Forms.Label lblHumidDiff;
        private System.Windows.Forms.Label lblTempTitle;
        private System.Windows.Forms.Label lblTempOutAdrsTitle;
        private System.Windows.Forms.Label lblTempOutAdrs;
        private System.Windows.Forms.Label lblTempExcAdrsTitle;
        private System.Windows.Forms.Label lblTempExcAdrs;
        private System.Windows.Forms.Label lblTempInAdrsTitle;
        private System.Windows.Forms.Label lblTempDiffTitle;
        private System.Windows.Forms.Label lblTempNoAdrs;
        private System.Windows.Forms.Label lblHumidNoAdrs;
    }
}
