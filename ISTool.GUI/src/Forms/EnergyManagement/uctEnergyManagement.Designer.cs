namespace ISTool.GUI.Forms.EnergyManagement
{
    partial class uctEnergyManagement
    {
        /// <summary> Required designer variable. </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>Clean up any resources being used.</summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null)) {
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(uctEnergyManagement));
            pnlEMS = new System.Windows.Forms.Panel();
            SuspendLayout();
            // 
            // pnlEMS
            // 
            pnlEMS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            resources.ApplyResources(pnlEMS, "pnlEMS");
            pnlEMS.Name = "pnlEMS";
            pnlEMS.MouseClick += pnlEMS_MouseClick;
            // 
            // uctEnergyManagement
            // 
            resources.ApplyResources(this, "$this");
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            BackColor = System.Drawing.Color.White;
            Controls.Add(pnlEMS);
            Name = "uctEnergyManagement";
            ResumeLayout(false);
        }

        #endregion

        /// <summary>メインパネル</summary>
        private System.Windows.Forms.Panel pnlEMS;
    }
}
