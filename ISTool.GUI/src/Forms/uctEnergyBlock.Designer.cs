using ISTool.GUI.Forms.Controls;

namespace ISTool.GUI.Forms
{
    partial class uctEnergyBlock
    {
        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナーで生成されたコード

        /// <summary> 
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を 
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            pnlBlock = new System.Windows.Forms.Panel();
            lblBlockAeSubNo = new System.Windows.Forms.Label();
            lblBlockName = new System.Windows.Forms.Label();
            lblBlockNo = new System.Windows.Forms.Label();
            picBlock = new System.Windows.Forms.PictureBox();
            pnlName = new System.Windows.Forms.Panel();
            txtEneBlockName = new FormatTextBox();
            lblEneBlockNo = new System.Windows.Forms.Label();
            pnlFu = new System.Windows.Forms.Panel();
            lblFuAdrs = new System.Windows.Forms.Label();
            lblFuAeSubNo = new System.Windows.Forms.Label();
            picFu = new System.Windows.Forms.PictureBox();
            pnlBlock.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)picBlock).BeginInit();
            pnlName.SuspendLayout();
            pnlFu.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)picFu).BeginInit();
            this.SuspendLayout();
            // 
            // pnlBlock
            // 
            pnlBlock.BackColor = System.Drawing.Color.White;
            pnlBlock.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            pnlBlock.Controls.Add(lblBlockAeSubNo);
            pnlBlock.Controls.Add(lblBlockName);
            pnlBlock.Controls.Add(lblBlockNo);
            pnlBlock.Controls.Add(picBlock);
            pnlBlock.Location = new System.Drawing.Point(255, 0);
            pnlBlock.Name = "pnlBlock";
            pnlBlock.Size = new System.Drawing.Size(363, 47);
            pnlBlock.TabIndex = 1;
            // 
            // lblBlockAeSubNo
            // 
            lblBlockAeSubNo.AutoSize = true;
            lblBlockAeSubNo.Location = new System.Drawing.Point(57, 17);
            lblBlockAeSubNo.Name = "lblBlockAeSubNo";
            lblBlockAeSubNo.Size = new System.Drawing.Size(38, 12);
            lblBlockAeSubNo.TabIndex = 0;
            lblBlockAeSubNo.Text = "AE200";
            lblBlockAeSubNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblBlockName
            // 
            lblBlockName.AutoSize = true;
            lblBlockName.Location = new System.Drawing.Point(155, 17);
            lblBlockName.Name = "lblBlockName";
            lblBlockName.Size = new System.Drawing.Size(185, 12);
            lblBlockName.TabIndex = 2;
            lblBlockName.Text = "一二三四五六七八九〇一二三四五";
            lblBlockName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            lblBlockName.Click += blockIcon_Click;
            // 
            // lblBlockNo
            // 
            lblBlockNo.AutoSize = true;
            lblBlockNo.Location = new System.Drawing.Point(100, 17);
            lblBlockNo.Name = "lblBlockNo";
            lblBlockNo.Size = new System.Drawing.Size(50, 12);
            lblBlockNo.TabIndex = 1;
            lblBlockNo.Text = "ブロック10";
            lblBlockNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            lblBlockNo.Click += blockIcon_Click;
            // 
            // picBlock
            // 
            picBlock.Location = new System.Drawing.Point(3, 5);
            picBlock.Name = "picBlock";
            picBlock.Size = new System.Drawing.Size(50, 35);
            picBlock.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            picBlock.TabIndex = 0;
            picBlock.TabStop = false;
            picBlock.Click += blockIcon_Click;
            // 
            // pnlName
            // 
            pnlName.BackColor = System.Drawing.Color.White;
            pnlName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            pnlName.Controls.Add(txtEneBlockName);
            pnlName.Controls.Add(lblEneBlockNo);
            pnlName.Location = new System.Drawing.Point(0, 0);
            pnlName.Name = "pnlName";
            pnlName.Size = new System.Drawing.Size(255, 47);
            pnlName.TabIndex = 0;
            // 
            // txtEneBlockName
            // 
            txtEneBlockName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            txtEneBlockName.InputFormat = @"^[^<>&""']*$";
            txtEneBlockName.Location = new System.Drawing.Point(30, 13);
            txtEneBlockName.MaxLength = 20;
            txtEneBlockName.Name = "txtEneBlockName";
            txtEneBlockName.Size = new System.Drawing.Size(220, 19);
            txtEneBlockName.TabIndex = 1;
            txtEneBlockName.TabStop = false;
            txtEneBlockName.Text = "エネルギー管理ブロック名称";
            // 
            // lblEneBlockNo
            // 
            lblEneBlockNo.BackColor = System.Drawing.SystemColors.ControlDark;
            lblEneBlockNo.Location = new System.Drawing.Point(3, 2);
            lblEneBlockNo.Name = "lblEneBlockNo";
            lblEneBlockNo.Size = new System.Drawing.Size(25, 40);
            lblEneBlockNo.TabIndex = 0;
            lblEneBlockNo.Text = "1";
            lblEneBlockNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // pnlFu
            // 
            pnlFu.BackColor = System.Drawing.Color.White;
            pnlFu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            pnlFu.Controls.Add(lblFuAdrs);
            pnlFu.Controls.Add(lblFuAeSubNo);
            pnlFu.Controls.Add(picFu);
            pnlFu.Location = new System.Drawing.Point(618, 0);
            pnlFu.Name = "pnlFu";
            pnlFu.Size = new System.Drawing.Size(296, 47);
            pnlFu.TabIndex = 2;
            // 
            // lblFuAdrs
            // 
            lblFuAdrs.AutoSize = true;
            lblFuAdrs.Location = new System.Drawing.Point(100, 17);
            lblFuAdrs.Name = "lblFuAdrs";
            lblFuAdrs.Size = new System.Drawing.Size(171, 12);
            lblFuAdrs.TabIndex = 1;
            lblFuAdrs.Text = "11 12 13 14 15 16 17 18 19 20 ...";
            lblFuAdrs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            lblFuAdrs.Click += fuIcon_Click;
            // 
            // lblFuAeSubNo
            // 
            lblFuAeSubNo.AutoSize = true;
            lblFuAeSubNo.Location = new System.Drawing.Point(57, 17);
            lblFuAeSubNo.Name = "lblFuAeSubNo";
            lblFuAeSubNo.Size = new System.Drawing.Size(38, 12);
            lblFuAeSubNo.TabIndex = 0;
            lblFuAeSubNo.Text = "AE200";
            lblFuAeSubNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            lblFuAeSubNo.Click += fuIcon_Click;
            // 
            // picFu
            // 
            picFu.Location = new System.Drawing.Point(3, 5);
            picFu.Name = "picFu";
            picFu.Size = new System.Drawing.Size(50, 35);
            picFu.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            picFu.TabIndex = 0;
            picFu.TabStop = false;
            picFu.Click += fuIcon_Click;
            // 
            // uctEnergyBlock
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            BackColor = System.Drawing.SystemColors.Control;
            Controls.Add(pnlFu);
            Controls.Add(pnlBlock);
            Controls.Add(pnlName);
            Margin = new System.Windows.Forms.Padding(0);
            Name = "uctEnergyBlock";
            Size = new System.Drawing.Size(914, 47);
            pnlBlock.ResumeLayout(false);
            pnlBlock.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)picBlock).EndInit();
            pnlName.ResumeLayout(false);
            pnlName.PerformLayout();
            pnlFu.ResumeLayout(false);
            pnlFu.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)picFu).EndInit();
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.Panel pnlBlock;
        private System.Windows.Forms.Label lblBlockNo;
        private System.Windows.Forms.PictureBox picBlock;
        private System.Windows.Forms.Panel pnlName;
        private System.Windows.Forms.Label lblEneBlockNo;
        private System.Windows.Forms.Label lblBlockName;
        private System.Windows.Forms.Panel pnlFu;
        private System.Windows.Forms.Label lblFuAdrs;
        private System.Windows.Forms.Label lblFuAeSubNo;
        private System.Windows.Forms.PictureBox picFu;
        private System.Windows.Forms.Label lblBlockAeSubNo;
        public FormatTextBox txtEneBlockName;

        #endregion

    }
}
