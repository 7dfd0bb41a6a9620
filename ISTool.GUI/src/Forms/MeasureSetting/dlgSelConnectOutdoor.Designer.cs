namespace ISTool.GUI.Forms.MeasureSetting
{
    partial class dlgSelConnectOutdoor
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgSelConnectOutdoor));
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
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem101 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem102 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem103 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem selectionItem104 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            this.btnOK = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.uctSelectAdrs = new ISTool.GUI.Forms.Controls.uctSelectNo();
            this.uctSelectCC = new ISTool.GUI.Forms.Controls.uctSelectNo();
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
            // uctSelectAdrs
            // 
            resources.ApplyResources(this.uctSelectAdrs, "uctSelectAdrs");
            this.uctSelectAdrs.LabelSize = new System.Drawing.Size(31, 23);
            this.uctSelectAdrs.Name = "uctSelectAdrs";
            this.uctSelectAdrs.NoFrom = 1;
            this.uctSelectAdrs.NoTo = 100;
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
            selectionItem51.Description = null;
            selectionItem51.ID = 51;
            selectionItem51.Text = "51";
            selectionItem52.Description = null;
            selectionItem52.ID = 52;
            selectionItem52.Text = "52";
            selectionItem53.Description = null;
            selectionItem53.ID = 53;
            selectionItem53.Text = "53";
            selectionItem54.Description = null;
            selectionItem54.ID = 54;
            selectionItem54.Text = "54";
            selectionItem55.Description = null;
            selectionItem55.ID = 55;
            selectionItem55.Text = "55";
            selectionItem56.Description = null;
            selectionItem56.ID = 56;
            selectionItem56.Text = "56";
            selectionItem57.Description = null;
            selectionItem57.ID = 57;
            selectionItem57.Text = "57";
            selectionItem58.Description = null;
            selectionItem58.ID = 58;
            selectionItem58.Text = "58";
            selectionItem59.Description = null;
            selectionItem59.ID = 59;
            selectionItem59.Text = "59";
            selectionItem60.Description = null;
            selectionItem60.ID = 60;
            selectionItem60.Text = "60";
            selectionItem61.Description = null;
            selectionItem61.ID = 61;
            selectionItem61.Text = "61";
            selectionItem62.Description = null;
            selectionItem62.ID = 62;
            selectionItem62.Text = "62";
            selectionItem63.Description = null;
            selectionItem63.ID = 63;
            selectionItem63.Text = "63";
            selectionItem64.Description = null;
            selectionItem64.ID = 64;
            selectionItem64.Text = "64";
            selectionItem65.Description = null;
            selectionItem65.ID = 65;
            selectionItem65.Text = "65";
            selectionItem66.Description = null;
            selectionItem66.ID = 66;
            selectionItem66.Text = "66";
            selectionItem67.Description = null;
            selectionItem67.ID = 67;
            selectionItem67.Text = "67";
            selectionItem68.Description = null;
            selectionItem68.ID = 68;
            selectionItem68.Text = "68";
            selectionItem69.Description = null;
            selectionItem69.ID = 69;
            selectionItem69.Text = "69";
            selectionItem70.Description = null;
            selectionItem70.ID = 70;
            selectionItem70.Text = "70";
            selectionItem71.Description = null;
            selectionItem71.ID = 71;
            selectionItem71.Text = "71";
            selectionItem72.Description = null;
            selectionItem72.ID = 72;
            selectionItem72.Text = "72";
            selectionItem73.Description = null;
            selectionItem73.ID = 73;
            selectionItem73.Text = "73";
            selectionItem74.Description = null;
            selectionItem74.ID = 74;
            selectionItem74.Text = "74";
            selectionItem75.Description = null;
            selectionItem75.ID = 75;
            selectionItem75.Text = "75";
            selectionItem76.Description = null;
            selectionItem76.ID = 76;
            selectionItem76.Text = "76";
            selectionItem77.Description = null;
            selectionItem77.ID = 77;
            selectionItem77.Text = "77";
            selectionItem78.Description = null;
            selectionItem78.ID = 78;
            selectionItem78.Text = "78";
            selectionItem79.Description = null;
            selectionItem79.ID = 79;
            selectionItem79.Text = "79";
            selectionItem80.Description = null;
            selectionItem80.ID = 80;
            selectionItem80.Text = "80";
            selectionItem81.Description = null;
            selectionItem81.ID = 81;
            selectionItem81.Text = "81";
            selectionItem82.Description = null;
            selectionItem82.ID = 82;
            selectionItem82.Text = "82";
            selectionItem83.Description = null;
            selectionItem83.ID = 83;
            selectionItem83.Text = "83";
            selectionItem84.Description = null;
            selectionItem84.ID = 84;
            selectionItem84.Text = "84";
            selectionItem85.Description = null;
            selectionItem85.ID = 85;
            selectionItem85.Text = "85";
            selectionItem86.Description = null;
            selectionItem86.ID = 86;
            selectionItem86.Text = "86";
            selectionItem87.Description = null;
            selectionItem87.ID = 87;
            selectionItem87.Text = "87";
            selectionItem88.Description = null;
            selectionItem88.ID = 88;
            selectionItem88.Text = "88";
            selectionItem89.Description = null;
            selectionItem89.ID = 89;
            selectionItem89.Text = "89";
            selectionItem90.Description = null;
            selectionItem90.ID = 90;
            selectionItem90.Text = "90";
            selectionItem91.Description = null;
            selectionItem91.ID = 91;
            selectionItem91.Text = "91";
            selectionItem92.Description = null;
            selectionItem92.ID = 92;
            selectionItem92.Text = "92";
            selectionItem93.Description = null;
            selectionItem93.ID = 93;
            selectionItem93.Text = "93";
            selectionItem94.Description = null;
            selectionItem94.ID = 94;
            selectionItem94.Text = "94";
            selectionItem95.Description = null;
            selectionItem95.ID = 95;
            selectionItem95.Text = "95";
            selectionItem96.Description = null;
            selectionItem96.ID = 96;
            selectionItem96.Text = "96";
            selectionItem97.Description = null;
            selectionItem97.ID = 97;
            selectionItem97.Text = "97";
            selectionItem98.Description = null;
            selectionItem98.ID = 98;
            selectionItem98.Text = "98";
            selectionItem99.Description = null;
            selectionItem99.ID = 99;
            selectionItem99.Text = "99";
            selectionItem100.Description = null;
            selectionItem100.ID = 100;
            selectionItem100.Text = "100";
            this.uctSelectAdrs.SelectionItems = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem[] {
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
        selectionItem99,
        selectionItem100};
            this.uctSelectAdrs.SelectionMode = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionModes.Toggle;
            this.uctSelectAdrs.SelectionType = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionTypes.Standard;
            this.uctSelectAdrs.TabStop = false;
            this.uctSelectAdrs.OnItemSelecting += new System.EventHandler<ISTool.GUI.Forms.Controls.ItemSelectingEventArgs>(this.uctSelectAdrs_OnItemSelecting);
            this.uctSelectAdrs.OnItemDeselecting += new System.EventHandler<ISTool.GUI.Forms.Controls.ItemSelectingEventArgs>(this.uctSelectAdrs_OnItemDeselecting);
            // 
            // uctSelectCC
            // 
            resources.ApplyResources(this.uctSelectCC, "uctSelectCC");
            this.uctSelectCC.LabelSize = new System.Drawing.Size(31, 23);
            this.uctSelectCC.Name = "uctSelectCC";
            this.uctSelectCC.NoFrom = 1;
            this.uctSelectCC.NoTo = 4;
            selectionItem101.Description = null;
            selectionItem101.ID = 1;
            selectionItem101.Text = "1";
            selectionItem102.Description = null;
            selectionItem102.ID = 2;
            selectionItem102.Text = "2";
            selectionItem103.Description = null;
            selectionItem103.ID = 3;
            selectionItem103.Text = "3";
            selectionItem104.Description = null;
            selectionItem104.ID = 4;
            selectionItem104.Text = "4";
            this.uctSelectCC.SelectionItems = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem[] {
        selectionItem101,
        selectionItem102,
        selectionItem103,
        selectionItem104};
            this.uctSelectCC.SelectionMode = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionModes.Exchange;
            this.uctSelectCC.SelectionType = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionTypes.Standard;
            this.uctSelectCC.TabStop = false;
            // 
            // dlgSelConnectOutdoor
            // 
            this.AcceptButton = this.btnOK;
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.btnCancel;
            this.Controls.Add(this.uctSelectCC);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnOK);
            this.Controls.Add(this.uctSelectAdrs);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "dlgSelConnectOutdoor";
            this.ShowInTaskbar = false;
            this.Load += new System.EventHandler(this.dlgSelConnectOutdoor_Load);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private ISTool.GUI.Forms.Controls.uctSelectNo uctSelectAdrs;
        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.Button btnCancel;
        private ISTool.GUI.Forms.Controls.uctSelectNo uctSelectCC;
    }
}
