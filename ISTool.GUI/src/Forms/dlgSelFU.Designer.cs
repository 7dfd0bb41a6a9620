namespace ISTool.GUI.Forms
{
    partial class dlgSelFu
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgSelFu));
            this.btnOK = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.lblEneBlockTitle = new System.Windows.Forms.Label();
            this.lblEneBlockName = new System.Windows.Forms.Label();
            this.uctSelNo = new ISTool.GUI.Forms.Controls.uctSelectNo();
            this.uctSelAeSubNo = new ISTool.GUI.Forms.Controls.uctSelectNo();
            this.panel1 = new System.Windows.Forms.Panel();
            this.uctSelAe200 = new ISTool.GUI.Forms.Controls.uctSelectNo();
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
            // lblEneBlockTitle
            // 
            resources.ApplyResources(this.lblEneBlockTitle, "lblEneBlockTitle");
            this.lblEneBlockTitle.Name = "lblEneBlockTitle";
            // 
            // lblEneBlockName
            // 
            resources.ApplyResources(this.lblEneBlockName, "lblEneBlockName");
            this.lblEneBlockName.Name = "lblEneBlockName";
            // 
            // uctSelNo
            // 
            resources.ApplyResources(this.uctSelNo, "uctSelNo");
            this.uctSelNo.LabelSize = new System.Drawing.Size(31, 23);
            this.uctSelNo.Name = "uctSelNo";
            this.uctSelNo.NoFrom = 1;
            this.uctSelNo.NoTo = 50;
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem1 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem2 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem3 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem4 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem5 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem6 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem7 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem8 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem9 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem10 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem11 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem12 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem13 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem14 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem15 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem16 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem17 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem18 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem19 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem20 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem21 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem22 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem23 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem24 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem25 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem26 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem27 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem28 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem29 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem30 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem31 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem32 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem33 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem34 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem35 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem36 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem37 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem38 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem39 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem40 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem41 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem42 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem43 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem44 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem45 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem46 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem47 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem48 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem49 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem50 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            selectionItem1.Description = null;
            selectionItem1.ID = 1;
            selectionItem1.Text = "1";
            selectionItem2.Description = null;
            selectionItem2.ID = 2;
            selectionItem2.Text = "2";
            selectionItem3.Description = null;
            selectionItem3.ID = 3;
            selectionItem3.Text = "3";
            selectionItem4.Description = null;
            selectionItem4.ID = 4;
            selectionItem4.Text = "4";
            selectionItem5.Description = null;
            selectionItem5.ID = 5;
            selectionItem5.Text = "5";
            selectionItem6.Description = null;
            selectionItem6.ID = 6;
            selectionItem6.Text = "6";
            selectionItem7.Description = null;
            selectionItem7.ID = 7;
            selectionItem7.Text = "7";
            selectionItem8.Description = null;
            selectionItem8.ID = 8;
            selectionItem8.Text = "8";
            selectionItem9.Description = null;
            selectionItem9.ID = 9;
            selectionItem9.Text = "9";
            selectionItem10.Description = null;
            selectionItem10.ID = 10;
            selectionItem10.Text = "10";
            selectionItem11.Description = null;
            selectionItem11.ID = 11;
            selectionItem11.Text = "11";
            selectionItem12.Description = null;
            selectionItem12.ID = 12;
            selectionItem12.Text = "12";
            selectionItem13.Description = null;
            selectionItem13.ID = 13;
            selectionItem13.Text = "13";
            selectionItem14.Description = null;
            selectionItem14.ID = 14;
            selectionItem14.Text = "14";
            selectionItem15.Description = null;
            selectionItem15.ID = 15;
            selectionItem15.Text = "15";
            selectionItem16.Description = null;
            selectionItem16.ID = 16;
            selectionItem16.Text = "16";
            selectionItem17.Description = null;
            selectionItem17.ID = 17;
            selectionItem17.Text = "17";
            selectionItem18.Description = null;
            selectionItem18.ID = 18;
            selectionItem18.Text = "18";
            selectionItem19.Description = null;
            selectionItem19.ID = 19;
            selectionItem19.Text = "19";
            selectionItem20.Description = null;
            selectionItem20.ID = 20;
            selectionItem20.Text = "20";
            selectionItem21.Description = null;
            selectionItem21.ID = 21;
            selectionItem21.Text = "21";
            selectionItem22.Description = null;
            selectionItem22.ID = 22;
            selectionItem22.Text = "22";
            selectionItem23.Description = null;
            selectionItem23.ID = 23;
            selectionItem23.Text = "23";
            selectionItem24.Description = null;
            selectionItem24.ID = 24;
            selectionItem24.Text = "24";
            selectionItem25.Description = null;
            selectionItem25.ID = 25;
            selectionItem25.Text = "25";
            selectionItem26.Description = null;
            selectionItem26.ID = 26;
            selectionItem26.Text = "26";
            selectionItem27.Description = null;
            selectionItem27.ID = 27;
            selectionItem27.Text = "27";
            selectionItem28.Description = null;
            selectionItem28.ID = 28;
            selectionItem28.Text = "28";
            selectionItem29.Description = null;
            selectionItem29.ID = 29;
            selectionItem29.Text = "29";
            selectionItem30.Description = null;
            selectionItem30.ID = 30;
            selectionItem30.Text = "30";
            selectionItem31.Description = null;
            selectionItem31.ID = 31;
            selectionItem31.Text = "31";
            selectionItem32.Description = null;
            selectionItem32.ID = 32;
            selectionItem32.Text = "32";
            selectionItem33.Description = null;
            selectionItem33.ID = 33;
            selectionItem33.Text = "33";
            selectionItem34.Description = null;
            selectionItem34.ID = 34;
            selectionItem34.Text = "34";
            selectionItem35.Description = null;
            selectionItem35.ID = 35;
            selectionItem35.Text = "35";
            selectionItem36.Description = null;
            selectionItem36.ID = 36;
            selectionItem36.Text = "36";
            selectionItem37.Description = null;
            selectionItem37.ID = 37;
            selectionItem37.Text = "37";
            selectionItem38.Description = null;
            selectionItem38.ID = 38;
            selectionItem38.Text = "38";
            selectionItem39.Description = null;
            selectionItem39.ID = 39;
            selectionItem39.Text = "39";
            selectionItem40.Description = null;
            selectionItem40.ID = 40;
            selectionItem40.Text = "40";
            selectionItem41.Description = null;
            selectionItem41.ID = 41;
            selectionItem41.Text = "41";
            selectionItem42.Description = null;
            selectionItem42.ID = 42;
            selectionItem42.Text = "42";
            selectionItem43.Description = null;
            selectionItem43.ID = 43;
            selectionItem43.Text = "43";
            selectionItem44.Description = null;
            selectionItem44.ID = 44;
            selectionItem44.Text = "44";
            selectionItem45.Description = null;
            selectionItem45.ID = 45;
            selectionItem45.Text = "45";
            selectionItem46.Description = null;
            selectionItem46.ID = 46;
            selectionItem46.Text = "46";
            selectionItem47.Description = null;
            selectionItem47.ID = 47;
            selectionItem47.Text = "47";
            selectionItem48.Description = null;
            selectionItem48.ID = 48;
            selectionItem48.Text = "48";
            selectionItem49.Description = null;
            selectionItem49.ID = 49;
            selectionItem49.Text = "49";
            selectionItem50.Description = null;
            selectionItem50.ID = 50;
            selectionItem50.Text = "50";
            this.uctSelNo.SelectionItems = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem[] {
        selectionItem1,
        selectionItem2,
        selectionItem3,
        selectionItem4,
        selectionItem5,
        selectionItem6,
        selectionItem7,
        selectionItem8,
        selectionItem9,
        selectionItem10,
        selectionItem11,
        selectionItem12,
        selectionItem13,
        selectionItem14,
        selectionItem15,
        selectionItem16,
        selectionItem17,
        selectionItem18,
        selectionItem19,
        selectionItem20,
        selectionItem21,
        selectionItem22,
        selectionItem23,
        selectionItem24,
        selectionItem25,
        selectionItem26,
        selectionItem27,
        selectionItem28,
        selectionItem29,
        selectionItem30,
        selectionItem31,
        selectionItem32,
        selectionItem33,
        selectionItem34,
        selectionItem35,
        selectionItem36,
        selectionItem37,
        selectionItem38,
        selectionItem39,
        selectionItem40,
        selectionItem41,
        selectionItem42,
        selectionItem43,
        selectionItem44,
        selectionItem45,
        selectionItem46,
        selectionItem47,
        selectionItem48,
        selectionItem49,
        selectionItem50};
            this.uctSelNo.SelectionMode = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionModes.Toggle;
            this.uctSelNo.SelectionType = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionTypes.Standard;
            this.uctSelNo.TabStop = false;
            // 
            // uctSelAeSubNo
            // 
            resources.ApplyResources(this.uctSelAeSubNo, "uctSelAeSubNo");
            this.uctSelAeSubNo.LabelSize = new System.Drawing.Size(31, 23);
            this.uctSelAeSubNo.Name = "uctSelAeSubNo";
            this.uctSelAeSubNo.NoFrom = 1;
            this.uctSelAeSubNo.NoTo = 4;
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem51 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem53 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem55 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem57 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            selectionItem51.Description = null;
            selectionItem51.ID = 1;
            selectionItem51.Text = "Exp1";
            selectionItem53.Description = null;
            selectionItem53.ID = 2;
            selectionItem53.Text = "Exp2";
            selectionItem55.Description = null;
            selectionItem55.ID = 3;
            selectionItem55.Text = "Exp3";
            selectionItem57.Description = null;
            selectionItem57.ID = 4;
            selectionItem57.Text = "Exp4";
            this.uctSelAeSubNo.SelectionItems = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem[] {
        selectionItem51,
        selectionItem53,
        selectionItem55,
        selectionItem57};
            this.uctSelAeSubNo.SelectionMode = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionModes.Exchange;
            this.uctSelAeSubNo.SelectionType = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionTypes.Standard;
            this.uctSelAeSubNo.TabStop = false;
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
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem59 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            selectionItem59.Description = null;
            selectionItem59.ID = 0;
            selectionItem59.Text = "ae200";
            this.uctSelAe200.SelectionItems = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem[] {
        selectionItem59};
            this.uctSelAe200.SelectionMode = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionModes.Exchange;
            this.uctSelAe200.SelectionType = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionTypes.Standard;
            this.uctSelAe200.TabStop = false;
            // 
            // dlgSelFu
            // 
            this.AcceptButton = this.btnOK;
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.btnCancel;
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.uctSelNo);
            this.Controls.Add(this.lblEneBlockName);
            this.Controls.Add(this.lblEneBlockTitle);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnOK);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "dlgSelFu";
            this.ShowInTaskbar = false;
            this.Load += new System.EventHandler(this.dlgSelFu_Load);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.Button btnCancel;
        private System.Windows.Forms.Label lblEneBlockTitle;
        private System.Windows.Forms.Label lblEneBlockName;
        private Controls.uctSelectNo uctSelNo;
        private Controls.uctSelectNo uctSelAeSubNo;
        private System.Windows.Forms.Panel panel1;
        private Controls.uctSelectNo uctSelAe200;
    }
}
