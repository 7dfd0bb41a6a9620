namespace ISTool.GUI.Forms.FloorSetting
{
    partial class dlgSetFloorNum
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing"></param>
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgSetFloorNum));
            this.lblFloorNum = new System.Windows.Forms.Label();
            this.btnOK = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.nudFloorNum = new uctIntegerUpDown();
            ((System.ComponentModel.ISupportInitialize)(this.nudFloorNum)).BeginInit();
            this.SuspendLayout();
            // 
            // lblFloorNum
            // 
            resources.ApplyResources(this.lblFloorNum, "lblFloorNum");
            this.lblFloorNum.Name = "lblFloorNum";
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
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // nudFloorNum
            // 
            resources.ApplyResources(this.nudFloorNum, "nudFloorNum");
            this.nudFloorNum.Name = "nudFloorNum";
            this.nudFloorNum.TabStop = false;
            // 
            // dlgSetFloorNum
            // 
            this.AcceptButton = this.btnOK;
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.btnCancel;
            this.Controls.Add(this.nudFloorNum);
            this.Controls.Add(this.btnOK);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.lblFloorNum);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "dlgSetFloorNum";
            this.ShowInTaskbar = false;
            this.Load += new System.EventHandler(this.dlgSetFloorNum_Load);
            ((System.ComponentModel.ISupportInitialize)(this.nudFloorNum)).EndInit();
            this.ResumeLayout(false);
        }
        #endregion

        private System.Windows.Forms.Label lblFloorNum;
        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.Button btnCancel;
        private uctIntegerUpDown nudFloorNum;
    }
}
