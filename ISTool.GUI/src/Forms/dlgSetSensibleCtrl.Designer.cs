namespace ISTool.GUI.Forms
{
    partial class dlgSetSensibleCtrl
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
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgSetSensibleCtrl));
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
            this.pnlAddress = new System.Windows.Forms.Panel();
            this.btnAllRelease = new System.Windows.Forms.Button();
            this.btnAllSelect = new System.Windows.Forms.Button();
            this.uctSelNo = new ISTool.GUI.Forms.Controls.uctSelectNo();
            this.lblUnitAdrs = new System.Windows.Forms.Label();
            this.pnlButton = new System.Windows.Forms.Panel();
            this.pnlButton2 = new System.Windows.Forms.Panel();
            this.btnCancel = new System.Windows.Forms.Button();
            this.btnOK = new System.Windows.Forms.Button();
            this.rdoAuto = new System.Windows.Forms.RadioButton();
            this.rdoLow = new System.Windows.Forms.RadioButton();
            this.rdoHigh = new System.Windows.Forms.RadioButton();
            this.rdoEnable = new System.Windows.Forms.RadioButton();
            this.rdoDisable = new System.Windows.Forms.RadioButton();
            this.btnSelTempInAdrs = new System.Windows.Forms.Button();
            this.lblTempInAdrs = new System.Windows.Forms.Label();
            this.grbActive = new System.Windows.Forms.GroupBox();
            this.grbLevel = new System.Windows.Forms.GroupBox();
            this.grbTemp = new System.Windows.Forms.GroupBox();
            this.grbTempAdrs = new System.Windows.Forms.GroupBox();
            this.lblTempOutTitle = new System.Windows.Forms.Label();
            this.lblTempInTitle = new System.Windows.Forms.Label();
            this.lblTempOutAdrsTitle = new System.Windows.Forms.Label();
            this.lblTempExcAdrsTitle = new System.Windows.Forms.Label();
            this.btnSelTempOutAdrs = new System.Windows.Forms.Button();
            this.lblTempOutAdrs = new System.Windows.Forms.Label();
            this.lblTempExcAdrs = new System.Windows.Forms.Label();
            this.lblTempInAdrsTitle = new System.Windows.Forms.Label();
            this.grbTempDiff = new System.Windows.Forms.GroupBox();
            this.uctTempDiff = new ISTool.GUI.Forms.Controls.uctNumericInput();
            this.lblTempDiffUnit = new System.Windows.Forms.Label();
            this.grbHumid = new System.Windows.Forms.GroupBox();
            this.grbHumidAdrs = new System.Windows.Forms.GroupBox();
            this.lblHumidOutTitle = new System.Windows.Forms.Label();
            this.lblHumidInTitle = new System.Windows.Forms.Label();
            this.lblHumidOutAdrsTitle = new System.Windows.Forms.Label();
            this.lblHumidExcAdrsTitle = new System.Windows.Forms.Label();
            this.btnSelHumidOutAdrs = new System.Windows.Forms.Button();
            this.lblHumidOutAdrs = new System.Windows.Forms.Label();
            this.lblHumidExcAdrs = new System.Windows.Forms.Label();
            this.lblHumidInAdrsTitle = new System.Windows.Forms.Label();
            this.btnSelHumidInAdrs = new System.Windows.Forms.Button();
            this.lblHumidInAdrs = new System.Windows.Forms.Label();
            this.grbHumidRC = new System.Windows.Forms.GroupBox();
            this.uctHumidRC = new ISTool.GUI.Forms.Controls.uctNumericInput();
            this.lblHumidRCUnit = new System.Windows.Forms.Label();
            this.grbHumidDiff = new System.Windows.Forms.GroupBox();
            this.uctHumidDiff = new ISTool.GUI.Forms.Controls.uctNumericInput();
            this.lblHumidDiffUnit = new System.Windows.Forms.Label();
            this.pnlAddress.SuspendLayout();
            this.pnlButton.SuspendLayout();
            this.pnlButton2.SuspendLayout();
            this.grbActive.SuspendLayout();
            this.grbLevel.SuspendLayout();
            this.grbTemp.SuspendLayout();
            this.grbTempAdrs.SuspendLayout();
            this.grbTempDiff.SuspendLayout();
            this.grbHumid.SuspendLayout();
            this.grbHumidAdrs.SuspendLayout();
            this.grbHumidRC.SuspendLayout();
            this.grbHumidDiff.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlAddress
            // 
            this.pnlAddress.Controls.Add(this.btnAllRelease);
            this.pnlAddress.Controls.Add(this.btnAllSelect);
            this.pnlAddress.Controls.Add(this.uctSelNo);
            this.pnlAddress.Controls.Add(this.lblUnitAdrs);
            resources.ApplyResources(this.pnlAddress, "pnlAddress");
            this.pnlAddress.Name = "pnlAddress";
            // 
            // btnAllRelease
            // 
            resources.ApplyResources(this.btnAllRelease, "btnAllRelease");
            this.btnAllRelease.Name = "btnAllRelease";
            this.btnAllRelease.UseVisualStyleBackColor = true;
            this.btnAllRelease.Click += new System.EventHandler(this.btnAllRelease_Click);
            // 
            // btnAllSelect
            // 
            resources.ApplyResources(this.btnAllSelect, "btnAllSelect");
            this.btnAllSelect.Name = "btnAllSelect";
            this.btnAllSelect.UseVisualStyleBackColor = true;
            this.btnAllSelect.Click += new System.EventHandler(this.btnAllSelect_Click);
            // 
            // uctSelNo
            // 
            resources.ApplyResources(this.uctSelNo, "uctSelNo");
            this.uctSelNo.LabelSize = new System.Drawing.Size(31, 23);
            this.uctSelNo.Name = "uctSelNo";
            this.uctSelNo.NoFrom = 51;
            this.uctSelNo.NoTo = 100;
            selectionItem1.Description = null;
            selectionItem1.ID = 51;
            selectionItem1.Text = "51";
            selectionItem2.Description = null;
            selectionItem2.ID = 52;
            selectionItem2.Text = "52";
            selectionItem3.Description = null;
            selectionItem3.ID = 53;
            selectionItem3.Text = "53";
            selectionItem4.Description = null;
            selectionItem4.ID = 54;
            selectionItem4.Text = "54";
            selectionItem5.Description = null;
            selectionItem5.ID = 55;
            selectionItem5.Text = "55";
            selectionItem6.Description = null;
            selectionItem6.ID = 56;
            selectionItem6.Text = "56";
            selectionItem7.Description = null;
            selectionItem7.ID = 57;
            selectionItem7.Text = "57";
            selectionItem8.Description = null;
            selectionItem8.ID = 58;
            selectionItem8.Text = "58";
            selectionItem9.Description = null;
            selectionItem9.ID = 59;
            selectionItem9.Text = "59";
            selectionItem10.Description = null;
            selectionItem10.ID = 60;
            selectionItem10.Text = "60";
            selectionItem11.Description = null;
            selectionItem11.ID = 61;
            selectionItem11.Text = "61";
            selectionItem12.Description = null;
            selectionItem12.ID = 62;
            selectionItem12.Text = "62";
            selectionItem13.Description = null;
            selectionItem13.ID = 63;
            selectionItem13.Text = "63";
            selectionItem14.Description = null;
            selectionItem14.ID = 64;
            selectionItem14.Text = "64";
            selectionItem15.Description = null;
            selectionItem15.ID = 65;
            selectionItem15.Text = "65";
            selectionItem16.Description = null;
            selectionItem16.ID = 66;
            selectionItem16.Text = "66";
            selectionItem17.Description = null;
            selectionItem17.ID = 67;
            selectionItem17.Text = "67";
            selectionItem18.Description = null;
            selectionItem18.ID = 68;
            selectionItem18.Text = "68";
            selectionItem19.Description = null;
            selectionItem19.ID = 69;
            selectionItem19.Text = "69";
            selectionItem20.Description = null;
            selectionItem20.ID = 70;
            selectionItem20.Text = "70";
            selectionItem21.Description = null;
            selectionItem21.ID = 71;
            selectionItem21.Text = "71";
            selectionItem22.Description = null;
            selectionItem22.ID = 72;
            selectionItem22.Text = "72";
            selectionItem23.Description = null;
            selectionItem23.ID = 73;
            selectionItem23.Text = "73";
            selectionItem24.Description = null;
            selectionItem24.ID = 74;
            selectionItem24.Text = "74";
            selectionItem25.Description = null;
            selectionItem25.ID = 75;
            selectionItem25.Text = "75";
            selectionItem26.Description = null;
            selectionItem26.ID = 76;
            selectionItem26.Text = "76";
            selectionItem27.Description = null;
            selectionItem27.ID = 77;
            selectionItem27.Text = "77";
            selectionItem28.Description = null;
            selectionItem28.ID = 78;
            selectionItem28.Text = "78";
            selectionItem29.Description = null;
            selectionItem29.ID = 79;
            selectionItem29.Text = "79";
            selectionItem30.Description = null;
            selectionItem30.ID = 80;
            selectionItem30.Text = "80";
            selectionItem31.Description = null;
            selectionItem31.ID = 81;
            selectionItem31.Text = "81";
            selectionItem32.Description = null;
            selectionItem32.ID = 82;
            selectionItem32.Text = "82";
            selectionItem33.Description = null;
            selectionItem33.ID = 83;
            selectionItem33.Text = "83";
            selectionItem34.Description = null;
            selectionItem34.ID = 84;
            selectionItem34.Text = "84";
            selectionItem35.Description = null;
            selectionItem35.ID = 85;
            selectionItem35.Text = "85";
            selectionItem36.Description = null;
            selectionItem36.ID = 86;
            selectionItem36.Text = "86";
            selectionItem37.Description = null;
            selectionItem37.ID = 87;
            selectionItem37.Text = "87";
            selectionItem38.Description = null;
            selectionItem38.ID = 88;
            selectionItem38.Text = "88";
            selectionItem39.Description = null;
            selectionItem39.ID = 89;
            selectionItem39.Text = "89";
            selectionItem40.Description = null;
            selectionItem40.ID = 90;
            selectionItem40.Text = "90";
            selectionItem41.Description = null;
            selectionItem41.ID = 91;
            selectionItem41.Text = "91";
            selectionItem42.Description = null;
            selectionItem42.ID = 92;
            selectionItem42.Text = "92";
            selectionItem43.Description = null;
            selectionItem43.ID = 93;
            selectionItem43.Text = "93";
            selectionItem44.Description = null;
            selectionItem44.ID = 94;
            selectionItem44.Text = "94";
            selectionItem45.Description = null;
            selectionItem45.ID = 95;
            selectionItem45.Text = "95";
            selectionItem46.Description = null;
            selectionItem46.ID = 96;
            selectionItem46.Text = "96";
            selectionItem47.Description = null;
            selectionItem47.ID = 97;
            selectionItem47.Text = "97";
            selectionItem48.Description = null;
            selectionItem48.ID = 98;
            selectionItem48.Text = "98";
            selectionItem49.Description = null;
            selectionItem49.ID = 99;
            selectionItem49.Text = "99";
            selectionItem50.Description = null;
            selectionItem50.ID = 100;
            selectionItem50.Text = "100";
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
            // lblUnitAdrs
            // 
            resources.ApplyResources(this.lblUnitAdrs, "lblUnitAdrs");
            this.lblUnitAdrs.Name = "lblUnitAdrs";
            // 
            // pnlButton
            // 
            this.pnlButton.Controls.Add(this.pnlButton2);
            resources.ApplyResources(this.pnlButton, "pnlButton");
            this.pnlButton.Name = "pnlButton";
            // 
            // pnlButton2
            // 
            resources.ApplyResources(this.pnlButton2, "pnlButton2");
            this.pnlButton2.Controls.Add(this.btnCancel);
            this.pnlButton2.Controls.Add(this.btnOK);
            this.pnlButton2.Name = "pnlButton2";
            // 
            // btnCancel
            // 
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            resources.ApplyResources(this.btnCancel, "btnCancel");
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
            // rdoAuto
            // 
            resources.ApplyResources(this.rdoAuto, "rdoAuto");
            this.rdoAuto.Name = "rdoAuto";
            this.rdoAuto.UseVisualStyleBackColor = true;
            // 
            // rdoLow
            // 
            resources.ApplyResources(this.rdoLow, "rdoLow");
            this.rdoLow.Name = "rdoLow";
            this.rdoLow.UseVisualStyleBackColor = true;
            // 
            // rdoHigh
            // 
            resources.ApplyResources(this.rdoHigh, "rdoHigh");
            this.rdoHigh.Name = "rdoHigh";
            this.rdoHigh.UseVisualStyleBackColor = true;
            // 
            // rdoEnable
            // 
            resources.ApplyResources(this.rdoEnable, "rdoEnable");
            this.rdoEnable.Name = "rdoEnable";
            this.rdoEnable.UseVisualStyleBackColor = true;
            // 
            // rdoDisable
            // 
            resources.ApplyResources(this.rdoDisable, "rdoDisable");
            this.rdoDisable.Name = "rdoDisable";
            this.rdoDisable.UseVisualStyleBackColor = true;
            // 
            // btnSelTempInAdrs
            // 
            resources.ApplyResources(this.btnSelTempInAdrs, "btnSelTempInAdrs");
            this.btnSelTempInAdrs.Name = "btnSelTempInAdrs";
            this.btnSelTempInAdrs.UseVisualStyleBackColor = true;
            this.btnSelTempInAdrs.Click += new System.EventHandler(this.btnSelTempInAdrs_Click);
            // 
            // lblTempInAdrs
            // 
            resources.ApplyResources(this.lblTempInAdrs, "lblTempInAdrs");
            this.lblTempInAdrs.Name = "lblTempInAdrs";
            // 
            // grbActive
            // 
            this.grbActive.Controls.Add(this.rdoEnable);
            this.grbActive.Controls.Add(this.rdoDisable);
            resources.ApplyResources(this.grbActive, "grbActive");
            this.grbActive.Name = "grbActive";
            this.grbActive.TabStop = false;
            // 
            // grbLevel
            // 
            this.grbLevel.Controls.Add(this.rdoAuto);
            this.grbLevel.Controls.Add(this.rdoLow);
            this.grbLevel.Controls.Add(this.rdoHigh);
            resources.ApplyResources(this.grbLevel, "grbLevel");
            this.grbLevel.Name = "grbLevel";
            this.grbLevel.TabStop = false;
            // 
            // grbTemp
            // 
            this.grbTemp.Controls.Add(this.grbTempAdrs);
            this.grbTemp.Controls.Add(this.grbTempDiff);
            resources.ApplyResources(this.grbTemp, "grbTemp");
            this.grbTemp.Name = "grbTemp";
            this.grbTemp.TabStop = false;
            // 
            // grbTempAdrs
            // 
            this.grbTempAdrs.Controls.Add(this.lblTempOutTitle);
            this.grbTempAdrs.Controls.Add(this.lblTempInTitle);
            this.grbTempAdrs.Controls.Add(this.lblTempOutAdrsTitle);
            this.grbTempAdrs.Controls.Add(this.lblTempExcAdrsTitle);
            this.grbTempAdrs.Controls.Add(this.btnSelTempOutAdrs);
            this.grbTempAdrs.Controls.Add(this.lblTempOutAdrs);
            this.grbTempAdrs.Controls.Add(this.lblTempExcAdrs);
            this.grbTempAdrs.Controls.Add(this.lblTempInAdrsTitle);
            this.grbTempAdrs.Controls.Add(this.btnSelTempInAdrs);
            this.grbTempAdrs.Controls.Add(this.lblTempInAdrs);
            resources.ApplyResources(this.grbTempAdrs, "grbTempAdrs");
            this.grbTempAdrs.Name = "grbTempAdrs";
            this.grbTempAdrs.TabStop = false;
            // 
            // lblTempOutTitle
            // 
            resources.ApplyResources(this.lblTempOutTitle, "lblTempOutTitle");
            this.lblTempOutTitle.Name = "lblTempOutTitle";
            // 
            // lblTempInTitle
            // 
            resources.ApplyResources(this.lblTempInTitle, "lblTempInTitle");
            this.lblTempInTitle.Name = "lblTempInTitle";
            // 
            // lblTempOutAdrsTitle
            // 
            resources.ApplyResources(this.lblTempOutAdrsTitle, "lblTempOutAdrsTitle");
            this.lblTempOutAdrsTitle.Name = "lblTempOutAdrsTitle";
            // 
            // lblTempExcAdrsTitle
            // 
            resources.ApplyResources(this.lblTempExcAdrsTitle, "lblTempExcAdrsTitle");
            this.lblTempExcAdrsTitle.Name = "lblTempExcAdrsTitle";
            // 
            // btnSelTempOutAdrs
            // 
            resources.ApplyResources(this.btnSelTempOutAdrs, "btnSelTempOutAdrs");
            this.btnSelTempOutAdrs.Name = "btnSelTempOutAdrs";
            this.btnSelTempOutAdrs.UseVisualStyleBackColor = true;
            this.btnSelTempOutAdrs.Click += new System.EventHandler(this.btnSelTempOutAdrs_Click);
            // 
            // lblTempOutAdrs
            // 
            resources.ApplyResources(this.lblTempOutAdrs, "lblTempOutAdrs");
            this.lblTempOutAdrs.Name = "lblTempOutAdrs";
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
            // grbTempDiff
            // 
            this.grbTempDiff.Controls.Add(this.uctTempDiff);
            this.grbTempDiff.Controls.Add(this.lblTempDiffUnit);
            resources.ApplyResources(this.grbTempDiff, "grbTempDiff");
            this.grbTempDiff.Name = "grbTempDiff";
            this.grbTempDiff.TabStop = false;
            // 
            // uctTempDiff
            // 
            this.uctTempDiff.Decimals = 1;
            this.uctTempDiff.FluctValue = new decimal(new int[] {
            5,
            0,
            0,
            65536});
            resources.ApplyResources(this.uctTempDiff, "uctTempDiff");
            this.uctTempDiff.Maximum = new decimal(new int[] {
            30,
            0,
            0,
            65536});
            this.uctTempDiff.Minimum = new decimal(new int[] {
            10,
            0,
            0,
            65536});
            this.uctTempDiff.Name = "uctTempDiff";
            // 
            // lblTempDiffUnit
            // 
            resources.ApplyResources(this.lblTempDiffUnit, "lblTempDiffUnit");
            this.lblTempDiffUnit.Name = "lblTempDiffUnit";
            // 
            // grbHumid
            // 
            this.grbHumid.Controls.Add(this.grbHumidAdrs);
            this.grbHumid.Controls.Add(this.grbHumidRC);
            this.grbHumid.Controls.Add(this.grbHumidDiff);
            resources.ApplyResources(this.grbHumid, "grbHumid");
            this.grbHumid.Name = "grbHumid";
            this.grbHumid.TabStop = false;
            // 
            // grbHumidAdrs
            // 
            this.grbHumidAdrs.Controls.Add(this.lblHumidOutTitle);
            this.grbHumidAdrs.Controls.Add(this.lblHumidInTitle);
            this.grbHumidAdrs.Controls.Add(this.lblHumidOutAdrsTitle);
            this.grbHumidAdrs.Controls.Add(this.lblHumidExcAdrsTitle);
            this.grbHumidAdrs.Controls.Add(this.btnSelHumidOutAdrs);
            this.grbHumidAdrs.Controls.Add(this.lblHumidOutAdrs);
            this.grbHumidAdrs.Controls.Add(this.lblHumidExcAdrs);
            this.grbHumidAdrs.Controls.Add(this.lblHumidInAdrsTitle);
            this.grbHumidAdrs.Controls.Add(this.btnSelHumidInAdrs);
            this.grbHumidAdrs.Controls.Add(this.lblHumidInAdrs);
            resources.ApplyResources(this.grbHumidAdrs, "grbHumidAdrs");
            this.grbHumidAdrs.Name = "grbHumidAdrs";
            this.grbHumidAdrs.TabStop = false;
            // 
            // lblHumidOutTitle
            // 
            resources.ApplyResources(this.lblHumidOutTitle, "lblHumidOutTitle");
            this.lblHumidOutTitle.Name = "lblHumidOutTitle";
            // 
            // lblHumidInTitle
            // 
            resources.ApplyResources(this.lblHumidInTitle, "lblHumidInTitle");
            this.lblHumidInTitle.Name = "lblHumidInTitle";
            // 
            // lblHumidOutAdrsTitle
            // 
            resources.ApplyResources(this.lblHumidOutAdrsTitle, "lblHumidOutAdrsTitle");
            this.lblHumidOutAdrsTitle.Name = "lblHumidOutAdrsTitle";
            // 
            // lblHumidExcAdrsTitle
            // 
            resources.ApplyResources(this.lblHumidExcAdrsTitle, "lblHumidExcAdrsTitle");
            this.lblHumidExcAdrsTitle.Name = "lblHumidExcAdrsTitle";
            // 
            // btnSelHumidOutAdrs
            // 
            resources.ApplyResources(this.btnSelHumidOutAdrs, "btnSelHumidOutAdrs");
            this.btnSelHumidOutAdrs.Name = "btnSelHumidOutAdrs";
            this.btnSelHumidOutAdrs.UseVisualStyleBackColor = true;
            this.btnSelHumidOutAdrs.Click += new System.EventHandler(this.btnSelHumidOutAdrs_Click);
            // 
            // lblHumidOutAdrs
            // 
            resources.ApplyResources(this.lblHumidOutAdrs, "lblHumidOutAdrs");
            this.lblHumidOutAdrs.Name = "lblHumidOutAdrs";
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
            // btnSelHumidInAdrs
            // 
            resources.ApplyResources(this.btnSelHumidInAdrs, "btnSelHumidInAdrs");
            this.btnSelHumidInAdrs.Name = "btnSelHumidInAdrs";
            this.btnSelHumidInAdrs.UseVisualStyleBackColor = true;
            this.btnSelHumidInAdrs.Click += new System.EventHandler(this.btnSelHumidInAdrs_Click);
            // 
            // lblHumidInAdrs
            // 
            resources.ApplyResources(this.lblHumidInAdrs, "lblHumidInAdrs");
            this.lblHumidInAdrs.Name = "lblHumidInAdrs";
            // 
            // grbHumidRC
            // 
            this.grbHumidRC.Controls.Add(this.uctHumidRC);
            this.grbHumidRC.Controls.Add(this.lblHumidRCUnit);
            resources.ApplyResources(this.grbHumidRC, "grbHumidRC");
            this.grbHumidRC.Name = "grbHumidRC";
            this.grbHumidRC.TabStop = false;
            // 
            // uctHumidRC
            // 
            this.uctHumidRC.Decimals = 0;
            this.uctHumidRC.FluctValue = new decimal(new int[] {
            5,
            0,
            0,
            0});
            resources.ApplyResources(this.uctHumidRC, "uctHumidRC");
            this.uctHumidRC.Maximum = new decimal(new int[] {
            65,
            0,
            0,
            0});
            this.uctHumidRC.Minimum = new decimal(new int[] {
            50,
            0,
            0,
            0});
            this.uctHumidRC.Name = "uctHumidRC";
            // 
            // lblHumidRCUnit
            // 
            resources.ApplyResources(this.lblHumidRCUnit, "lblHumidRCUnit");
            this.lblHumidRCUnit.Name = "lblHumidRCUnit";
            // 
            // grbHumidDiff
            // 
            this.grbHumidDiff.Controls.Add(this.uctHumidDiff);
            this.grbHumidDiff.Controls.Add(this.lblHumidDiffUnit);
            resources.ApplyResources(this.grbHumidDiff, "grbHumidDiff");
            this.grbHumidDiff.Name = "grbHumidDiff";
            this.grbHumidDiff.TabStop = false;
            // 
            // uctHumidDiff
            // 
            this.uctHumidDiff.Decimals = 0;
            this.uctHumidDiff.FluctValue = new decimal(new int[] {
            1,
            0,
            0,
            0});
            resources.ApplyResources(this.uctHumidDiff, "uctHumidDiff");
            this.uctHumidDiff.Maximum = new decimal(new int[] {
            15,
            0,
            0,
            0});
            this.uctHumidDiff.Minimum = new decimal(new int[] {
            5,
            0,
            0,
            0});
            this.uctHumidDiff.Name = "uctHumidDiff";
            // 
            // lblHumidDiffUnit
            // 
            resources.ApplyResources(this.lblHumidDiffUnit, "lblHumidDiffUnit");
            this.lblHumidDiffUnit.Name = "lblHumidDiffUnit";
            // 
            // dlgSetSensibleCtrl
            // 
            this.AcceptButton = this.btnOK;
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.btnCancel;
            this.Controls.Add(this.grbHumid);
            this.Controls.Add(this.grbLevel);
            this.Controls.Add(this.grbTemp);
            this.Controls.Add(this.grbActive);
            this.Controls.Add(this.pnlButton);
            this.Controls.Add(this.pnlAddress);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "dlgSetSensibleCtrl";
            this.ShowInTaskbar = false;
            this.Load += new System.EventHandler(this.dlgSetSensibleCtrl_Load);
            this.pnlAddress.ResumeLayout(false);
            this.pnlAddress.PerformLayout();
            this.pnlButton.ResumeLayout(false);
            this.pnlButton2.ResumeLayout(false);
            this.grbActive.ResumeLayout(false);
            this.grbActive.PerformLayout();
            this.grbLevel.ResumeLayout(false);
            this.grbLevel.PerformLayout();
            this.grbTemp.ResumeLayout(false);
            this.grbTempAdrs.ResumeLayout(false);
            this.grbTempAdrs.PerformLayout();
            this.grbTempDiff.ResumeLayout(false);
            this.grbTempDiff.PerformLayout();
            this.grbHumid.ResumeLayout(false);
            this.grbHumidAdrs.ResumeLayout(false);
            this.grbHumidAdrs.PerformLayout();
            this.grbHumidRC.ResumeLayout(false);
            this.grbHumidRC.PerformLayout();
            this.grbHumidDiff.ResumeLayout(false);
            this.grbHumidDiff.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel pnlAddress;
        private ISTool.GUI.Forms.Controls.uctSelectNo uctSelNo;
        private System.Windows.Forms.Label lblUnitAdrs;
        private System.Windows.Forms.Panel pnlButton;
        private System.Windows.Forms.Panel pnlButton2;
        private System.Windows.Forms.Button btnCancel;
        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.RadioButton rdoAuto;
        private System.Windows.Forms.RadioButton rdoLow;
        private System.Windows.Forms.RadioButton rdoHigh;
        private System.Windows.Forms.RadioButton rdoEnable;
        private System.Windows.Forms.RadioButton rdoDisable;
        private System.Windows.Forms.Button btnSelTempInAdrs;
        private System.Windows.Forms.Label lblTempInAdrs;
        private System.Windows.Forms.Button btnAllRelease;
        private System.Windows.Forms.Button btnAllSelect;
        private System.Windows.Forms.GroupBox grbActive;
        private System.Windows.Forms.GroupBox grbLevel;
        private System.Windows.Forms.GroupBox grbTemp;
        private System.Windows.Forms.GroupBox grbHumid;
        private System.Windows.Forms.GroupBox grbTempDiff;
        private System.Windows.Forms.GroupBox grbTempAdrs;
        private System.Windows.Forms.Label lblTempExcAdrsTitle;
        private System.Windows.Forms.Label lblTempExcAdrs;
        private System.Windows.Forms.Label lblTempInAdrsTitle;
        private System.Windows.Forms.Label lblTempDiffUnit;
        private System.Windows.Forms.Label lblHumidOutAdrsTitle;
        private System.Windows.Forms.Button btnSelHumidOutAdrs;
        private System.Windows.Forms.Label lblHumidOutAdrs;
        private System.Windows.Forms.GroupBox grbHumidAdrs;
        private System.Windows.Forms.Label lblHumidExcAdrsTitle;
        private System.Windows.Forms.Label lblHumidExcAdrs;
        private System.Windows.Forms.Label lblHumidInAdrsTitle;
        private System.Windows.Forms.Button btnSelHumidInAdrs;
        private System.Windows.Forms.Label lblHumidInAdrs;
        private System.Windows.Forms.GroupBox grbHumidRC;
        private System.Windows.Forms.Label lblHumidRCUnit;
        private System.Windows.Forms.GroupBox grbHumidDiff;
        private System.Windows.Forms.Label lblHumidDiffUnit;
        private ISTool.GUI.Forms.Controls.uctNumericInput uctTempDiff;
        private ISTool.GUI.Forms.Controls.uctNumericInput uctHumidRC;
        private ISTool.GUI.Forms.Controls.uctNumericInput uctHumidDiff;
        private System.Windows.Forms.Label lblTempOutAdrsTitle;
        private System.Windows.Forms.Button btnSelTempOutAdrs;
        private System.Windows.Forms.Label lblTempOutAdrs;
        private System.Windows.Forms.Label lblTempOutTitle;
        private System.Windows.Forms.Label lblTempInTitle;
        private System.Windows.Forms.Label lblHumidOutTitle;
        private System.Windows.Forms.Label lblHumidInTitle;
    }
}
