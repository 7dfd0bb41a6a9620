namespace ISTool.GUI.Forms
{
    partial class uctRegistLicense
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(uctRegistLicense));
            this.pnlSetting = new System.Windows.Forms.Panel();
            this.pnlLicenseNo = new System.Windows.Forms.Panel();
            this.txtLicenseNo6 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.lblSplitMark5 = new System.Windows.Forms.Label();
            this.txtLicenseNo5 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.lblSplitMark4 = new System.Windows.Forms.Label();
            this.txtLicenseNo4 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.lblSplitMark3 = new System.Windows.Forms.Label();
            this.txtLicenseNo3 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.lblSplitMark2 = new System.Windows.Forms.Label();
            this.txtLicenseNo2 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txtLicenseNo1 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.lblSplitMark1 = new System.Windows.Forms.Label();
            this.pnlLicenseName = new System.Windows.Forms.Panel();
            this.lblLicenseName = new System.Windows.Forms.Label();
            this.pnlUseState = new System.Windows.Forms.Panel();
            this.lblUseState = new System.Windows.Forms.Label();
            this.pnlSetting.SuspendLayout();
            this.pnlLicenseNo.SuspendLayout();
            this.pnlLicenseName.SuspendLayout();
            this.pnlUseState.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlSetting
            // 
            this.pnlSetting.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlSetting.Controls.Add(this.pnlLicenseNo);
            this.pnlSetting.Controls.Add(this.pnlLicenseName);
            this.pnlSetting.Controls.Add(this.pnlUseState);
            resources.ApplyResources(this.pnlSetting, "pnlSetting");
            this.pnlSetting.Name = "pnlSetting";
            // 
            // pnlLicenseNo
            // 
            resources.ApplyResources(this.pnlLicenseNo, "pnlLicenseNo");
            this.pnlLicenseNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlLicenseNo.Controls.Add(this.txtLicenseNo6);
            this.pnlLicenseNo.Controls.Add(this.lblSplitMark5);
            this.pnlLicenseNo.Controls.Add(this.txtLicenseNo5);
            this.pnlLicenseNo.Controls.Add(this.lblSplitMark4);
            this.pnlLicenseNo.Controls.Add(this.txtLicenseNo4);
            this.pnlLicenseNo.Controls.Add(this.lblSplitMark3);
            this.pnlLicenseNo.Controls.Add(this.txtLicenseNo3);
            this.pnlLicenseNo.Controls.Add(this.lblSplitMark2);
            this.pnlLicenseNo.Controls.Add(this.txtLicenseNo2);
            this.pnlLicenseNo.Controls.Add(this.txtLicenseNo1);
            this.pnlLicenseNo.Controls.Add(this.lblSplitMark1);
            this.pnlLicenseNo.Name = "pnlLicenseNo";
            // 
            // txtLicenseNo6
            // 
            this.txtLicenseNo6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            resources.ApplyResources(this.txtLicenseNo6, "txtLicenseNo6");
            this.txtLicenseNo6.InputFormat = "^[0-9a-zA-Z]*$";
            this.txtLicenseNo6.Name = "txtLicenseNo6";
            this.txtLicenseNo6.Leave += new System.EventHandler(this.txtLicenseNo_Leave);
            // 
            // lblSplitMark5
            // 
            resources.ApplyResources(this.lblSplitMark5, "lblSplitMark5");
            this.lblSplitMark5.Name = "lblSplitMark5";
            // 
            // txtLicenseNo5
            // 
            this.txtLicenseNo5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            resources.ApplyResources(this.txtLicenseNo5, "txtLicenseNo5");
            this.txtLicenseNo5.InputFormat = "^[0-9a-zA-Z]*$";
            this.txtLicenseNo5.Name = "txtLicenseNo5";
            this.txtLicenseNo5.Leave += new System.EventHandler(this.txtLicenseNo_Leave);
            // 
            // lblSplitMark4
            // 
            resources.ApplyResources(this.lblSplitMark4, "lblSplitMark4");
            this.lblSplitMark4.Name = "lblSplitMark4";
            // 
            // txtLicenseNo4
            // 
            this.txtLicenseNo4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            resources.ApplyResources(this.txtLicenseNo4, "txtLicenseNo4");
            this.txtLicenseNo4.InputFormat = "^[0-9a-zA-Z]*$";
            this.txtLicenseNo4.Name = "txtLicenseNo4";
            this.txtLicenseNo4.Leave += new System.EventHandler(this.txtLicenseNo_Leave);
            // 
            // lblSplitMark3
            // 
            resources.ApplyResources(this.lblSplitMark3, "lblSplitMark3");
            this.lblSplitMark3.Name = "lblSplitMark3";
            // 
            // txtLicenseNo3
            // 
            this.txtLicenseNo3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            resources.ApplyResources(this.txtLicenseNo3, "txtLicenseNo3");
            this.txtLicenseNo3.InputFormat = "^[0-9a-zA-Z]*$";
            this.txtLicenseNo3.Name = "txtLicenseNo3";
            this.txtLicenseNo3.Leave += new System.EventHandler(this.txtLicenseNo_Leave);
            // 
            // lblSplitMark2
            // 
            resources.ApplyResources(this.lblSplitMark2, "lblSplitMark2");
            this.lblSplitMark2.Name = "lblSplitMark2";
            // 
            // txtLicenseNo2
            // 
            this.txtLicenseNo2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            resources.ApplyResources(this.txtLicenseNo2, "txtLicenseNo2");
            this.txtLicenseNo2.InputFormat = "^[0-9a-zA-Z]*$";
            this.txtLicenseNo2.Name = "txtLicenseNo2";
            this.txtLicenseNo2.Leave += new System.EventHandler(this.txtLicenseNo_Leave);
            // 
            // txtLicenseNo1
            // 
            this.txtLicenseNo1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            resources.ApplyResources(this.txtLicenseNo1, "txtLicenseNo1");
            this.txtLicenseNo1.InputFormat = "^[0-9a-zA-Z]*$";
            this.txtLicenseNo1.Name = "txtLicenseNo1";
            this.txtLicenseNo1.Leave += new System.EventHandler(this.txtLicenseNo_Leave);
            // 
            // lblSplitMark1
            // 
            resources.ApplyResources(this.lblSplitMark1, "lblSplitMark1");
            this.lblSplitMark1.Name = "lblSplitMark1";
            // 
            // pnlLicenseName
            // 
            this.pnlLicenseName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlLicenseName.Controls.Add(this.lblLicenseName);
            resources.ApplyResources(this.pnlLicenseName, "pnlLicenseName");
            this.pnlLicenseName.Name = "pnlLicenseName";
            // 
            // lblLicenseName
            // 
            resources.ApplyResources(this.lblLicenseName, "lblLicenseName");
            this.lblLicenseName.Name = "lblLicenseName";
            // 
            // pnlUseState
            // 
            resources.ApplyResources(this.pnlUseState, "pnlUseState");
            this.pnlUseState.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlUseState.Controls.Add(this.lblUseState);
            this.pnlUseState.Name = "pnlUseState";
            // 
            // lblUseState
            // 
            resources.ApplyResources(this.lblUseState, "lblUseState");
            this.lblUseState.Name = "lblUseState";
            // 
            // uctRegistLicense
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.White;
            this.Controls.Add(this.pnlSetting);
            this.Name = "uctRegistLicense";
            this.pnlSetting.ResumeLayout(false);
            this.pnlSetting.PerformLayout();
            this.pnlLicenseNo.ResumeLayout(false);
            this.pnlLicenseNo.PerformLayout();
            this.pnlLicenseName.ResumeLayout(false);
            this.pnlLicenseName.PerformLayout();
            this.pnlUseState.ResumeLayout(false);
            this.pnlUseState.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel pnlSetting;
        private System.Windows.Forms.Panel pnlUseState;
        private System.Windows.Forms.Panel pnlLicenseName;
        private System.Windows.Forms.Panel pnlLicenseNo;
        private System.Windows.Forms.Label lblLicenseName;
        private System.Windows.Forms.Label lblSplitMark1;
        private System.Windows.Forms.Label lblUseState;
        private ISTool.GUI.Forms.Controls.FormatTextBox txtLicenseNo6;
        private System.Windows.Forms.Label lblSplitMark5;
        private ISTool.GUI.Forms.Controls.FormatTextBox txtLicenseNo5;
        private System.Windows.Forms.Label lblSplitMark4;
        private ISTool.GUI.Forms.Controls.FormatTextBox txtLicenseNo4;
        private System.Windows.Forms.Label lblSplitMark3;
        private ISTool.GUI.Forms.Controls.FormatTextBox txtLicenseNo3;
        private System.Windows.Forms.Label lblSplitMark2;
        private ISTool.GUI.Forms.Controls.FormatTextBox txtLicenseNo2;
        private ISTool.GUI.Forms.Controls.FormatTextBox txtLicenseNo1;
    }
}
