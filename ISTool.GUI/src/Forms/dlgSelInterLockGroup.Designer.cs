using ISTool.GUI.Forms.Controls;
using ISTool.GUI.Utility;

namespace ISTool.GUI.Forms
{
    partial class dlgSelInterLockGroup
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgSelInterLockGroup));
            this.btnOK = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.uctSelNo = new ISTool.GUI.Forms.Controls.uctSelectNo();
            this.panel1 = new System.Windows.Forms.Panel();
            this.uctSelAe200 = new ISTool.GUI.Forms.Controls.uctSelectNo();
            this.uctSelAeSubNo = new ISTool.GUI.Forms.Controls.uctSelectNo();
            this.panel1.SuspendLayout();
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
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // uctSelNo
            // 
            resources.ApplyResources(this.uctSelNo, "uctSelNo");
            this.uctSelNo.LabelSize = new System.Drawing.Size(31, 23);
            this.uctSelNo.Name = "uctSelNo";
            this.uctSelNo.NoFrom = 1;
            this.uctSelNo.NoTo = 50;
            this.uctSelNo.SelectionItems = new uctSelectNo.SelectionItem[] {
        new uctSelectNo.SelectionItem() {
            ID = 1,
            Text = "1"},
        new uctSelectNo.SelectionItem() {
            ID = 2,
            Text = "2"},
        new uctSelectNo.SelectionItem() {
            ID = 3,
            Text = "3"},
        new uctSelectNo.SelectionItem() {
            ID = 4,
            Text = "4"},
        new uctSelectNo.SelectionItem() {
            ID = 5,
            Text = "5"},
        new uctSelectNo.SelectionItem() {
            ID = 6,
            Text = "6"},
        new uctSelectNo.SelectionItem() {
            ID = 7,
            Text = "7"},
        new uctSelectNo.SelectionItem() {
            ID = 8,
            Text = "8"},
        new uctSelectNo.SelectionItem() {
            ID = 9,
            Text = "9"},
        new uctSelectNo.SelectionItem() {
            ID = 10,
            Text = "10"},
        new uctSelectNo.SelectionItem() {
            ID = 11,
            Text = "11"},
        new uctSelectNo.SelectionItem() {
            ID = 12,
            Text = "12"},
        new uctSelectNo.SelectionItem() {
            ID = 13,
            Text = "13"},
        new uctSelectNo.SelectionItem() {
            ID = 14,
            Text = "14"},
        new uctSelectNo.SelectionItem() {
            ID = 15,
            Text = "15"},
        new uctSelectNo.SelectionItem() {
            ID = 16,
            Text = "16"},
        new uctSelectNo.SelectionItem() {
            ID = 17,
            Text = "17"},
        new uctSelectNo.SelectionItem() {
            ID = 18,
            Text = "18"},
        new uctSelectNo.SelectionItem() {
            ID = 19,
            Text = "19"},
        new uctSelectNo.SelectionItem() {
            ID = 20,
            Text = "20"},
        new uctSelectNo.SelectionItem() {
            ID = 21,
            Text = "21"},
        new uctSelectNo.SelectionItem() {
            ID = 22,
            Text = "22"},
        new uctSelectNo.SelectionItem() {
            ID = 23,
            Text = "23"},
        new uctSelectNo.SelectionItem() {
            ID = 24,
            Text = "24"},
        new uctSelectNo.SelectionItem() {
            ID = 25,
            Text = "25"},
        new uctSelectNo.SelectionItem() {
            ID = 26,
            Text = "26"},
        new uctSelectNo.SelectionItem() {
            ID = 27,
            Text = "27"},
        new uctSelectNo.SelectionItem() {
            ID = 28,
            Text = "28"},
        new uctSelectNo.SelectionItem() {
            ID = 29,
            Text = "29"},
        new uctSelectNo.SelectionItem() {
            ID = 30,
            Text = "30"},
        new uctSelectNo.SelectionItem() {
            ID = 31,
            Text = "31"},
        new uctSelectNo.SelectionItem() {
            ID = 32,
            Text = "32"},
        new uctSelectNo.SelectionItem() {
            ID = 33,
            Text = "33"},
        new uctSelectNo.SelectionItem() {
            ID = 34,
            Text = "34"},
        new uctSelectNo.SelectionItem() {
            ID = 35,
            Text = "35"},
        new uctSelectNo.SelectionItem() {
            ID = 36,
            Text = "36"},
        new uctSelectNo.SelectionItem() {
            ID = 37,
            Text = "37"},
        new uctSelectNo.SelectionItem() {
            ID = 38,
            Text = "38"},
        new uctSelectNo.SelectionItem() {
            ID = 39,
            Text = "39"},
        new uctSelectNo.SelectionItem() {
            ID = 40,
            Text = "40"},
        new uctSelectNo.SelectionItem() {
            ID = 41,
            Text = "41"},
        new uctSelectNo.SelectionItem() {
            ID = 42,
            Text = "42"},
        new uctSelectNo.SelectionItem() {
            ID = 43,
            Text = "43"},
        new uctSelectNo.SelectionItem() {
            ID = 44,
            Text = "44"},
        new uctSelectNo.SelectionItem() {
            ID = 45,
            Text = "45"},
        new uctSelectNo.SelectionItem() {
            ID = 46,
            Text = "46"},
        new uctSelectNo.SelectionItem() {
            ID = 47,
            Text = "47"},
        new uctSelectNo.SelectionItem() {
            ID = 48,
            Text = "48"},
        new uctSelectNo.SelectionItem() {
            ID = 49,
            Text = "49"},
        new uctSelectNo.SelectionItem() {
            ID = 50,
            Text = "50"}};
            this.uctSelNo.SelectionMode = uctSelectNo.SelectionModes.Toggle;
            this.uctSelNo.SelectionType = uctSelectNo.SelectionTypes.Standard;
            this.uctSelNo.TabStop = false;
            // 
            // panel1
            // 
            resources.ApplyResources(this.panel1, "panel1");
            this.panel1.Controls.Add(this.uctSelAe200);
            this.panel1.Controls.Add(this.uctSelAeSubNo);
            this.panel1.Name = "panel1";
            // 
            // uctSelAe200
            // 
            resources.ApplyResources(this.uctSelAe200, "uctSelAe200");
            this.uctSelAe200.LabelSize = new System.Drawing.Size(40, 23);
            this.uctSelAe200.Name = "uctSelAe200";
            this.uctSelAe200.NoFrom = 0;
            this.uctSelAe200.NoTo = 0;
            this.uctSelAe200.SelectionItems = new uctSelectNo.SelectionItem[] {
        new uctSelectNo.SelectionItem() {
            ID = 0,
            Text = "ae200"}};
            this.uctSelAe200.SelectionMode = uctSelectNo.SelectionModes.Exchange;
            this.uctSelAe200.SelectionType = uctSelectNo.SelectionTypes.Standard;
            this.uctSelAe200.TabStop = false;
            // 
            // uctSelAeSubNo
            // 
            resources.ApplyResources(this.uctSelAeSubNo, "uctSelAeSubNo");
            this.uctSelAeSubNo.LabelSize = new System.Drawing.Size(31, 23);
            this.uctSelAeSubNo.Name = "uctSelAeSubNo";
            this.uctSelAeSubNo.NoFrom = 1;
            this.uctSelAeSubNo.NoTo = 4;
            this.uctSelAeSubNo.SelectionItems = new uctSelectNo.SelectionItem[] {
        new uctSelectNo.SelectionItem() {
            ID = 1,
            Text = "Exp1"},
        new uctSelectNo.SelectionItem() {
            ID = 2,
            Text = "Exp2"},
        new uctSelectNo.SelectionItem() {
            ID = 3,
            Text = "Exp3"},
        new uctSelectNo.SelectionItem() {
            ID = 4,
            Text = "Exp4"}};
            this.uctSelAeSubNo.SelectionMode = uctSelectNo.SelectionModes.Exchange;
            this.uctSelAeSubNo.SelectionType = uctSelectNo.SelectionTypes.Standard;
            this.uctSelAeSubNo.TabStop = false;
            // 
            // dlgSelInterLockGroup
            // 
            this.AcceptButton = this.btnOK;
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.btnCancel;
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.uctSelNo);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnOK);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "dlgSelInterLockGroup";
            this.ShowInTaskbar = false;
            this.Load += new System.EventHandler(this.dlgSelInterLockGroup_Load);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.Button btnCancel;
        private uctSelectNo uctSelNo;
        private uctSelectNo uctSelAe200;
        private System.Windows.Forms.Panel panel1;
        private uctSelectNo uctSelAeSubNo;
    }
}
