namespace ISTool.GUI.Forms
{
    partial class dlgSelRCAdrs
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgSelRCAdrs));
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
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem100 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            this.lblGroupTitle = new System.Windows.Forms.Label();
            this.lblGroupName = new System.Windows.Forms.Label();
            this.btnOK = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.uctSelNo = new ISTool.GUI.Forms.Controls.uctSelectNo();
            this.SuspendLayout();
            // 
            // lblGroupTitle
            // 
            resources.ApplyResources(this.lblGroupTitle, "lblGroupTitle");
            this.lblGroupTitle.Name = "lblGroupTitle";
            // 
            // lblGroupName
            // 
            resources.ApplyResources(this.lblGroupName, "lblGroupName");
            this.lblGroupName.Name = "lblGroupName";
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
            this.uctSelNo.NoFrom = 101;
            this.uctSelNo.NoTo = 200;
            selectionItem1.Description = null;
            selectionItem1.ID = 101;
            selectionItem1.Text = "101";
            selectionItem2.Description = null;
            selectionItem2.ID = 102;
            selectionItem2.Text = "102";
            selectionItem3.Description = null;
            selectionItem3.ID = 103;
            selectionItem3.Text = "103";
            selectionItem4.Description = null;
            selectionItem4.ID = 104;
            selectionItem4.Text = "104";
            selectionItem5.Description = null;
            selectionItem5.ID = 105;
            selectionItem5.Text = "105";
            selectionItem6.Description = null;
            selectionItem6.ID = 106;
            selectionItem6.Text = "106";
            selectionItem7.Description = null;
            selectionItem7.ID = 107;
            selectionItem7.Text = "107";
            selectionItem8.Description = null;
            selectionItem8.ID = 108;
            selectionItem8.Text = "108";
            selectionItem9.Description = null;
            selectionItem9.ID = 109;
            selectionItem9.Text = "109";
            selectionItem10.Description = null;
            selectionItem10.ID = 110;
            selectionItem10.Text = "110";
            selectionItem11.Description = null;
            selectionItem11.ID = 111;
            selectionItem11.Text = "111";
            selectionItem12.Description = null;
            selectionItem12.ID = 112;
            selectionItem12.Text = "112";
            selectionItem13.Description = null;
            selectionItem13.ID = 113;
            selectionItem13.Text = "113";
            selectionItem14.Description = null;
            selectionItem14.ID = 114;
            selectionItem14.Text = "114";
            selectionItem15.Description = null;
            selectionItem15.ID = 115;
            selectionItem15.Text = "115";
            selectionItem16.Description = null;
            selectionItem16.ID = 116;
            selectionItem16.Text = "116";
            selectionItem17.Description = null;
            selectionItem17.ID = 117;
            selectionItem17.Text = "117";
            selectionItem18.Description = null;
            selectionItem18.ID = 118;
            selectionItem18.Text = "118";
            selectionItem19.Description = null;
            selectionItem19.ID = 119;
            selectionItem19.Text = "119";
            selectionItem20.Description = null;
            selectionItem20.ID = 120;
            selectionItem20.Text = "120";
            selectionItem21.Description = null;
            selectionItem21.ID = 121;
            selectionItem21.Text = "121";
            selectionItem22.Description = null;
            selectionItem22.ID = 122;
            selectionItem22.Text = "122";
            selectionItem23.Description = null;
            selectionItem23.ID = 123;
            selectionItem23.Text = "123";
            selectionItem24.Description = null;
            selectionItem24.ID = 124;
            selectionItem24.Text = "124";
            selectionItem25.Description = null;
            selectionItem25.ID = 125;
            selectionItem25.Text = "125";
            selectionItem26.Description = null;
            selectionItem26.ID = 126;
            selectionItem26.Text = "126";
            selectionItem27.Description = null;
            selectionItem27.ID = 127;
            selectionItem27.Text = "127";
            selectionItem28.Description = null;
            selectionItem28.ID = 128;
            selectionItem28.Text = "128";
            selectionItem29.Description = null;
            selectionItem29.ID = 129;
            selectionItem29.Text = "129";
            selectionItem30.Description = null;
            selectionItem30.ID = 130;
            selectionItem30.Text = "130";
            selectionItem31.Description = null;
            selectionItem31.ID = 131;
            selectionItem31.Text = "131";
            selectionItem32.Description = null;
            selectionItem32.ID = 132;
            selectionItem32.Text = "132";
            selectionItem33.Description = null;
            selectionItem33.ID = 133;
            selectionItem33.Text = "133";
            selectionItem34.Description = null;
            selectionItem34.ID = 134;
            selectionItem34.Text = "134";
            selectionItem35.Description = null;
            selectionItem35.ID = 135;
            selectionItem35.Text = "135";
            selectionItem36.Description = null;
            selectionItem36.ID = 136;
            selectionItem36.Text = "136";
            selectionItem37.Description = null;
            selectionItem37.ID = 137;
            selectionItem37.Text = "137";
            selectionItem38.Description = null;
            selectionItem38.ID = 138;
            selectionItem38.Text = "138";
            selectionItem39.Description = null;
            selectionItem39.ID = 139;
            selectionItem39.Text = "139";
            selectionItem40.Description = null;
            selectionItem40.ID = 140;
            selectionItem40.Text = "140";
            selectionItem41.Description = null;
            selectionItem41.ID = 141;
            selectionItem41.Text = "141";
            selectionItem42.Description = null;
            selectionItem42.ID = 142;
            selectionItem42.Text = "142";
            selectionItem43.Description = null;
            selectionItem43.ID = 143;
            selectionItem43.Text = "143";
            selectionItem44.Description = null;
            selectionItem44.ID = 144;
            selectionItem44.Text = "144";
            selectionItem45.Description = null;
            selectionItem45.ID = 145;
            selectionItem45.Text = "145";
            selectionItem46.Description = null;
            selectionItem46.ID = 146;
            selectionItem46.Text = "146";
            selectionItem47.Description = null;
            selectionItem47.ID = 147;
            selectionItem47.Text = "147";
            selectionItem48.Description = null;
            selectionItem48.ID = 148;
            selectionItem48.Text = "148";
            selectionItem49.Description = null;
            selectionItem49.ID = 149;
            selectionItem49.Text = "149";
            selectionItem50.Description = null;
            selectionItem50.ID = 150;
            selectionItem50.Text = "150";
            selectionItem51.Description = null;
            selectionItem51.ID = 151;
            selectionItem51.Text = "151";
            selectionItem52.Description = null;
            selectionItem52.ID = 152;
            selectionItem52.Text = "152";
            selectionItem53.Description = null;
            selectionItem53.ID = 153;
            selectionItem53.Text = "153";
            selectionItem54.Description = null;
            selectionItem54.ID = 154;
            selectionItem54.Text = "154";
            selectionItem55.Description = null;
            selectionItem55.ID = 155;
            selectionItem55.Text = "155";
            selectionItem56.Description = null;
            selectionItem56.ID = 156;
            selectionItem56.Text = "156";
            selectionItem57.Description = null;
            selectionItem57.ID = 157;
            selectionItem57.Text = "157";
            selectionItem58.Description = null;
            selectionItem58.ID = 158;
            selectionItem58.Text = "158";
            selectionItem59.Description = null;
            selectionItem59.ID = 159;
            selectionItem59.Text = "159";
            selectionItem60.Description = null;
            selectionItem60.ID = 160;
            selectionItem60.Text = "160";
            selectionItem61.Description = null;
            selectionItem61.ID = 161;
            selectionItem61.Text = "161";
            selectionItem62.Description = null;
            selectionItem62.ID = 162;
            selectionItem62.Text = "162";
            selectionItem63.Description = null;
            selectionItem63.ID = 163;
            selectionItem63.Text = "163";
            selectionItem64.Description = null;
            selectionItem64.ID = 164;
            selectionItem64.Text = "164";
            selectionItem65.Description = null;
            selectionItem65.ID = 165;
            selectionItem65.Text = "165";
            selectionItem66.Description = null;
            selectionItem66.ID = 166;
            selectionItem66.Text = "166";
            selectionItem67.Description = null;
            selectionItem67.ID = 167;
            selectionItem67.Text = "167";
            selectionItem68.Description = null;
            selectionItem68.ID = 168;
            selectionItem68.Text = "168";
            selectionItem69.Description = null;
            selectionItem69.ID = 169;
            selectionItem69.Text = "169";
            selectionItem70.Description = null;
            selectionItem70.ID = 170;
            selectionItem70.Text = "170";
            selectionItem71.Description = null;
            selectionItem71.ID = 171;
            selectionItem71.Text = "171";
            selectionItem72.Description = null;
            selectionItem72.ID = 172;
            selectionItem72.Text = "172";
            selectionItem73.Description = null;
            selectionItem73.ID = 173;
            selectionItem73.Text = "173";
            selectionItem74.Description = null;
            selectionItem74.ID = 174;
            selectionItem74.Text = "174";
            selectionItem75.Description = null;
            selectionItem75.ID = 175;
            selectionItem75.Text = "175";
            selectionItem76.Description = null;
            selectionItem76.ID = 176;
            selectionItem76.Text = "176";
            selectionItem77.Description = null;
            selectionItem77.ID = 177;
            selectionItem77.Text = "177";
            selectionItem78.Description = null;
            selectionItem78.ID = 178;
            selectionItem78.Text = "178";
            selectionItem79.Description = null;
            selectionItem79.ID = 179;
            selectionItem79.Text = "179";
            selectionItem80.Description = null;
            selectionItem80.ID = 180;
            selectionItem80.Text = "180";
            selectionItem81.Description = null;
            selectionItem81.ID = 181;
            selectionItem81.Text = "181";
            selectionItem82.Description = null;
            selectionItem82.ID = 182;
            selectionItem82.Text = "182";
            selectionItem83.Description = null;
            selectionItem83.ID = 183;
            selectionItem83.Text = "183";
            selectionItem84.Description = null;
            selectionItem84.ID = 184;
            selectionItem84.Text = "184";
            selectionItem85.Description = null;
            selectionItem85.ID = 185;
            selectionItem85.Text = "185";
            selectionItem86.Description = null;
            selectionItem86.ID = 186;
            selectionItem86.Text = "186";
            selectionItem87.Description = null;
            selectionItem87.ID = 187;
            selectionItem87.Text = "187";
            selectionItem88.Description = null;
            selectionItem88.ID = 188;
            selectionItem88.Text = "188";
            selectionItem89.Description = null;
            selectionItem89.ID = 189;
            selectionItem89.Text = "189";
            selectionItem90.Description = null;
            selectionItem90.ID = 190;
            selectionItem90.Text = "190";
            selectionItem91.Description = null;
            selectionItem91.ID = 191;
            selectionItem91.Text = "191";
            selectionItem92.Description = null;
            selectionItem92.ID = 192;
            selectionItem92.Text = "192";
            selectionItem93.Description = null;
            selectionItem93.ID = 193;
            selectionItem93.Text = "193";
            selectionItem94.Description = null;
            selectionItem94.ID = 194;
            selectionItem94.Text = "194";
            selectionItem95.Description = null;
            selectionItem95.ID = 195;
            selectionItem95.Text = "195";
            selectionItem96.Description = null;
            selectionItem96.ID = 196;
            selectionItem96.Text = "196";
            selectionItem97.Description = null;
            selectionItem97.ID = 197;
            selectionItem97.Text = "197";
            selectionItem98.Description = null;
            selectionItem98.ID = 198;
            selectionItem98.Text = "198";
            selectionItem99.Description = null;
            selectionItem99.ID = 199;
            selectionItem99.Text = "199";
            selectionItem100.Description = null;
            selectionItem100.ID = 200;
            selectionItem100.Text = "200";
            this.uctSelNo.SelectionItems = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem[] {
        selectionItem1, selectionItem2, selectionItem3, selectionItem4, selectionItem5,
        selectionItem6, selectionItem7, selectionItem8, selectionItem9, selectionItem10,
        selectionItem11, selectionItem12, selectionItem13, selectionItem14, selectionItem15,
        selectionItem16, selectionItem17, selectionItem18, selectionItem19, selectionItem20,
        selectionItem21, selectionItem22, selectionItem23, selectionItem24, selectionItem25,
        selectionItem26, selectionItem27, selectionItem28, selectionItem29, selectionItem30,
        selectionItem31, selectionItem32, selectionItem33, selectionItem34, selectionItem35,
        selectionItem36, selectionItem37, selectionItem38, selectionItem39, selectionItem40,
        selectionItem41, selectionItem42, selectionItem43, selectionItem44, selectionItem45,
        selectionItem46, selectionItem47, selectionItem48, selectionItem49, selectionItem50,
        selectionItem51, selectionItem52, selectionItem53, selectionItem54, selectionItem55,
        selectionItem56, selectionItem57, selectionItem58, selectionItem59, selectionItem60,
        selectionItem61, selectionItem62, selectionItem63, selectionItem64, selectionItem65,
        selectionItem66, selectionItem67, selectionItem68, selectionItem69, selectionItem70,
        selectionItem71, selectionItem72, selectionItem73, selectionItem74, selectionItem75,
        selectionItem76, selectionItem77, selectionItem78, selectionItem79, selectionItem80,
        selectionItem81, selectionItem82, selectionItem83, selectionItem84, selectionItem85,
        selectionItem86, selectionItem87, selectionItem88, selectionItem89, selectionItem90,
        selectionItem91, selectionItem92, selectionItem93, selectionItem94, selectionItem95,
        selectionItem96, selectionItem97, selectionItem98, selectionItem99, selectionItem100};
            this.uctSelNo.SelectionMode = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionModes.Toggle;
            this.uctSelNo.SelectionType = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionTypes.Standard;
            this.uctSelNo.TabStop = false;
            // 
            // dlgSelRCAdrs
            // 
            this.AcceptButton = this.btnOK;
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.btnCancel;
            this.Controls.Add(this.btnOK);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.uctSelNo);
            this.Controls.Add(this.lblGroupName);
            this.Controls.Add(this.lblGroupTitle);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "dlgSelRCAdrs";
            this.ShowInTaskbar = false;
            this.Load += new System.EventHandler(this.dlgSelRCAdrs_Load);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Label lblGroupTitle;
        private System.Windows.Forms.Label lblGroupName;
        private ISTool.GUI.Forms.Controls.uctSelectNo uctSelNo;
        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.Button btnCancel;
    }
}
