namespace ISTool.GUI.Forms {
	partial class dlgSelPu {
		/// <summary>
		/// 必要なデザイナー変数です。
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
		protected override void Dispose(bool disposing) {
			if (disposing && (components != null)) {
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Windows フォーム デザイナーで生成されたコード

		/// <summary>
		/// デザイナー サポートに必要なメソッドです。このメソッドの内容を
		/// コード エディターで変更しないでください。
		/// </summary>
		private void InitializeComponent() {
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgSelPu));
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
			this.btnOK = new System.Windows.Forms.Button();
			this.btnCancel = new System.Windows.Forms.Button();
			this.uctSelNo = new ISTool.GUI.Forms.Controls.uctSelectNo();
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
			// dlgSelPu
			// 
			this.AcceptButton = this.btnOK;
			resources.ApplyResources(this, "$this");
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.CancelButton = this.btnCancel;
			this.Controls.Add(this.uctSelNo);
			this.Controls.Add(this.btnCancel);
			this.Controls.Add(this.btnOK);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "dlgSelPu";
			this.ShowInTaskbar = false;
			this.Load += new System.EventHandler(this.dlgSelPu_Load);
			this.ResumeLayout(false);
			this.PerformLayout();

		}

		#endregion
		private System.Windows.Forms.Button btnOK;
		private System.Windows.Forms.Button btnCancel;
		private Controls.uctSelectNo uctSelNo;
	}
}
