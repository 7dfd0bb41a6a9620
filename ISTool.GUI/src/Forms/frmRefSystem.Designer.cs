using ISTool.GUI.Forms.Controls;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// control-unit-setting form
    /// </summary>
    public partial class frmRefSystem : uctBase
    {
        /// <summary>
        /// form data
        /// </summary>
        private FormData.RefSystemData formData = null;
        
        /// <summary>
        /// set-oc dialog
        /// </summary>
        private dlgSelOc selOcDlg = null;

        /// <summary>
        /// set-os dialog
        /// </summary>
        private dlgSelOs selOsDlg = null;

        /// <summary>
        /// set-ss dialog
        /// </summary>
        private dlgSelIc selIcDlg = null;
                        
        /// <summary>
        /// set-pu dialog
        /// </summary>
        private dlgSelPu selPuDlg = null;

        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components;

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

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmRefSystem));
            this.flpRefSystem = new ISTool.GUI.Forms.Controls.FlowLayoutPanel_DoubleBuffered(this.components);
            this.lblOs = new System.Windows.Forms.Label();
            this.lblOc = new System.Windows.Forms.Label();
            this.lblIc = new System.Windows.Forms.Label();
            this.lblPu = new System.Windows.Forms.Label();
            this.pnlContents.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlContents
            // 
            resources.ApplyResources(this.pnlContents, "pnlContents");
            this.pnlContents.Controls.Add(this.lblPu);
            this.pnlContents.Controls.Add(this.lblIc);
            this.pnlContents.Controls.Add(this.lblOs);
            this.pnlContents.Controls.Add(this.flpRefSystem);
            this.pnlContents.Controls.Add(this.lblOc);
            // 
            // btnDecision
            // 
            resources.ApplyResources(this.btnDecision, "btnDecision");
            // 
            // btnReturn
            // 
            resources.ApplyResources(this.btnReturn, "btnReturn");
            // 
            // lblSetTitle
            // 
            resources.ApplyResources(this.lblSetTitle, "lblSetTitle");
            // 
            // btnAcquisition
            // 
            resources.ApplyResources(this.btnAcquisition, "btnAcquisition");
            // 
            // flpRefSystem
            // 
            resources.ApplyResources(this.flpRefSystem, "flpRefSystem");
            this.flpRefSystem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.flpRefSystem.Name = "flpRefSystem";
            // 
            // lblOs
            // 
            resources.ApplyResources(this.lblOs, "lblOs");
            this.lblOs.Name = "lblOs";
            // 
            // lblOc
            // 
            resources.ApplyResources(this.lblOc, "lblOc");
            this.lblOc.Name = "lblOc";
            // 
            // lblIc
            // 
            resources.ApplyResources(this.lblIc, "lblIc");
            this.lblIc.Name = "lblIc";
            // 
            // lblPu
            // 
            resources.ApplyResources(this.lblPu, "lblPu");
            this.lblPu.Name = "lblPu";
            // 
            // frmRefSystem
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Name = "frmRefSystem";
            this.pnlContents.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private FlowLayoutPanel_DoubleBuffered flpRefSystem;
        private System.Windows.Forms.Label lblOs;
        private System.Windows.Forms.Label lblOc;
        private System.Windows.Forms.Label lblIc;
        private System.Windows.Forms.Label lblPu;
    }
}
