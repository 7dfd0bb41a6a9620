namespace ISTool.GUI.Forms
{
    partial class dlgSelModel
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgSelModel));
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem50 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem51 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem52 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem53 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem54 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem55 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem56 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem57 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem58 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem59 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem60 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem61 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem62 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem63 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem64 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem65 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem66 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem67 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem68 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem69 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem70 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem71 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem72 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem73 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem74 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem75 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem76 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem77 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem78 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem79 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem80 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem81 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem82 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem83 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem84 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem85 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem86 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem87 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem88 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem89 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem90 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem91 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem92 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem93 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem94 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem95 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem96 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem97 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem98 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem99 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            this.btnOK = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.label1 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.cmbSyubetsu = new System.Windows.Forms.ComboBox();
            this.cmbKatashiki = new System.Windows.Forms.ComboBox();
            this.cmbKatamei = new System.Windows.Forms.ComboBox();
            this.lblHz = new System.Windows.Forms.Label();
            this.panel1 = new System.Windows.Forms.Panel();
            this.rbt60Hz = new System.Windows.Forms.RadioButton();
            this.rbt50Hz = new System.Windows.Forms.RadioButton();
            this.lblSelNo_Indoor = new System.Windows.Forms.Label();
            this.pnluctIndoor = new System.Windows.Forms.Panel();
            this.btnAllCancel = new System.Windows.Forms.Button();
            this.btnAllSelect = new System.Windows.Forms.Button();
            this.uctSelNo_Indoor = new ISTool.GUI.Forms.Controls.uctSelectNo();
            this.panel1.SuspendLayout();
            this.pnluctIndoor.SuspendLayout();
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
            // label1
            // 
            resources.ApplyResources(this.label1, "label1");
            this.label1.Name = "label1";
            // 
            // label2
            // 
            resources.ApplyResources(this.label2, "label2");
            this.label2.Name = "label2";
            // 
            // label3
            // 
            resources.ApplyResources(this.label3, "label3");
            this.label3.Name = "label3";
            // 
            // label4
            // 
            resources.ApplyResources(this.label4, "label4");
            this.label4.Name = "label4";
            // 
            // cmbSyubetsu
            // 
            resources.ApplyResources(this.cmbSyubetsu, "cmbSyubetsu");
            this.cmbSyubetsu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbSyubetsu.FormattingEnabled = true;
            this.cmbSyubetsu.Name = "cmbSyubetsu";
            this.cmbSyubetsu.SelectedIndexChanged += new System.EventHandler(this.cmbSyubetsu_SelectedIndexChanged);
            // 
            // cmbKatashiki
            // 
            resources.ApplyResources(this.cmbKatashiki, "cmbKatashiki");
            this.cmbKatashiki.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbKatashiki.FormattingEnabled = true;
            this.cmbKatashiki.Name = "cmbKatashiki";
            this.cmbKatashiki.SelectedIndexChanged += new System.EventHandler(this.cmbKatashiki_SelectedIndexChanged);
            // 
            // cmbKatamei
            // 
            resources.ApplyResources(this.cmbKatamei, "cmbKatamei");
            this.cmbKatamei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbKatamei.FormattingEnabled = true;
            this.cmbKatamei.Name = "cmbKatamei";
            // 
            // lblHz
            // 
            resources.ApplyResources(this.lblHz, "lblHz");
            this.lblHz.Name = "lblHz";
            // 
            // panel1
            // 
            resources.ApplyResources(this.panel1, "panel1");
            this.panel1.Controls.Add(this.rbt60Hz);
            this.panel1.Controls.Add(this.rbt50Hz);
            this.panel1.Name = "panel1";
            // 
            // rbt60Hz
            // 
            resources.ApplyResources(this.rbt60Hz, "rbt60Hz");
            this.rbt60Hz.Name = "rbt60Hz";
            this.rbt60Hz.TabStop = true;
            this.rbt60Hz.UseVisualStyleBackColor = true;
            // 
            // rbt50Hz
            // 
            resources.ApplyResources(this.rbt50Hz, "rbt50Hz");
            this.rbt50Hz.Name = "rbt50Hz";
            this.rbt50Hz.TabStop = true;
            this.rbt50Hz.UseVisualStyleBackColor = true;
            // 
            // lblSelNo_Indoor
            // 
            resources.ApplyResources(this.lblSelNo_Indoor, "lblSelNo_Indoor");
            this.lblSelNo_Indoor.Name = "lblSelNo_Indoor";
            // 
            // pnluctIndoor
            // 
            resources.ApplyResources(this.pnluctIndoor, "pnluctIndoor");
            this.pnluctIndoor.Controls.Add(this.btnAllCancel);
            this.pnluctIndoor.Controls.Add(this.btnAllSelect);
            this.pnluctIndoor.Controls.Add(this.uctSelNo_Indoor);
            this.pnluctIndoor.Controls.Add(this.lblSelNo_Indoor);
            this.pnluctIndoor.Name = "pnluctIndoor";
            // 
            // btnAllCancel
            // 
            resources.ApplyResources(this.btnAllCancel, "btnAllCancel");
            this.btnAllCancel.Name = "btnAllCancel";
            this.btnAllCancel.UseVisualStyleBackColor = true;
            this.btnAllCancel.Click += new System.EventHandler(this.btnAllCancel_Click);
            // 
            // btnAllSelect
            // 
            resources.ApplyResources(this.btnAllSelect, "btnAllSelect");
            this.btnAllSelect.Name = "btnAllSelect";
            this.btnAllSelect.UseVisualStyleBackColor = true;
            this.btnAllSelect.Click += new System.EventHandler(this.btnAllSelect_Click);
            // 
            // uctSelNo_Indoor
            // 
            resources.ApplyResources(this.uctSelNo_Indoor, "uctSelNo_Indoor");
            this.uctSelNo_Indoor.LabelSize = new System.Drawing.Size(31, 23);
            this.uctSelNo_Indoor.Name = "uctSelNo_Indoor";
            this.uctSelNo_Indoor.NoFrom = 0;
            this.uctSelNo_Indoor.NoTo = 0;
            selectionItem50.Description = null;
            selectionItem50.ID = 1;
            selectionItem50.Text = "1";
            selectionItem51.Description = null;
            selectionItem51.ID = 2;
            selectionItem51.Text = "2";
            selectionItem52.Description = null;
            selectionItem52.ID = 3;
            selectionItem52.Text = "3";
            selectionItem53.Description = null;
            selectionItem53.ID = 4;
            selectionItem53.Text = "4";
            selectionItem54.Description = null;
            selectionItem54.ID = 5;
            selectionItem54.Text = "5";
            selectionItem55.Description = null;
            selectionItem55.ID = 6;
            selectionItem55.Text = "6";
            selectionItem56.Description = null;
            selectionItem56.ID = 7;
            selectionItem56.Text = "7";
            selectionItem57.Description = null;
            selectionItem57.ID = 8;
            selectionItem57.Text = "8";
            selectionItem58.Description = null;
            selectionItem58.ID = 9;
            selectionItem58.Text = "9";
            selectionItem59.Description = null;
            selectionItem59.ID = 10;
            selectionItem59.Text = "10";
            selectionItem60.Description = null;
            selectionItem60.ID = 11;
            selectionItem60.Text = "11";
            selectionItem61.Description = null;
            selectionItem61.ID = 12;
            selectionItem61.Text = "12";
            selectionItem62.Description = null;
            selectionItem62.ID = 13;
            selectionItem62.Text = "13";
            selectionItem63.Description = null;
            selectionItem63.ID = 14;
            selectionItem63.Text = "14";
            selectionItem64.Description = null;
            selectionItem64.ID = 15;
            selectionItem64.Text = "15";
            selectionItem65.Description = null;
            selectionItem65.ID = 16;
            selectionItem65.Text = "16";
            selectionItem66.Description = null;
            selectionItem66.ID = 17;
            selectionItem66.Text = "17";
            selectionItem67.Description = null;
            selectionItem67.ID = 18;
            selectionItem67.Text = "18";
            selectionItem68.Description = null;
            selectionItem68.ID = 19;
            selectionItem68.Text = "19";
            selectionItem69.Description = null;
            selectionItem69.ID = 20;
            selectionItem69.Text = "20";
            selectionItem70.Description = null;
            selectionItem70.ID = 21;
            selectionItem70.Text = "21";
            selectionItem71.Description = null;
            selectionItem71.ID = 22;
            selectionItem71.Text = "22";
            selectionItem72.Description = null;
            selectionItem72.ID = 23;
            selectionItem72.Text = "23";
            selectionItem73.Description = null;
            selectionItem73.ID = 24;
            selectionItem73.Text = "24";
            selectionItem74.Description = null;
            selectionItem74.ID = 25;
            selectionItem74.Text = "25";
            selectionItem75.Description = null;
            selectionItem75.ID = 26;
            selectionItem75.Text = "26";
            selectionItem76.Description = null;
            selectionItem76.ID = 27;
            selectionItem76.Text = "27";
            selectionItem77.Description = null;
            selectionItem77.ID = 28;
            selectionItem77.Text = "28";
            selectionItem78.Description = null;
            selectionItem78.ID = 29;
            selectionItem78.Text = "29";
            selectionItem79.Description = null;
            selectionItem79.ID = 30;
            selectionItem79.Text = "30";
            selectionItem80.Description = null;
            selectionItem80.ID = 31;
            selectionItem80.Text = "31";
            selectionItem81.Description = null;
            selectionItem81.ID = 32;
            selectionItem81.Text = "32";
            selectionItem82.Description = null;
            selectionItem82.ID = 33;
            selectionItem82.Text = "33";
            selectionItem83.Description = null;
            selectionItem83.ID = 34;
            selectionItem83.Text = "34";
            selectionItem84.Description = null;
            selectionItem84.ID = 35;
            selectionItem84.Text = "35";
            selectionItem85.Description = null;
            selectionItem85.ID = 36;
            selectionItem85.Text = "36";
            selectionItem86.Description = null;
            selectionItem86.ID = 37;
            selectionItem86.Text = "37";
            selectionItem87.Description = null;
            selectionItem87.ID = 38;
            selectionItem87.Text = "38";
            selectionItem88.Description = null;
            selectionItem88.ID = 39;
            selectionItem88.Text = "39";
            selectionItem89.Description = null;
            selectionItem89.ID = 40;
            selectionItem89.Text = "40";
            selectionItem90.Description = null;
            selectionItem90.ID = 41;
            selectionItem90.Text = "41";
            selectionItem91.Description = null;
            selectionItem91.ID = 42;
            selectionItem91.Text = "42";
            selectionItem92.Description = null;
            selectionItem92.ID = 43;
            selectionItem92.Text = "43";
            selectionItem93.Description = null;
            selectionItem93.ID = 44;
            selectionItem93.Text = "44";
            selectionItem94.Description = null;
            selectionItem94.ID = 45;
            selectionItem94.Text = "45";
            selectionItem95.Description = null;
            selectionItem95.ID = 46;
            selectionItem95.Text = "46";
            selectionItem96.Description = null;
            selectionItem96.ID = 47;
            selectionItem96.Text = "47";
            selectionItem97.Description = null;
            selectionItem97.ID = 48;
            selectionItem97.Text = "48";
            selectionItem98.Description = null;
            selectionItem98.ID = 49;
            selectionItem98.Text = "49";
            selectionItem99.Description = null;
            selectionItem99.ID = 50;
            selectionItem99.Text = "50";
            this.uctSelNo_Indoor.SelectionItems = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem[] {
        selectionItem50,
        selectionItem51,
        selectionItem52,
        selectionItem53,
        selectionItem54,
        selectionItem55,
        selectionItem56,
        selectionItem57,
        selectionItem58,
        selectionItem59,
        selectionItem60,
        selectionItem61,
        selectionItem62,
        selectionItem63,
        selectionItem64,
        selectionItem65,
        selectionItem66,
        selectionItem67,
        selectionItem68,
        selectionItem69,
        selectionItem70,
        selectionItem71,
        selectionItem72,
        selectionItem73,
        selectionItem74,
        selectionItem75,
        selectionItem76,
        selectionItem77,
        selectionItem78,
        selectionItem79,
        selectionItem80,
        selectionItem81,
        selectionItem82,
        selectionItem83,
        selectionItem84,
        selectionItem85,
        selectionItem86,
        selectionItem87,
        selectionItem88,
        selectionItem89,
        selectionItem90,
        selectionItem91,
        selectionItem92,
        selectionItem93,
        selectionItem94,
        selectionItem95,
        selectionItem96,
        selectionItem97,
        selectionItem98,
        selectionItem99};
            this.uctSelNo_Indoor.SelectionMode = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionModes.Toggle;
            this.uctSelNo_Indoor.SelectionType = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionTypes.Standard;
            this.uctSelNo_Indoor.TabStop = false;
            // 
            // dlgSelModel
            // 
            this.AcceptButton = this.btnOK;
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.btnCancel;
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnOK);
            this.Controls.Add(this.pnluctIndoor);
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.lblHz);
            this.Controls.Add(this.cmbKatamei);
            this.Controls.Add(this.cmbKatashiki);
            this.Controls.Add(this.cmbSyubetsu);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.label1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "dlgSelModel";
            this.ShowInTaskbar = false;
            this.Load += new System.EventHandler(this.dlgSelModel_Load);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.pnluctIndoor.ResumeLayout(false);
            this.pnluctIndoor.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        public decimal SelectedCool;
        public decimal SelectedFan;
        public decimal SelectedStandby;

        private int formHeight = 0;
        public string SelectedModelName { get; private set; }

        private System.Data.DataTable dtSyubetsu = null;

        private int selLastSyubetsu = -1;
        private int selLastKatashiki = -1;
        private int selLastKatamei = -1;
        private bool selLast50Hz = true;
        private struct colSyubetsu
        {
            public const string ATTRIBUTE = "VALUE";
            public const string NAME = "NAME";
        }

        #region メンバ

        /// <summary>
        /// バルク指定かどうか。\n
        /// 通非通非依存 入力処理で通信端末アドレス入力欄を表示する。
        /// </summary>
        public bool IsBulkReference { private get; set; } = false;
        /// <summary>
        /// 選択された室内機Noのリスト
        /// </summary>
        public System.Collections.Generic.List<int> SelAdrs { get; private set; }
        /// <summary>
        /// 通非通非用のアドレス選択可判定Func設定。
        /// </summary>
        public System.Func<int, bool> EnableAdrsChecker { set { uctSelNo_Indoor.SetEnableChecker(value); } }

        #endregion

        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.Button btnCancel;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label4;
        public System.Windows.Forms.ComboBox cmbSyubetsu;
        public System.Windows.Forms.ComboBox cmbKatashiki;
        public System.Windows.Forms.ComboBox cmbKatamei;
        private System.Windows.Forms.Label lblHz;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.RadioButton rbt60Hz;
        private System.Windows.Forms.RadioButton rbt50Hz;
        private GUI.Forms.Controls.uctSelectNo uctSelNo_Indoor;
        private System.Windows.Forms.Label lblSelNo_Indoor;
        private System.Windows.Forms.Panel pnluctIndoor;
        private System.Windows.Forms.Button btnAllCancel;
        private System.Windows.Forms.Button btnAllSelect;
    }
}
