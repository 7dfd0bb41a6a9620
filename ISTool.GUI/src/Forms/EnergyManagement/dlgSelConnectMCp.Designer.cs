using ISTool.GUI.Forms.Controls;

namespace ISTool.GUI.Forms.EnergyManagement
{
    partial class dlgSelConnectMCp
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージドリソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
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
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgSelConnectMCp));
            this.btnCancel = new System.Windows.Forms.Button();
            this.btnOK = new System.Windows.Forms.Button();
            this.uctSelChNo = new ISTool.GUI.Forms.Controls.uctSelectNo();
            this.lblMCpCh = new System.Windows.Forms.Label();
            this.uctSelAdrsZero = new ISTool.GUI.Forms.Controls.uctSelectNo();
            this.uctSelAdrs = new ISTool.GUI.Forms.Controls.uctSelectNo();
            this.lblMCpAdrs = new System.Windows.Forms.Label();
            this.lblGroupName = new System.Windows.Forms.Label();
            this.lblGroupTitle = new System.Windows.Forms.Label();
            this.lblUnitAddress = new System.Windows.Forms.Label();
            this.lblUnitAddressTitle = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // btnCancel
            // 
            resources.ApplyResources(this.btnCancel, "btnCancel");
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // btnOK
            // 
            resources.ApplyResources(this.btnOK, "btnOK");
            this.btnOK.Name = "btnOK";
            this.btnOK.UseVisualStyleBackColor = true;
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            // 
            // uctSelChNo
            // 
            resources.ApplyResources(this.uctSelChNo, "uctSelChNo");
            this.uctSelChNo.LabelSize = new System.Drawing.Size(31, 23);
            this.uctSelChNo.Name = "uctSelChNo";
            this.uctSelChNo.NoFrom = 1;
            this.uctSelChNo.NoTo = 4;
            this.uctSelChNo.SelectionItems = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem[] {
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 1, Text = "1" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 2, Text = "2" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 3, Text = "3" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 4, Text = "4" }};
            this.uctSelChNo.SelectionMode = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionModes.Toggle;
            this.uctSelChNo.SelectionType = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionTypes.Standard;
            this.uctSelChNo.TabStop = false;
            // 
            // lblMCpCh
            // 
            resources.ApplyResources(this.lblMCpCh, "lblMCpCh");
            this.lblMCpCh.Name = "lblMCpCh";
            // 
            // uctSelAdrsZero
            // 
            resources.ApplyResources(this.uctSelAdrsZero, "uctSelAdrsZero");
            this.uctSelAdrsZero.LabelSize = new System.Drawing.Size(31, 23);
            this.uctSelAdrsZero.Name = "uctSelAdrsZero";
            this.uctSelAdrsZero.NoFrom = 0;
            this.uctSelAdrsZero.NoTo = 0;
            this.uctSelAdrsZero.SelectionItems = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem[] {
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 0, Text = "PI" }};
            this.uctSelAdrsZero.SelectionMode = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionModes.Exchange;
            this.uctSelAdrsZero.SelectionType = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionTypes.Frame;
            this.uctSelAdrsZero.TabStop = false;
            // 
            // uctSelAdrs
            // 
            resources.ApplyResources(this.uctSelAdrs, "uctSelAdrs");
            this.uctSelAdrs.LabelSize = new System.Drawing.Size(31, 23);
            this.uctSelAdrs.Name = "uctSelAdrs";
            this.uctSelAdrs.NoFrom = 1;
            this.uctSelAdrs.NoTo = 50;
            this.uctSelAdrs.SelectionItems = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem[] {
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 1, Text = "1" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 2, Text = "2" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 3, Text = "3" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 4, Text = "4" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 5, Text = "5" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 6, Text = "6" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 7, Text = "7" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 8, Text = "8" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 9, Text = "9" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 10, Text = "10" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 11, Text = "11" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 12, Text = "12" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 13, Text = "13" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 14, Text = "14" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 15, Text = "15" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 16, Text = "16" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 17, Text = "17" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 18, Text = "18" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 19, Text = "19" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 20, Text = "20" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 21, Text = "21" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 22, Text = "22" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 23, Text = "23" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 24, Text = "24" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 25, Text = "25" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 26, Text = "26" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 27, Text = "27" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 28, Text = "28" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 29, Text = "29" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 30, Text = "30" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 31, Text = "31" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 32, Text = "32" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 33, Text = "33" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 34, Text = "34" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 35, Text = "35" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 36, Text = "36" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 37, Text = "37" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 38, Text = "38" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 39, Text = "39" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 40, Text = "40" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 41, Text = "41" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 42, Text = "42" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 43, Text = "43" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 44, Text = "44" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 45, Text = "45" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 46, Text = "46" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 47, Text = "47" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 48, Text = "48" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 49, Text = "49" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 50, Text = "50" }};
            this.uctSelAdrs.SelectionMode = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionModes.Exchange;
            this.uctSelAdrs.SelectionType = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionTypes.Frame;
            this.uctSelAdrs.TabStop = false;
            // 
            // lblMCpAdrs
            // 
            resources.ApplyResources(this.lblMCpAdrs, "lblMCpAdrs");
            this.lblMCpAdrs.Name = "lblMCpAdrs";
            // 
            // lblGroupName
            // 
            resources.ApplyResources(this.lblGroupName, "lblGroupName");
            this.lblGroupName.Name = "lblGroupName";
            // 
            // lblGroupTitle
            // 
            resources.ApplyResources(this.lblGroupTitle, "lblGroupTitle");
            this.lblGroupTitle.Name = "lblGroupTitle";
            // 
            // lblUnitAddress
            // 
            resources.ApplyResources(this.lblUnitAddress, "lblUnitAddress");
            this.lblUnitAddress.Name = "lblUnitAddress";
            // 
            // lblUnitAddressTitle
            // 
            resources.ApplyResources(this.lblUnitAddressTitle, "lblUnitAddressTitle");
            this.lblUnitAddressTitle.Name = "lblUnitAddressTitle";
            // 
            // dlgSelConnectMCp
            // 
            this.AcceptButton = this.btnOK;
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.btnCancel;
            this.Controls.Add(this.uctSelChNo);
            this.Controls.Add(this.lblMCpCh);
            this.Controls.Add(this.lblUnitAddress);
            this.Controls.Add(this.uctSelAdrsZero);
            this.Controls.Add(this.lblUnitAddressTitle);
            this.Controls.Add(this.uctSelAdrs);
            this.Controls.Add(this.lblGroupName);
            this.Controls.Add(this.lblMCpAdrs);
            this.Controls.Add(this.lblGroupTitle);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnOK);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "dlgSelConnectMCp";
            this.ShowInTaskbar = false;
            this.Load += new System.EventHandler(this.dlgSelConnectUnit_Load);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Button btnCancel;
        private System.Windows.Forms.Button btnOK;
        private uctSelectNo uctSelAdrs;
        private uctSelectNo uctSelChNo;
        private System.Windows.Forms.Label lblMCpCh;
        private System.Windows.Forms.Label lblMCpAdrs;
        private uctSelectNo uctSelAdrsZero;
        private System.Windows.Forms.Label lblGroupName;
        private System.Windows.Forms.Label lblGroupTitle;
        private System.Windows.Forms.Label lblUnitAddress;
        private System.Windows.Forms.Label lblUnitAddressTitle;
    }
}
