namespace ISTool.GUI.Forms
{
    partial class dlgChargeCheckSheet
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースが破棄される場合 true (既定値)。それ以外の場合は、false を指定します。 </param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgChargeCheckSheet));
            this.btnOutput = new System.Windows.Forms.Button();
            this.cmbSelSC = new System.Windows.Forms.ComboBox();
            this.label_Controller = new System.Windows.Forms.Label();
            this.label_Kind = new System.Windows.Forms.Label();
            this.cmbType = new System.Windows.Forms.ComboBox();
            this.btnClose = new System.Windows.Forms.Button();
            this.lblPleaseWait = new System.Windows.Forms.Label();
            this.btnCancel = new System.Windows.Forms.Button();
            this.lblProgCnt = new System.Windows.Forms.Label();
            this.rdoTargetBatch = new System.Windows.Forms.RadioButton();
            this.rdoTargetDiff = new System.Windows.Forms.RadioButton();
            this.lblTarget = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // btnOutput
            // 
            resources.ApplyResources(this.btnOutput, "btnOutput");
            this.btnOutput.Name = "btnOutput";
            this.btnOutput.UseVisualStyleBackColor = true;
            this.btnOutput.Click += new System.EventHandler(this.buttonOutput_Click);
            // 
            // cmbSelSC
            // 
            resources.ApplyResources(this.cmbSelSC, "cmbSelSC");
            this.cmbSelSC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbSelSC.FormattingEnabled = true;
            this.cmbSelSC.Name = "cmbSelSC";
            // 
            // label_Controller
            // 
            resources.ApplyResources(this.label_Controller, "label_Controller");
            this.label_Controller.Name = "label_Controller";
            // 
            // label_Kind
            // 
            resources.ApplyResources(this.label_Kind, "label_Kind");
            this.label_Kind.Name = "label_Kind";
            // 
            // cmbType
            // 
            resources.ApplyResources(this.cmbType, "cmbType");
            this.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbType.FormattingEnabled = true;
            this.cmbType.Name = "cmbType";
            // 
            // btnClose
            // 
            resources.ApplyResources(this.btnClose, "btnClose");
            this.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnClose.Name = "btnClose";
            this.btnClose.UseVisualStyleBackColor = true;
            // 
            // lblPleaseWait
            // 
            resources.ApplyResources(this.lblPleaseWait, "lblPleaseWait");
            this.lblPleaseWait.Name = "lblPleaseWait";
            // 
            // btnCancel
            // 
            resources.ApplyResources(this.btnCancel, "btnCancel");
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // lblProgCnt
            // 
            resources.ApplyResources(this.lblProgCnt, "lblProgCnt");
            this.lblProgCnt.Name = "lblProgCnt";
            // 
            // rdoTargetBatch
            // 
            resources.ApplyResources(this.rdoTargetBatch, "rdoTargetBatch");
            this.rdoTargetBatch.Name = "rdoTargetBatch";
            this.rdoTargetBatch.UseVisualStyleBackColor = true;
            this.rdoTargetBatch.CheckedChanged += new System.EventHandler(this.rdoTarget_CheckedChanged);
            // 
            // rdoTargetDiff
            // 
            resources.ApplyResources(this.rdoTargetDiff, "rdoTargetDiff");
            this.rdoTargetDiff.Name = "rdoTargetDiff";
            this.rdoTargetDiff.UseVisualStyleBackColor = true;
            this.rdoTargetDiff.CheckedChanged += new System.EventHandler(this.rdoTarget_CheckedChanged);
            // 
            // lblTarget
            // 
            resources.ApplyResources(this.lblTarget, "lblTarget");
            this.lblTarget.Name = "lblTarget";
            // 
            // dlgChargeCheckSheet
            // 
            this.AcceptButton = this.btnOutput;
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.btnClose;
            this.Controls.Add(this.rdoTargetBatch);
            this.Controls.Add(this.rdoTargetDiff);
            this.Controls.Add(this.lblTarget);
            this.Controls.Add(this.lblProgCnt);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.lblPleaseWait);
            this.Controls.Add(this.btnClose);
            this.Controls.Add(this.cmbType);
            this.Controls.Add(this.label_Kind);
            this.Controls.Add(this.label_Controller);
            this.Controls.Add(this.cmbSelSC);
            this.Controls.Add(this.btnOutput);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "dlgChargeCheckSheet";
            this.ShowInTaskbar = false;
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.dlgChargeCheckSheet_FormClosing);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
        private System.Windows.Forms.Button btnOutput;
        private System.Windows.Forms.ComboBox cmbSelSC;
        private System.Windows.Forms.Label label_Controller;
        private System.Windows.Forms.Label label_Kind;
        private System.Windows.Forms.ComboBox cmbType;
        private System.Windows.Forms.Button btnClose;
        private System.Windows.Forms.Label lblPleaseWait;
        private System.Windows.Forms.Button btnCancel;
        private System.Windows.Forms.Label lblProgCnt;
        private System.Windows.Forms.RadioButton rdoTargetBatch;
        private System.Windows.Forms.RadioButton rdoTargetDiff;
        private System.Windows.Forms.Label lblTarget;
    }
}
