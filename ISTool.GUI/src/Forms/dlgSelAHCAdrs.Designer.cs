namespace ISTool.GUI.Forms
{
    partial class dlgSelAHCAdrs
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgSelAHCAdrs));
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
            this.uctSelNo.NoFrom = 201;
            this.uctSelNo.NoTo = 250;
            selectionItem1.Description = null;
            selectionItem1.ID = 201;
            selectionItem1.Text = "201";
            selectionItem2.Description = null;
            selectionItem2.ID = 202;
            selectionItem2.Text = "202";
            selectionItem3.Description = null;
            selectionItem3.ID = 203;
            selectionItem3.Text = "203";
            selectionItem4.Description = null;
            selectionItem4.ID = 204;
            selectionItem4.Text = "204";
            selectionItem5.Description = null;
            selectionItem5.ID = 205;
            selectionItem5.Text = "205";
            selectionItem6.Description = null;
            selectionItem6.ID = 206;
            selectionItem6.Text = "206";
            selectionItem7.Description = null;
            selectionItem7.ID = 207;
            selectionItem7.Text = "207";
            selectionItem8.Description = null;
            selectionItem8.ID = 208;
            selectionItem8.Text = "208";
            selectionItem9.Description = null;
            selectionItem9.ID = 209;
            selectionItem9.Text = "209";
            selectionItem10.Description = null;
            selectionItem10.ID = 210;
            selectionItem10.Text = "210";
            selectionItem11.Description = null;
            selectionItem11.ID = 211;
            selectionItem11.Text = "211";
            selectionItem12.Description = null;
            selectionItem12.ID = 212;
            selectionItem12.Text = "212";
            selectionItem13.Description = null;
            selectionItem13.ID = 213;
            selectionItem13.Text = "213";
            selectionItem14.Description = null;
            selectionItem14.ID = 214;
            selectionItem14.Text = "214";
            selectionItem15.Description = null;
            selectionItem15.ID = 215;
            selectionItem15.Text = "215";
            selectionItem16.Description = null;
            selectionItem16.ID = 216;
            selectionItem16.Text = "216";
            selectionItem17.Description = null;
            selectionItem17.ID = 217;
            selectionItem17.Text = "217";
            selectionItem18.Description = null;
            selectionItem18.ID = 218;
            selectionItem18.Text = "218";
            selectionItem19.Description = null;
            selectionItem19.ID = 219;
            selectionItem19.Text = "219";
            selectionItem20.Description = null;
            selectionItem20.ID = 220;
            selectionItem20.Text = "220";
            selectionItem21.Description = null;
            selectionItem21.ID = 221;
            selectionItem21.Text = "221";
            selectionItem22.Description = null;
            selectionItem22.ID = 222;
            selectionItem22.Text = "222";
            selectionItem23.Description = null;
            selectionItem23.ID = 223;
            selectionItem23.Text = "223";
            selectionItem24.Description = null;
            selectionItem24.ID = 224;
            selectionItem24.Text = "224";
            selectionItem25.Description = null;
            selectionItem25.ID = 225;
            selectionItem25.Text = "225";
            selectionItem26.Description = null;
            selectionItem26.ID = 226;
            selectionItem26.Text = "226";
            selectionItem27.Description = null;
            selectionItem27.ID = 227;
            selectionItem27.Text = "227";
            selectionItem28.Description = null;
            selectionItem28.ID = 228;
            selectionItem28.Text = "228";
            selectionItem29.Description = null;
            selectionItem29.ID = 229;
            selectionItem29.Text = "229";
            selectionItem30.Description = null;
            selectionItem30.ID = 230;
            selectionItem30.Text = "230";
            selectionItem31.Description = null;
            selectionItem31.ID = 231;
            selectionItem31.Text = "231";
            selectionItem32.Description = null;
            selectionItem32.ID = 232;
            selectionItem32.Text = "232";
            selectionItem33.Description = null;
            selectionItem33.ID = 233;
            selectionItem33.Text = "233";
            selectionItem34.Description = null;
            selectionItem34.ID = 234;
            selectionItem34.Text = "234";
            selectionItem35.Description = null;
            selectionItem35.ID = 235;
            selectionItem35.Text = "235";
            selectionItem36.Description = null;
            selectionItem36.ID = 236;
            selectionItem36.Text = "236";
            selectionItem37.Description = null;
            selectionItem37.ID = 237;
            selectionItem37.Text = "237";
            selectionItem38.Description = null;
            selectionItem38.ID = 238;
            selectionItem38.Text = "238";
            selectionItem39.Description = null;
            selectionItem39.ID = 239;
            selectionItem39.Text = "239";
            selectionItem40.Description = null;
            selectionItem40.ID = 240;
            selectionItem40.Text = "240";
            selectionItem41.Description = null;
            selectionItem41.ID = 241;
            selectionItem41.Text = "241";
            selectionItem42.Description = null;
            selectionItem42.ID = 242;
            selectionItem42.Text = "242";
            selectionItem43.Description = null;
            selectionItem43.ID = 243;
            selectionItem43.Text = "243";
            selectionItem44.Description = null;
            selectionItem44.ID = 244;
            selectionItem44.Text = "244";
            selectionItem45.Description = null;
            selectionItem45.ID = 245;
            selectionItem45.Text = "245";
            selectionItem46.Description = null;
            selectionItem46.ID = 246;
            selectionItem46.Text = "246";
            selectionItem47.Description = null;
            selectionItem47.ID = 247;
            selectionItem47.Text = "247";
            selectionItem48.Description = null;
            selectionItem48.ID = 248;
            selectionItem48.Text = "248";
            selectionItem49.Description = null;
            selectionItem49.ID = 249;
            selectionItem49.Text = "249";
            selectionItem50.Description = null;
            selectionItem50.ID = 250;
            selectionItem50.Text = "250";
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
            // dlgSelAHCAdrs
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
            this.Name = "dlgSelAHCAdrs";
            this.ShowInTaskbar = false;
            this.Load += new System.EventHandler(this.dlgSelAHCAdrs_Load);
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
