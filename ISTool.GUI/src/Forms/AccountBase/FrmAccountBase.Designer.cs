namespace ISTool.GUI.Forms.AccountBase
{
    partial class frmAccountBase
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

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmAccountBase));
            this.lblModeList = new System.Windows.Forms.Label();
            this.pnlIcStandbyMode = new System.Windows.Forms.Panel();
            this.rdoIcStandbyOff = new System.Windows.Forms.RadioButton();
            this.rdoIcStandbyOn = new System.Windows.Forms.RadioButton();
            this.lblIcStandbyMode = new System.Windows.Forms.Label();
            this.pnlIcMode = new System.Windows.Forms.Panel();
            this.rdoIcOff = new System.Windows.Forms.RadioButton();
            this.rdoIcOn = new System.Windows.Forms.RadioButton();
            this.lblIcMode = new System.Windows.Forms.Label();
            this.pnlOcStandbyMode = new System.Windows.Forms.Panel();
            this.rdoOcStandbyOff = new System.Windows.Forms.RadioButton();
            this.rdoOcStandbyOn = new System.Windows.Forms.RadioButton();
            this.lblOcStandbyMode = new System.Windows.Forms.Label();
            this.pnlOcMode = new System.Windows.Forms.Panel();
            this.rdoSaveValue = new System.Windows.Forms.RadioButton();
            this.rdoThermoOn = new System.Windows.Forms.RadioButton();
            this.rdoFanOn = new System.Windows.Forms.RadioButton();
            this.lblOcMode = new System.Windows.Forms.Label();
            this.pnlACtrlPowerType = new System.Windows.Forms.Panel();
            this.rdoSeparate = new System.Windows.Forms.RadioButton();
            this.rdoSame = new System.Windows.Forms.RadioButton();
            this.lblACtrlPowerType = new System.Windows.Forms.Label();
            this.pnlMeterConnection = new System.Windows.Forms.Panel();
            this.rdoNotUse = new System.Windows.Forms.RadioButton();
            this.rdoUse = new System.Windows.Forms.RadioButton();
            this.lblMeterConnection = new System.Windows.Forms.Label();
            this.lblMeterWarning = new System.Windows.Forms.Label();
            this.lblMeterWarningCount2 = new System.Windows.Forms.Label();
            this.cbxMeterWarningCount = new System.Windows.Forms.ComboBox();
            this.lblMeterWarningCount1 = new System.Windows.Forms.Label();
            this.pnlMeterWarningCount = new System.Windows.Forms.FlowLayoutPanel();
            this.rdoMeterWarningOn = new System.Windows.Forms.RadioButton();
            this.rdoMeterWarningOff = new System.Windows.Forms.RadioButton();
            this.pnlMeterWarning = new System.Windows.Forms.FlowLayoutPanel();
            this.pnlContents.SuspendLayout();
            this.pnlIcStandbyMode.SuspendLayout();
            this.pnlIcMode.SuspendLayout();
            this.pnlOcStandbyMode.SuspendLayout();
            this.pnlOcMode.SuspendLayout();
            this.pnlACtrlPowerType.SuspendLayout();
            this.pnlMeterConnection.SuspendLayout();
            this.pnlMeterWarningCount.SuspendLayout();
            this.pnlMeterWarning.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlContents
            // 
            resources.ApplyResources(this.pnlContents, "pnlContents");
            this.pnlContents.Controls.Add(this.pnlMeterWarning);
            this.pnlContents.Controls.Add(this.lblMeterWarning);
            this.pnlContents.Controls.Add(this.lblModeList);
            this.pnlContents.Controls.Add(this.pnlIcStandbyMode);
            this.pnlContents.Controls.Add(this.lblIcStandbyMode);
            this.pnlContents.Controls.Add(this.pnlIcMode);
            this.pnlContents.Controls.Add(this.lblIcMode);
            this.pnlContents.Controls.Add(this.pnlOcStandbyMode);
            this.pnlContents.Controls.Add(this.lblOcStandbyMode);
            this.pnlContents.Controls.Add(this.pnlOcMode);
            this.pnlContents.Controls.Add(this.lblOcMode);
            this.pnlContents.Controls.Add(this.pnlACtrlPowerType);
            this.pnlContents.Controls.Add(this.lblACtrlPowerType);
            this.pnlContents.Controls.Add(this.pnlMeterConnection);
            this.pnlContents.Controls.Add(this.lblMeterConnection);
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
            // lblModeList
            // 
            resources.ApplyResources(this.lblModeList, "lblModeList");
            this.lblModeList.Name = "lblModeList";
            // 
            // pnlIcStandbyMode
            // 
            resources.ApplyResources(this.pnlIcStandbyMode, "pnlIcStandbyMode");
            this.pnlIcStandbyMode.Controls.Add(this.rdoIcStandbyOff);
            this.pnlIcStandbyMode.Controls.Add(this.rdoIcStandbyOn);
            this.pnlIcStandbyMode.Name = "pnlIcStandbyMode";
            // 
            // rdoIcStandbyOff
            // 
            resources.ApplyResources(this.rdoIcStandbyOff, "rdoIcStandbyOff");
            this.rdoIcStandbyOff.Name = "rdoIcStandbyOff";
            this.rdoIcStandbyOff.UseVisualStyleBackColor = true;
            this.rdoIcStandbyOff.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
            // 
            // rdoIcStandbyOn
            // 
            resources.ApplyResources(this.rdoIcStandbyOn, "rdoIcStandbyOn");
            this.rdoIcStandbyOn.Name = "rdoIcStandbyOn";
            this.rdoIcStandbyOn.UseVisualStyleBackColor = true;
            this.rdoIcStandbyOn.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
            // 
            // lblIcStandbyMode
            // 
            resources.ApplyResources(this.lblIcStandbyMode, "lblIcStandbyMode");
            this.lblIcStandbyMode.Name = "lblIcStandbyMode";
            // 
            // pnlIcMode
            // 
            resources.ApplyResources(this.pnlIcMode, "pnlIcMode");
            this.pnlIcMode.Controls.Add(this.rdoIcOff);
            this.pnlIcMode.Controls.Add(this.rdoIcOn);
            this.pnlIcMode.Name = "pnlIcMode";
            // 
            // rdoIcOff
            // 
            resources.ApplyResources(this.rdoIcOff, "rdoIcOff");
            this.rdoIcOff.Name = "rdoIcOff";
            this.rdoIcOff.UseVisualStyleBackColor = true;
            this.rdoIcOff.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
            // 
            // rdoIcOn
            // 
            resources.ApplyResources(this.rdoIcOn, "rdoIcOn");
            this.rdoIcOn.Name = "rdoIcOn";
            this.rdoIcOn.UseVisualStyleBackColor = true;
            this.rdoIcOn.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
            // 
            // lblIcMode
            // 
            resources.ApplyResources(this.lblIcMode, "lblIcMode");
            this.lblIcMode.Name = "lblIcMode";
            // 
            // pnlOcStandbyMode
            // 
            resources.ApplyResources(this.pnlOcStandbyMode, "pnlOcStandbyMode");
            this.pnlOcStandbyMode.Controls.Add(this.rdoOcStandbyOff);
            this.pnlOcStandbyMode.Controls.Add(this.rdoOcStandbyOn);
            this.pnlOcStandbyMode.Name = "pnlOcStandbyMode";
            // 
            // rdoOcStandbyOff
            // 
            resources.ApplyResources(this.rdoOcStandbyOff, "rdoOcStandbyOff");
            this.rdoOcStandbyOff.Name = "rdoOcStandbyOff";
            this.rdoOcStandbyOff.UseVisualStyleBackColor = true;
            this.rdoOcStandbyOff.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
            // 
            // rdoOcStandbyOn
            // 
            resources.ApplyResources(this.rdoOcStandbyOn, "rdoOcStandbyOn");
            this.rdoOcStandbyOn.Name = "rdoOcStandbyOn";
            this.rdoOcStandbyOn.UseVisualStyleBackColor = true;
            this.rdoOcStandbyOn.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
            // 
            // lblOcStandbyMode
            // 
            resources.ApplyResources(this.lblOcStandbyMode, "lblOcStandbyMode");
            this.lblOcStandbyMode.Name = "lblOcStandbyMode";
            // 
            // pnlOcMode
            // 
            resources.ApplyResources(this.pnlOcMode, "pnlOcMode");
            this.pnlOcMode.Controls.Add(this.rdoSaveValue);
            this.pnlOcMode.Controls.Add(this.rdoThermoOn);
            this.pnlOcMode.Controls.Add(this.rdoFanOn);
            this.pnlOcMode.Name = "pnlOcMode";
            // 
            // rdoSaveValue
            // 
            resources.ApplyResources(this.rdoSaveValue, "rdoSaveValue");
            this.rdoSaveValue.Name = "rdoSaveValue";
            this.rdoSaveValue.UseVisualStyleBackColor = true;
            this.rdoSaveValue.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
            // 
            // rdoThermoOn
            // 
            resources.ApplyResources(this.rdoThermoOn, "rdoThermoOn");
            this.rdoThermoOn.Name = "rdoThermoOn";
            this.rdoThermoOn.UseVisualStyleBackColor = true;
            this.rdoThermoOn.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
            // 
            // rdoFanOn
            // 
            resources.ApplyResources(this.rdoFanOn, "rdoFanOn");
            this.rdoFanOn.Name = "rdoFanOn";
            this.rdoFanOn.UseVisualStyleBackColor = true;
            this.rdoFanOn.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
            // 
            // lblOcMode
            // 
            resources.ApplyResources(this.lblOcMode, "lblOcMode");
            this.lblOcMode.Name = "lblOcMode";
            // 
            // pnlACtrlPowerType
            // 
            resources.ApplyResources(this.pnlACtrlPowerType, "pnlACtrlPowerType");
            this.pnlACtrlPowerType.Controls.Add(this.rdoSeparate);
            this.pnlACtrlPowerType.Controls.Add(this.rdoSame);
            this.pnlACtrlPowerType.Name = "pnlACtrlPowerType";
            // 
            // rdoSeparate
            // 
            resources.ApplyResources(this.rdoSeparate, "rdoSeparate");
            this.rdoSeparate.Name = "rdoSeparate";
            this.rdoSeparate.UseVisualStyleBackColor = true;
            this.rdoSeparate.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
            // 
            // rdoSame
            // 
            resources.ApplyResources(this.rdoSame, "rdoSame");
            this.rdoSame.Name = "rdoSame";
            this.rdoSame.UseVisualStyleBackColor = true;
            this.rdoSame.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
            // 
            // lblACtrlPowerType
            // 
            resources.ApplyResources(this.lblACtrlPowerType, "lblACtrlPowerType");
            this.lblACtrlPowerType.Name = "lblACtrlPowerType";
            // 
            // pnlMeterConnection
            // 
            resources.ApplyResources(this.pnlMeterConnection, "pnlMeterConnection");
            this.pnlMeterConnection.Controls.Add(this.rdoNotUse);
            this.pnlMeterConnection.Controls.Add(this.rdoUse);
            this.pnlMeterConnection.Name = "pnlMeterConnection";
            // 
            // rdoNotUse
            // 
            resources.ApplyResources(this.rdoNotUse, "rdoNotUse");
            this.rdoNotUse.Name = "rdoNotUse";
            this.rdoNotUse.UseVisualStyleBackColor = true;
            this.rdoNotUse.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
            // 
            // rdoUse
            // 
            resources.ApplyResources(this.rdoUse, "rdoUse");
            this.rdoUse.Name = "rdoUse";
            this.rdoUse.UseVisualStyleBackColor = true;
            this.rdoUse.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
            // 
            // lblMeterConnection
            // 
            resources.ApplyResources(this.lblMeterConnection, "lblMeterConnection");
            this.lblMeterConnection.Name = "lblMeterConnection";
            // 
            // lblMeterWarning
            // 
            resources.ApplyResources(this.lblMeterWarning, "lblMeterWarning");
            this.lblMeterWarning.Name = "lblMeterWarning";
            // 
            // lblMeterWarningCount2
            // 
            resources.ApplyResources(this.lblMeterWarningCount2, "lblMeterWarningCount2");
            this.lblMeterWarningCount2.Name = "lblMeterWarningCount2";
            // 
            // cbxMeterWarningCount
            // 
            resources.ApplyResources(this.cbxMeterWarningCount, "cbxMeterWarningCount");
            this.cbxMeterWarningCount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cbxMeterWarningCount.FormattingEnabled = true;
            this.cbxMeterWarningCount.Name = "cbxMeterWarningCount";
            this.cbxMeterWarningCount.TabStop = false;
            // 
            // lblMeterWarningCount1
            // 
            resources.ApplyResources(this.lblMeterWarningCount1, "lblMeterWarningCount1");
            this.lblMeterWarningCount1.Name = "lblMeterWarningCount1";
            // 
            // pnlMeterWarningCount
            // 
            resources.ApplyResources(this.pnlMeterWarningCount, "pnlMeterWarningCount");
            this.pnlMeterWarningCount.Controls.Add(this.lblMeterWarningCount1);
            this.pnlMeterWarningCount.Controls.Add(this.cbxMeterWarningCount);
            this.pnlMeterWarningCount.Controls.Add(this.lblMeterWarningCount2);
            this.pnlMeterWarningCount.Name = "pnlMeterWarningCount";
            // 
            // rdoMeterWarningOn
            // 
            resources.ApplyResources(this.rdoMeterWarningOn, "rdoMeterWarningOn");
            this.rdoMeterWarningOn.Name = "rdoMeterWarningOn";
            this.rdoMeterWarningOn.UseVisualStyleBackColor = true;
            this.rdoMeterWarningOn.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
            // 
            // rdoMeterWarningOff
            // 
            resources.ApplyResources(this.rdoMeterWarningOff, "rdoMeterWarningOff");
            this.rdoMeterWarningOff.Name = "rdoMeterWarningOff";
            this.rdoMeterWarningOff.TabStop = true;
            this.rdoMeterWarningOff.UseVisualStyleBackColor = true;
            this.rdoMeterWarningOff.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
            // 
            // pnlMeterWarning
            // 
            resources.ApplyResources(this.pnlMeterWarning, "pnlMeterWarning");
            this.pnlMeterWarning.Controls.Add(this.rdoMeterWarningOn);
            this.pnlMeterWarning.Controls.Add(this.pnlMeterWarningCount);
            this.pnlMeterWarning.Controls.Add(this.rdoMeterWarningOff);
            this.pnlMeterWarning.Name = "pnlMeterWarning";
            // 
            // frmAccountBase
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Name = "frmAccountBase";
            this.pnlContents.ResumeLayout(false);
            this.pnlContents.PerformLayout();
            this.pnlIcStandbyMode.ResumeLayout(false);
            this.pnlIcStandbyMode.PerformLayout();
            this.pnlIcMode.ResumeLayout(false);
            this.pnlIcMode.PerformLayout();
            this.pnlOcStandbyMode.ResumeLayout(false);
            this.pnlOcStandbyMode.PerformLayout();
            this.pnlOcMode.ResumeLayout(false);
            this.pnlOcMode.PerformLayout();
            this.pnlACtrlPowerType.ResumeLayout(false);
            this.pnlACtrlPowerType.PerformLayout();
            this.pnlMeterConnection.ResumeLayout(false);
            this.pnlMeterConnection.PerformLayout();
            this.pnlMeterWarningCount.ResumeLayout(false);
            this.pnlMeterWarningCount.PerformLayout();
            this.pnlMeterWarning.ResumeLayout(false);
            this.pnlMeterWarning.PerformLayout();
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.Label lblModeList;
        private System.Windows.Forms.Panel pnlIcStandbyMode;
        private System.Windows.Forms.RadioButton rdoIcStandbyOff;
        private System.Windows.Forms.RadioButton rdoIcStandbyOn;
        private System.Windows.Forms.Label lblIcStandbyMode;
        private System.Windows.Forms.Panel pnlIcMode;
        private System.Windows.Forms.RadioButton rdoIcOff;
        private System.Windows.Forms.RadioButton rdoIcOn;
        private System.Windows.Forms.Label lblIcMode;
        private System.Windows.Forms.Panel pnlOcStandbyMode;
        private System.Windows.Forms.RadioButton rdoOcStandbyOff;
        private System.Windows.Forms.RadioButton rdoOcStandbyOn;
        private System.Windows.Forms.Label lblOcStandbyMode;
        private System.Windows.Forms.Panel pnlOcMode;
        private System.Windows.Forms.RadioButton rdoFanOn;
        private System.Windows.Forms.RadioButton rdoThermoOn;
        private System.Windows.Forms.RadioButton rdoSaveValue;
        private System.Windows.Forms.Label lblOcMode;
        private System.Windows.Forms.Panel pnlACtrlPowerType;
        private System.Windows.Forms.RadioButton rdoSeparate;
        private System.Windows.Forms.RadioButton rdoSame;
        private System.Windows.Forms.Label lblACtrlPowerType;
        private System.Windows.Forms.Panel pnlMeterConnection;
        private System.Windows.Forms.RadioButton rdoNotUse;
        private System.Windows.Forms.RadioButton rdoUse;
        private System.Windows.Forms.Label lblMeterConnection;
        private System.Windows.Forms.Label lblMeterWarning;
        private System.Windows.Forms.Label lblMeterWarningCount1;
        private System.Windows.Forms.Label lblMeterWarningCount2;
        private System.Windows.Forms.ComboBox cbxMeterWarningCount;
        private System.Windows.Forms.FlowLayoutPanel pnlMeterWarning;
        private System.Windows.Forms.RadioButton rdoMeterWarningOn;
        private System.Windows.Forms.FlowLayoutPanel pnlMeterWarningCount;
        private System.Windows.Forms.RadioButton rdoMeterWarningOff;
    }
}
