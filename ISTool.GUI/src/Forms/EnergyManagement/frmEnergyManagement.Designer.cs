namespace ISTool.GUI.Forms.EnergyManagement
{
    partial class frmEnergyManagement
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
            components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmEnergyManagement));
            lblOutTemp = new System.Windows.Forms.Label();
            lblTimeSource = new System.Windows.Forms.Label();
            pnlTimeSource = new System.Windows.Forms.Panel();
            rdoSaveValue = new System.Windows.Forms.RadioButton();
            rdoThermoOn = new System.Windows.Forms.RadioButton();
            rdoFanOn = new System.Windows.Forms.RadioButton();
            lblAdrs = new System.Windows.Forms.Label();
            lblGrpName = new System.Windows.Forms.Label();
            lblMCp = new System.Windows.Forms.Label();
            flpEnergy = new ISTool.GUI.Forms.Controls.FlowLayoutPanel_DoubleBuffered(components);
            pnlTitle = new System.Windows.Forms.Panel();
            uctOutTempAdrs = new ISTool.GUI.Forms.Controls.uctOutTempAdrs();
            pnlContents.SuspendLayout();
            pnlTimeSource.SuspendLayout();
            pnlTitle.SuspendLayout();
            SuspendLayout();
            // 
            // pnlContents
            // 
            resources.ApplyResources(pnlContents, "pnlContents");
            pnlContents.Controls.Add(uctOutTempAdrs);
            pnlContents.Controls.Add(pnlTitle);
            pnlContents.Controls.Add(flpEnergy);
            pnlContents.Controls.Add(pnlTimeSource);
            pnlContents.Controls.Add(lblTimeSource);
            pnlContents.Controls.Add(lblOutTemp);
            // 
            // btnDecision
            // 
            resources.ApplyResources(btnDecision, "btnDecision");
            // 
            // btnReturn
            // 
            resources.ApplyResources(btnReturn, "btnReturn");
            // 
            // lblSetTitle
            // 
            resources.ApplyResources(lblSetTitle, "lblSetTitle");
            // 
            // btnAcquisition
            // 
            resources.ApplyResources(btnAcquisition, "btnAcquisition");
            // 
            // lblOutTemp
            // 
            resources.ApplyResources(lblOutTemp, "lblOutTemp");
            lblOutTemp.Name = "lblOutTemp";
            // 
            // lblTimeSource
            // 
            resources.ApplyResources(lblTimeSource, "lblTimeSource");
            lblTimeSource.Name = "lblTimeSource";
            // 
            // pnlTimeSource
            // 
            resources.ApplyResources(pnlTimeSource, "pnlTimeSource");
            pnlTimeSource.Controls.Add(rdoSaveValue);
            pnlTimeSource.Controls.Add(rdoThermoOn);
            pnlTimeSource.Controls.Add(rdoFanOn);
            pnlTimeSource.Name = "pnlTimeSource";
            // 
            // rdoSaveValue
            // 
            resources.ApplyResources(rdoSaveValue, "rdoSaveValue");
            rdoSaveValue.Name = "rdoSaveValue";
            rdoSaveValue.TabStop = true;
            rdoSaveValue.UseVisualStyleBackColor = true;
            // 
            // rdoThermoOn
            // 
            resources.ApplyResources(rdoThermoOn, "rdoThermoOn");
            rdoThermoOn.Name = "rdoThermoOn";
            rdoThermoOn.TabStop = true;
            rdoThermoOn.UseVisualStyleBackColor = true;
            // 
            // rdoFanOn
            // 
            resources.ApplyResources(rdoFanOn, "rdoFanOn");
            rdoFanOn.Name = "rdoFanOn";
            rdoFanOn.TabStop = true;
            rdoFanOn.UseVisualStyleBackColor = true;
            // 
            // lblAdrs
            // 
            resources.ApplyResources(lblAdrs, "lblAdrs");
            lblAdrs.Name = "lblAdrs";
            // 
            // lblGrpName
            // 
            resources.ApplyResources(lblGrpName, "lblGrpName");
            lblGrpName.Name = "lblGrpName";
            // 
            // lblMCp
            // 
            resources.ApplyResources(lblMCp, "lblMCp");
            lblMCp.Name = "lblMCp";
            // 
            // flpEnergy
            // 
            resources.ApplyResources(flpEnergy, "flpEnergy");
            flpEnergy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            flpEnergy.Name = "flpEnergy";
            // 
            // pnlTitle
            // 
            resources.ApplyResources(pnlTitle, "pnlTitle");
            pnlTitle.Controls.Add(lblAdrs);
            pnlTitle.Controls.Add(lblGrpName);
            pnlTitle.Controls.Add(lblMCp);
            pnlTitle.Name = "pnlTitle";
            // 
            // uctOutTempAdrs
            // 
            resources.ApplyResources(uctOutTempAdrs, "uctOutTempAdrs");
            uctOutTempAdrs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            uctOutTempAdrs.FormattingEnabled = true;
            uctOutTempAdrs.Name = "uctOutTempAdrs";
            // 
            // frmEnergyManagement
            // 
            resources.ApplyResources(this, "$this");
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            Name = "frmEnergyManagement";
            pnlContents.ResumeLayout(false);
            pnlContents.PerformLayout();
            pnlTimeSource.ResumeLayout(false);
            pnlTimeSource.PerformLayout();
            pnlTitle.ResumeLayout(false);
            ResumeLayout(false);
        }

        #endregion

        private System.Windows.Forms.Label lblOutTemp;
        private System.Windows.Forms.Panel pnlTimeSource;
        private System.Windows.Forms.RadioButton rdoFanOn;
        private System.Windows.Forms.Label lblTimeSource;
        private System.Windows.Forms.RadioButton rdoSaveValue;
        private System.Windows.Forms.RadioButton rdoThermoOn;
        private System.Windows.Forms.Label lblMCp;
        private System.Windows.Forms.Label lblGrpName;
        private System.Windows.Forms.Label lblAdrs;
        private ISTool.GUI.Forms.Controls.FlowLayoutPanel_DoubleBuffered flpEnergy;
        private System.Windows.Forms.Panel pnlTitle;
        private ISTool.GUI.Forms.Controls.uctOutTempAdrs uctOutTempAdrs;
    }
}
