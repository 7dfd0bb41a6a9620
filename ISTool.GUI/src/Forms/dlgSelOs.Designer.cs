using System.Collections.Generic;
using ISTool.GUI.Forms.Controls;

namespace ISTool.GUI.Forms 
{
    /// <summary>
    /// os-setting dialog
    /// </summary>
    public class dlgSelOs : System.Windows.Forms.Form 
    {
        private System.ComponentModel.IContainer components;            // Required designer variable.
        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.Button btnCancel;
        private uctSelectNo uctSelNo;

        /// <summary>
        /// checker that decides whether an address can be selected
        /// </summary>
        public System.Func<int, bool> EnableAdrsChecker
        {
            set { uctSelNo.SetEnableChecker(value); }
        }
        
        /// <summary>
        /// os Addresses list property.
        /// </summary>
        public List<int> SelectedAdrs
        {
            get { return new List<int>(uctSelNo.GetSelected()); }
            set { uctSelNo.SetSelected( value ); }
        }
        
        /// <summary>
        /// Constructor
        /// </summary>
        public dlgSelOs() 
        {
            InitializeComponent();
        }
        
        /// <summary>
        /// on dialog loaded
        /// </summary>
        private void dlgSelOs_Load( object sender, System.EventArgs e)
        {
            this.ActiveControl = btnOK;
        }

        /// <summary>
        /// on decision button clicked.
        /// </summary>
        private void btnOK_Click(object sender, System.EventArgs e) 
        {
            this.DialogResult = System.Windows.Forms.DialogResult.OK;
        }

        /// <summary>
        /// on cancel button clicked.
        /// </summary>
        private void btnCancel_Click(object sender, System.EventArgs e) 
        {
            this.DialogResult = System.Windows.Forms.DialogResult.Cancel;
        }

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose( bool disposing )
        {
            if( disposing && components != null )
            {
                components.Dispose();
            }
            base.Dispose( disposing );
        }

        #region Windows Form Designer generated code
        
        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgSelOs));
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
            this.uctSelNo.SelectionItems = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem[] {
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 51, Text = "51" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 52, Text = "52" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 53, Text = "53" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 54, Text = "54" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 55, Text = "55" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 56, Text = "56" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 57, Text = "57" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 58, Text = "58" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 59, Text = "59" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 60, Text = "60" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 61, Text = "61" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 62, Text = "62" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 63, Text = "63" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 64, Text = "64" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 65, Text = "65" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 66, Text = "66" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 67, Text = "67" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 68, Text = "68" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 69, Text = "69" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 70, Text = "70" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 71, Text = "71" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 72, Text = "72" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 73, Text = "73" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 74, Text = "74" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 75, Text = "75" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 76, Text = "76" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 77, Text = "77" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 78, Text = "78" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 79, Text = "79" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 80, Text = "80" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 81, Text = "81" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 82, Text = "82" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 83, Text = "83" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 84, Text = "84" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 85, Text = "85" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 86, Text = "86" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 87, Text = "87" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 88, Text = "88" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 89, Text = "89" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 90, Text = "90" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 91, Text = "91" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 92, Text = "92" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 93, Text = "93" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 94, Text = "94" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 95, Text = "95" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 96, Text = "96" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 97, Text = "97" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 98, Text = "98" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 99, Text = "99" },
        new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem { Description = null, ID = 100, Text = "100" }};
            this.uctSelNo.SelectionMode = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionModes.Toggle;
            this.uctSelNo.SelectionType = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionTypes.Standard;
            this.uctSelNo.TabStop = false;
            // 
            // dlgSelOs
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
            this.Name = "dlgSelOs";
            this.ShowInTaskbar = false;
            this.Load += new System.EventHandler(this.dlgSelOs_Load);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion
    }
}
