using ISTool.GUI.Forms.Controls;
using System.Windows.Forms;

namespace ISTool.GUI.Forms
{
    partial class dlgSetNetwork
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgSetNetwork));
            btnClose = new Button();
            btnSetting = new Button();
            lblResult = new Label();
            btnGet = new Button();
            grbNetwork1 = new GroupBox();
            lblMACAddress1 = new Label();
            lblMACAddress1Title = new Label();
            txtGateway1 = new FormatTextBox();
            lblGateway1 = new Label();
            txtSubnetMask1 = new FormatTextBox();
            lblSubnetMask1 = new Label();
            txtIPAddress1 = new FormatTextBox();
            lblIPAddress1 = new Label();
            grbNetwork2 = new GroupBox();
            lblMACAddress2 = new Label();
            lblMACAddress2Title = new Label();
            txtSubnetMask2 = new FormatTextBox();
            lblSubnetMask2 = new Label();
            txtIPAddress2 = new FormatTextBox();
            lblIPAddress2 = new Label();
            grbNetwork1.SuspendLayout();
            grbNetwork2.SuspendLayout();
            SuspendLayout();
            // 
            // btnClose
            // 
            resources.ApplyResources(btnClose, "btnClose");
            btnClose.DialogResult = DialogResult.Cancel;
            btnClose.Name = "btnClose";
            btnClose.UseVisualStyleBackColor = true;
            btnClose.Click += new System.EventHandler(btnClose_Click);
            // 
            // btnSetting
            // 
            resources.ApplyResources(btnSetting, "btnSetting");
            btnSetting.Name = "btnSetting";
            btnSetting.UseVisualStyleBackColor = true;
            btnSetting.Click += new System.EventHandler(btnSetting_Click);
            // 
            // lblResult
            // 
            resources.ApplyResources(lblResult, "lblResult");
            lblResult.Name = "lblResult";
            // 
            // btnGet
            // 
            resources.ApplyResources(btnGet, "btnGet");
            btnGet.Name = "btnGet";
            btnGet.UseVisualStyleBackColor = true;
            btnGet.Click += new System.EventHandler(btnGet_Click);
            // 
            // grbNetwork1
            // 
            resources.ApplyResources(grbNetwork1, "grbNetwork1");
            grbNetwork1.Controls.Add(lblMACAddress1);
            grbNetwork1.Controls.Add(lblMACAddress1Title);
            grbNetwork1.Controls.Add(txtGateway1);
            grbNetwork1.Controls.Add(lblGateway1);
            grbNetwork1.Controls.Add(txtSubnetMask1);
            grbNetwork1.Controls.Add(lblSubnetMask1);
            grbNetwork1.Controls.Add(txtIPAddress1);
            grbNetwork1.Controls.Add(lblIPAddress1);
            grbNetwork1.Name = "grbNetwork1";
            grbNetwork1.TabStop = false;
            // 
            // lblMACAddress1
            // 
            resources.ApplyResources(lblMACAddress1, "lblMACAddress1");
            lblMACAddress1.Name = "lblMACAddress1";
            // 
            // lblMACAddress1Title
            // 
            resources.ApplyResources(lblMACAddress1Title, "lblMACAddress1Title");
            lblMACAddress1Title.Name = "lblMACAddress1Title";
            // 
            // txtGateway1
            // 
            resources.ApplyResources(txtGateway1, "txtGateway1");
            txtGateway1.BorderStyle = BorderStyle.FixedSingle;
            txtGateway1.InputFormat = "^[0-9.]*$";
            txtGateway1.Name = "txtGateway1";
            // 
            // lblGateway1
            // 
            resources.ApplyResources(lblGateway1, "lblGateway1");
            lblGateway1.Name = "lblGateway1";
            // 
            // txtSubnetMask1
            // 
            resources.ApplyResources(txtSubnetMask1, "txtSubnetMask1");
            txtSubnetMask1.BorderStyle = BorderStyle.FixedSingle;
            txtSubnetMask1.InputFormat = "^[0-9.]*$";
            txtSubnetMask1.Name = "txtSubnetMask1";
            // 
            // lblSubnetMask1
            // 
            resources.ApplyResources(lblSubnetMask1, "lblSubnetMask1");
            lblSubnetMask1.Name = "lblSubnetMask1";
            // 
            // txtIPAddress1
            // 
            resources.ApplyResources(txtIPAddress1, "txtIPAddress1");
            txtIPAddress1.BorderStyle = BorderStyle.FixedSingle;
            txtIPAddress1.InputFormat = "^[0-9.]*$";
            txtIPAddress1.Name = "txtIPAddress1";
            // 
            // lblIPAddress1
            // 
            resources.ApplyResources(lblIPAddress1, "lblIPAddress1");
            lblIPAddress1.Name = "lblIPAddress1";
            // 
            // grbNetwork2
            // 
            resources.ApplyResources(grbNetwork2, "grbNetwork2");
            grbNetwork2.Controls.Add(lblMACAddress2);
            grbNetwork2.Controls.Add(lblMACAddress2Title);
            grbNetwork2.Controls.Add(txtSubnetMask2);
            grbNetwork2.Controls.Add(lblSubnetMask2);
            grbNetwork2.Controls.Add(txtIPAddress2);
            grbNetwork2.Controls.Add(lblIPAddress2);
            grbNetwork2.Name = "grbNetwork2";
            grbNetwork2.TabStop = false;
            // 
            // lblMACAddress2
            // 
            resources.ApplyResources(lblMACAddress2, "lblMACAddress2");
            lblMACAddress2.Name = "lblMACAddress2";
            // 
            // lblMACAddress2Title
            // 
            resources.ApplyResources(lblMACAddress2Title, "lblMACAddress2Title");
            lblMACAddress2Title.Name = "lblMACAddress2Title";
            // 
            // txtSubnetMask2
            // 
            resources.ApplyResources(txtSubnetMask2, "txtSubnetMask2");
            txtSubnetMask2.BorderStyle = BorderStyle.FixedSingle;
            txtSubnetMask2.InputFormat = "^[0-9.]*$";
            txtSubnetMask2.Name = "txtSubnetMask2";
            // 
            // lblSubnetMask2
            // 
            resources.ApplyResources(lblSubnetMask2, "lblSubnetMask2");
            lblSubnetMask2.Name = "lblSubnetMask2";
            // 
            // txtIPAddress2
            // 
            resources.ApplyResources(txtIPAddress2, "txtIPAddress2");
            txtIPAddress2.BorderStyle = BorderStyle.FixedSingle;
            txtIPAddress2.InputFormat = "^[0-9.]*$";
            txtIPAddress2.Name = "txtIPAddress2";
            // 
            // lblIPAddress2
            // 
            resources.ApplyResources(lblIPAddress2, "lblIPAddress2");
            lblIPAddress2.Name = "lblIPAddress2";
            // 
            // dlgSetNetwork
            // 
            AcceptButton = btnGet;
            resources.ApplyResources(this, "$this");
            AutoScaleMode = AutoScaleMode.Font;
            CancelButton = btnClose;
            Controls.Add(grbNetwork2);
            Controls.Add(grbNetwork1);
            Controls.Add(btnGet);
            Controls.Add(lblResult);
            Controls.Add(btnClose);
            Controls.Add(btnSetting);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "dlgSetNetwork";
            ShowInTaskbar = false;
            FormClosing += new FormClosingEventHandler(dlgSetNetwork_FormClosing);
            grbNetwork1.ResumeLayout(false);
            grbNetwork1.PerformLayout();
            grbNetwork2.ResumeLayout(false);
            grbNetwork2.PerformLayout();
            ResumeLayout(false);
        }

        private Button btnClose;
        private Button btnSetting;
        private Label lblResult;
        private Button btnGet;
        private GroupBox grbNetwork1;
        private GroupBox grbNetwork2;
        private Label lblIPAddress1;
        private Label lblMACAddress1Title;
        private FormatTextBox txtGateway1;
        private Label lblGateway1;
        private FormatTextBox txtSubnetMask1;
        private Label lblSubnetMask1;
        private FormatTextBox txtIPAddress1;
        private Label lblMACAddress2Title;
        private FormatTextBox txtSubnetMask2;
        private Label lblSubnetMask2;
        private FormatTextBox txtIPAddress2;
        private Label lblIPAddress2;
        private Label lblMACAddress1;
        private Label lblMACAddress2;
    }
}
