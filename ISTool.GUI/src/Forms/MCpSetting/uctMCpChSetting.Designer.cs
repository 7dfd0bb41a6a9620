namespace ISTool.GUI.Forms.MCpSetting
{
    partial class uctMCpChSetting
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
            this.lblCh = new System.Windows.Forms.Label();
            this.cbxPulseUnit = new System.Windows.Forms.ComboBox();
            this.tbxPulseValue = new ISTool.GUI.Forms.Controls.NumericTextBox();
            this.tbxName = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.SuspendLayout();
            // 
            // lblCh
            // 
            this.lblCh.AutoSize = true;
            this.lblCh.Location = new System.Drawing.Point(13, 14);
            this.lblCh.Name = "lblCh";
            this.lblCh.Size = new System.Drawing.Size(19, 12);
            this.lblCh.TabIndex = 0;
            this.lblCh.Text = "Ch";
            // 
            // cbxPulseUnit
            // 
            this.cbxPulseUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cbxPulseUnit.FormattingEnabled = true;
            this.cbxPulseUnit.Location = new System.Drawing.Point(610, 10);
            this.cbxPulseUnit.Name = "cbxPulseUnit";
            this.cbxPulseUnit.Size = new System.Drawing.Size(121, 20);
            this.cbxPulseUnit.TabIndex = 3;
            this.cbxPulseUnit.TabStop = false;
            // 
            // tbxPulseValue
            // 
            this.tbxPulseValue.AllowMinus = true;
            this.tbxPulseValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.tbxPulseValue.Decimals = 2;
            this.tbxPulseValue.Disits = 3;
            this.tbxPulseValue.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.tbxPulseValue.Location = new System.Drawing.Point(441, 11);
            this.tbxPulseValue.Name = "tbxPulseValue";
            this.tbxPulseValue.Size = new System.Drawing.Size(163, 19);
            this.tbxPulseValue.TabIndex = 2;
            this.tbxPulseValue.TabStop = false;
            this.tbxPulseValue.Value = null;
            // 
            // tbxName
            // 
            this.tbxName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.tbxName.InputFormat = "^[^<>&\"']*$";
            this.tbxName.Location = new System.Drawing.Point(76, 11);
            this.tbxName.MaxLength = 20;
            this.tbxName.Name = "tbxName";
            this.tbxName.Size = new System.Drawing.Size(344, 19);
            this.tbxName.TabIndex = 1;
            this.tbxName.TabStop = false;
            // 
            // uctMCpChSetting
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.White;
            this.Controls.Add(this.cbxPulseUnit);
            this.Controls.Add(this.tbxPulseValue);
            this.Controls.Add(this.tbxName);
            this.Controls.Add(this.lblCh);
            this.Margin = new System.Windows.Forms.Padding(0);
            this.Name = "uctMCpChSetting";
            this.Size = new System.Drawing.Size(750, 40);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.Label lblCh;
        private ISTool.GUI.Forms.Controls.FormatTextBox tbxName;
        private ISTool.GUI.Forms.Controls.NumericTextBox tbxPulseValue;
        private System.Windows.Forms.ComboBox cbxPulseUnit;
    }
}
