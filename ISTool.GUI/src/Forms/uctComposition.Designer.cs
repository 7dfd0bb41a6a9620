using ISTool.GUI.Forms.Controls;

namespace ISTool.GUI.Forms
{
    partial class uctComposition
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
            this.pnlAE200 = new System.Windows.Forms.Panel();
            this.cmbSelCls = new System.Windows.Forms.ComboBox();
            this.chkAE200Add = new System.Windows.Forms.CheckBox();
            this.lblAE200No = new System.Windows.Forms.Label();
            this.pnlAE50 = new System.Windows.Forms.Panel();
            this.pnlLoCCAll = new System.Windows.Forms.Panel();
            this.pnlLoCC4 = new System.Windows.Forms.Panel();
            this.lblAE50No4 = new System.Windows.Forms.Label();
            this.chkAE50Add4 = new System.Windows.Forms.CheckBox();
            this.pnlLoCC3 = new System.Windows.Forms.Panel();
            this.lblAE50No3 = new System.Windows.Forms.Label();
            this.chkAE50Add3 = new System.Windows.Forms.CheckBox();
            this.pnlLoCC2 = new System.Windows.Forms.Panel();
            this.lblAE50No2 = new System.Windows.Forms.Label();
            this.chkAE50Add2 = new System.Windows.Forms.CheckBox();
            this.pnlLoCC1 = new System.Windows.Forms.Panel();
            this.lblAE50No1 = new System.Windows.Forms.Label();
            this.chkAE50Add1 = new System.Windows.Forms.CheckBox();
            this.txtAE50IP4 = new FormatTextBox();
            this.txtAE50IP3 = new FormatTextBox();
            this.txtAE50IP2 = new FormatTextBox();
            this.txtAE50IP1 = new FormatTextBox();
            this.txtAE200IP = new FormatTextBox();
            this.pnlAE200.SuspendLayout();
            this.pnlAE50.SuspendLayout();
            this.pnlLoCCAll.SuspendLayout();
            this.pnlLoCC4.SuspendLayout();
            this.pnlLoCC3.SuspendLayout();
            this.pnlLoCC2.SuspendLayout();
            this.pnlLoCC1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlAE200
            // 
            this.pnlAE200.BackColor = System.Drawing.Color.White;
            this.pnlAE200.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlAE200.Controls.Add(this.txtAE200IP);
            this.pnlAE200.Controls.Add(this.cmbSelCls);
            this.pnlAE200.Controls.Add(this.chkAE200Add);
            this.pnlAE200.Controls.Add(this.lblAE200No);
            this.pnlAE200.Location = new System.Drawing.Point(0, 0);
            this.pnlAE200.Name = "pnlAE200";
            this.pnlAE200.Size = new System.Drawing.Size(460, 120);
            this.pnlAE200.TabIndex = 0;
            // 
            // cmbSelCls
            // 
            this.cmbSelCls.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbSelCls.FormattingEnabled = true;
            this.cmbSelCls.Location = new System.Drawing.Point(58, 6);
            this.cmbSelCls.Name = "cmbSelCls";
            this.cmbSelCls.Size = new System.Drawing.Size(148, 20);
            this.cmbSelCls.TabIndex = 2;
            this.cmbSelCls.SelectedIndexChanged += new System.EventHandler(this.cmbSelCls_SelectedIndexChanged);
            // 
            // chkAE200Add
            // 
            this.chkAE200Add.AutoSize = true;
            this.chkAE200Add.Location = new System.Drawing.Point(37, 9);
            this.chkAE200Add.Name = "chkAE200Add";
            this.chkAE200Add.Size = new System.Drawing.Size(15, 14);
            this.chkAE200Add.TabIndex = 1;
            this.chkAE200Add.UseVisualStyleBackColor = true;
            this.chkAE200Add.CheckedChanged += new System.EventHandler(this.chkAE200Add_CheckedChanged);
            // 
            // lblAE200No
            // 
            this.lblAE200No.BackColor = System.Drawing.SystemColors.ControlDark;
            this.lblAE200No.Location = new System.Drawing.Point(7, 4);
            this.lblAE200No.Name = "lblAE200No";
            this.lblAE200No.Size = new System.Drawing.Size(19, 24);
            this.lblAE200No.TabIndex = 0;
            this.lblAE200No.Text = "1";
            this.lblAE200No.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // pnlAE50
            // 
            this.pnlAE50.BackColor = System.Drawing.Color.White;
            this.pnlAE50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlAE50.Controls.Add(this.pnlLoCCAll);
            this.pnlAE50.Location = new System.Drawing.Point(460, 0);
            this.pnlAE50.Name = "pnlAE50";
            this.pnlAE50.Size = new System.Drawing.Size(420, 120);
            this.pnlAE50.TabIndex = 4;
            // 
            // pnlLoCCAll
            // 
            this.pnlLoCCAll.Controls.Add(this.pnlLoCC4);
            this.pnlLoCCAll.Controls.Add(this.pnlLoCC3);
            this.pnlLoCCAll.Controls.Add(this.pnlLoCC2);
            this.pnlLoCCAll.Controls.Add(this.pnlLoCC1);
            this.pnlLoCCAll.Location = new System.Drawing.Point(2, 1);
            this.pnlLoCCAll.Name = "pnlLoCCAll";
            this.pnlLoCCAll.Size = new System.Drawing.Size(415, 117);
            this.pnlLoCCAll.TabIndex = 0;
            // 
            // pnlLoCC4
            // 
            this.pnlLoCC4.Controls.Add(this.txtAE50IP4);
            this.pnlLoCC4.Controls.Add(this.lblAE50No4);
            this.pnlLoCC4.Controls.Add(this.chkAE50Add4);
            this.pnlLoCC4.Location = new System.Drawing.Point(2, 89);
            this.pnlLoCC4.Name = "pnlLoCC4";
            this.pnlLoCC4.Size = new System.Drawing.Size(410, 26);
            this.pnlLoCC4.TabIndex = 14;
            // 
            // lblAE50No4
            // 
            this.lblAE50No4.BackColor = System.Drawing.SystemColors.ControlDark;
            this.lblAE50No4.Location = new System.Drawing.Point(1, 1);
            this.lblAE50No4.Name = "lblAE50No4";
            this.lblAE50No4.Size = new System.Drawing.Size(35, 24);
            this.lblAE50No4.TabIndex = 0;
            this.lblAE50No4.Text = "1-4";
            this.lblAE50No4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // chkAE50Add4
            // 
            this.chkAE50Add4.AutoSize = true;
            this.chkAE50Add4.Location = new System.Drawing.Point(45, 6);
            this.chkAE50Add4.Name = "chkAE50Add4";
            this.chkAE50Add4.Size = new System.Drawing.Size(15, 14);
            this.chkAE50Add4.TabIndex = 15;
            this.chkAE50Add4.UseVisualStyleBackColor = true;
            this.chkAE50Add4.CheckedChanged += new System.EventHandler(this.chkAE50Add_CheckedChanged);
            // 
            // pnlLoCC3
            // 
            this.pnlLoCC3.Controls.Add(this.txtAE50IP3);
            this.pnlLoCC3.Controls.Add(this.lblAE50No3);
            this.pnlLoCC3.Controls.Add(this.chkAE50Add3);
            this.pnlLoCC3.Location = new System.Drawing.Point(2, 60);
            this.pnlLoCC3.Name = "pnlLoCC3";
            this.pnlLoCC3.Size = new System.Drawing.Size(410, 26);
            this.pnlLoCC3.TabIndex = 11;
            // 
            // lblAE50No3
            // 
            this.lblAE50No3.BackColor = System.Drawing.SystemColors.ControlDark;
            this.lblAE50No3.Location = new System.Drawing.Point(1, 1);
            this.lblAE50No3.Name = "lblAE50No3";
            this.lblAE50No3.Size = new System.Drawing.Size(35, 24);
            this.lblAE50No3.TabIndex = 0;
            this.lblAE50No3.Text = "1-3";
            this.lblAE50No3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // chkAE50Add3
            // 
            this.chkAE50Add3.AutoSize = true;
            this.chkAE50Add3.Location = new System.Drawing.Point(45, 6);
            this.chkAE50Add3.Name = "chkAE50Add3";
            this.chkAE50Add3.Size = new System.Drawing.Size(15, 14);
            this.chkAE50Add3.TabIndex = 12;
            this.chkAE50Add3.UseVisualStyleBackColor = true;
            this.chkAE50Add3.CheckedChanged += new System.EventHandler(this.chkAE50Add_CheckedChanged);
            // 
            // pnlLoCC2
            // 
            this.pnlLoCC2.Controls.Add(this.txtAE50IP2);
            this.pnlLoCC2.Controls.Add(this.lblAE50No2);
            this.pnlLoCC2.Controls.Add(this.chkAE50Add2);
            this.pnlLoCC2.Location = new System.Drawing.Point(2, 31);
            this.pnlLoCC2.Name = "pnlLoCC2";
            this.pnlLoCC2.Size = new System.Drawing.Size(410, 26);
            this.pnlLoCC2.TabIndex = 8;
            // 
            // lblAE50No2
            // 
            this.lblAE50No2.BackColor = System.Drawing.SystemColors.ControlDark;
            this.lblAE50No2.Location = new System.Drawing.Point(1, 1);
            this.lblAE50No2.Name = "lblAE50No2";
            this.lblAE50No2.Size = new System.Drawing.Size(35, 24);
            this.lblAE50No2.TabIndex = 0;
            this.lblAE50No2.Text = "1-2";
            this.lblAE50No2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // chkAE50Add2
            // 
            this.chkAE50Add2.AutoSize = true;
            this.chkAE50Add2.Location = new System.Drawing.Point(45, 6);
            this.chkAE50Add2.Name = "chkAE50Add2";
            this.chkAE50Add2.Size = new System.Drawing.Size(15, 14);
            this.chkAE50Add2.TabIndex = 9;
            this.chkAE50Add2.UseVisualStyleBackColor = true;
            this.chkAE50Add2.CheckedChanged += new System.EventHandler(this.chkAE50Add_CheckedChanged);
            // 
            // pnlLoCC1
            // 
            this.pnlLoCC1.Controls.Add(this.txtAE50IP1);
            this.pnlLoCC1.Controls.Add(this.lblAE50No1);
            this.pnlLoCC1.Controls.Add(this.chkAE50Add1);
            this.pnlLoCC1.Location = new System.Drawing.Point(2, 2);
            this.pnlLoCC1.Name = "pnlLoCC1";
            this.pnlLoCC1.Size = new System.Drawing.Size(410, 26);
            this.pnlLoCC1.TabIndex = 5;
            // 
            // lblAE50No1
            // 
            this.lblAE50No1.BackColor = System.Drawing.SystemColors.ControlDark;
            this.lblAE50No1.Location = new System.Drawing.Point(1, 1);
            this.lblAE50No1.Name = "lblAE50No1";
            this.lblAE50No1.Size = new System.Drawing.Size(35, 24);
            this.lblAE50No1.TabIndex = 0;
            this.lblAE50No1.Text = "1-1";
            this.lblAE50No1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // chkAE50Add1
            // 
            this.chkAE50Add1.AutoSize = true;
            this.chkAE50Add1.Location = new System.Drawing.Point(45, 6);
            this.chkAE50Add1.Name = "chkAE50Add1";
            this.chkAE50Add1.Size = new System.Drawing.Size(15, 14);
            this.chkAE50Add1.TabIndex = 6;
            this.chkAE50Add1.UseVisualStyleBackColor = true;
            this.chkAE50Add1.CheckedChanged += new System.EventHandler(this.chkAE50Add_CheckedChanged);
            // 
            // txtAE50IP4
            // 
            this.txtAE50IP4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtAE50IP4.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.txtAE50IP4.InputFormat = "^[\\x01-\\x7E]*$";
            this.txtAE50IP4.Location = new System.Drawing.Point(159, 4);
            this.txtAE50IP4.MaxLength = 254;
            this.txtAE50IP4.Name = "txtAE50IP4";
            this.txtAE50IP4.Size = new System.Drawing.Size(244, 19);
            this.txtAE50IP4.TabIndex = 16;
            // 
            // txtAE50IP3
            // 
            this.txtAE50IP3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtAE50IP3.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.txtAE50IP3.InputFormat = "^[\\x01-\\x7E]*$";
            this.txtAE50IP3.Location = new System.Drawing.Point(159, 4);
            this.txtAE50IP3.MaxLength = 254;
            this.txtAE50IP3.Name = "txtAE50IP3";
            this.txtAE50IP3.Size = new System.Drawing.Size(244, 19);
            this.txtAE50IP3.TabIndex = 13;
            // 
            // txtAE50IP2
            // 
            this.txtAE50IP2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtAE50IP2.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.txtAE50IP2.InputFormat = "^[\\x01-\\x7E]*$";
            this.txtAE50IP2.Location = new System.Drawing.Point(159, 4);
            this.txtAE50IP2.MaxLength = 254;
            this.txtAE50IP2.Name = "txtAE50IP2";
            this.txtAE50IP2.Size = new System.Drawing.Size(244, 19);
            this.txtAE50IP2.TabIndex = 10;
            // 
            // txtAE50IP1
            // 
            this.txtAE50IP1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtAE50IP1.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.txtAE50IP1.InputFormat = "^[\\x01-\\x7E]*$";
            this.txtAE50IP1.Location = new System.Drawing.Point(159, 4);
            this.txtAE50IP1.MaxLength = 254;
            this.txtAE50IP1.Name = "txtAE50IP1";
            this.txtAE50IP1.Size = new System.Drawing.Size(244, 19);
            this.txtAE50IP1.TabIndex = 7;
            // 
            // txtAE200IP
            // 
            this.txtAE200IP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtAE200IP.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.txtAE200IP.InputFormat = "^[\\x01-\\x7E]*$";
            this.txtAE200IP.Location = new System.Drawing.Point(212, 7);
            this.txtAE200IP.MaxLength = 254;
            this.txtAE200IP.Name = "txtAE200IP";
            this.txtAE200IP.Size = new System.Drawing.Size(244, 19);
            this.txtAE200IP.TabIndex = 3;
            // 
            // uctComposition
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.pnlAE50);
            this.Controls.Add(this.pnlAE200);
            this.Margin = new System.Windows.Forms.Padding(0);
            this.Name = "uctComposition";
            this.Size = new System.Drawing.Size(880, 120);
            this.pnlAE200.ResumeLayout(false);
            this.pnlAE200.PerformLayout();
            this.pnlAE50.ResumeLayout(false);
            this.pnlLoCCAll.ResumeLayout(false);
            this.pnlLoCC4.ResumeLayout(false);
            this.pnlLoCC4.PerformLayout();
            this.pnlLoCC3.ResumeLayout(false);
            this.pnlLoCC3.PerformLayout();
            this.pnlLoCC2.ResumeLayout(false);
            this.pnlLoCC2.PerformLayout();
            this.pnlLoCC1.ResumeLayout(false);
            this.pnlLoCC1.PerformLayout();
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.Panel pnlAE200;
        private System.Windows.Forms.CheckBox chkAE200Add;
        private System.Windows.Forms.Label lblAE200No;
        private System.Windows.Forms.Panel pnlAE50;
        private System.Windows.Forms.CheckBox chkAE50Add3;
        private System.Windows.Forms.Label lblAE50No3;
        private System.Windows.Forms.CheckBox chkAE50Add2;
        private System.Windows.Forms.Label lblAE50No2;
        private System.Windows.Forms.CheckBox chkAE50Add1;
        private System.Windows.Forms.Label lblAE50No1;
        private System.Windows.Forms.CheckBox chkAE50Add4;
        private System.Windows.Forms.Label lblAE50No4;
        private System.Windows.Forms.ComboBox cmbSelCls;
        private System.Windows.Forms.Panel pnlLoCCAll;
        private System.Windows.Forms.Panel pnlLoCC4;
        private System.Windows.Forms.Panel pnlLoCC3;
        private System.Windows.Forms.Panel pnlLoCC2;
        private System.Windows.Forms.Panel pnlLoCC1;
        private FormatTextBox txtAE200IP;
        private FormatTextBox txtAE50IP4;
        private FormatTextBox txtAE50IP3;
        private FormatTextBox txtAE50IP2;
        private FormatTextBox txtAE50IP1;
    }
}
