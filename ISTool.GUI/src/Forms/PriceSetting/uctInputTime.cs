/*
 * Combines a title label with two wrapping spinners, one for hours and one for minutes, into a
 * single time-entry control. Hour and Minute read an empty spinner text as null and otherwise read
 * or write the spinner's Value, so a blank box means "not set". The constructor runs after
 * InitializeComponent and replaces its minute setting, so minutes are zero-padded to two digits
 * while hours are not padded.
 */
using System;

namespace ISTool.GUI.Forms.PriceSetting {
    /// <summary>数値入力コントロールクラス</summary>
    public class uctInputTime : System.Windows.Forms.UserControl {

        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.Label lblTitle;
        private uctTimeUpDown nudHour;
        private System.Windows.Forms.Label lblSeparator;
        private uctTimeUpDown nudMinute;

        #region ユーザコントロール プロパティ拡張

        /// <summary>[表示]表示されている="時"を取得/設定します</summary>
        [System.ComponentModel.Category("表示")]
        [System.ComponentModel.Description("表示されている時を取得/設定します")]
        public int? Hour {
            get {
                // An empty box reads as null even though the spinner's Value still holds its last
                // number.
                return String.IsNullOrEmpty(this.nudHour.Text)
                        ? (int?)null : (int)this.nudHour.Value;
            }
            set {
                if (value != null) {
                    // Value is set before Text so the spinner's range check applies; a number
                    // above Maximum throws from NumericUpDown.
                    this.nudHour.Value = (decimal)value;
                    this.nudHour.Text = value.ToString();
                } else {
                    // Only the text is cleared and Value keeps its old number, so the getter
                    // depends on the empty text to return null.
                    this.nudHour.Text = null;
                }
            }
        }

        /// <summary>[表示]表示されている="分"を取得/設定します</summary>
        [System.ComponentModel.Category("表示")]
        [System.ComponentModel.Description("表示されている分を取得/設定します")]
        public int? Minute {
            get {
                return String.IsNullOrEmpty(this.nudMinute.Text)
                        ? (int?)null : (int)this.nudMinute.Value;
            }
            set {
                if (value != null) {
                    this.nudMinute.Value = (decimal)value;
                    // With MinDigits set to 2 in the constructor, a minute of 5 is shown as "05".
                    this.nudMinute.Text = value.ToString();
                } else {
                    this.nudMinute.Text = null;
                }
            }
        }

        /// <summary>[表示]表示する="タイトル"を取得/設定します</summary>
        [System.ComponentModel.Category("表示"), System.ComponentModel.Description("表示するタイトルを取得/設定します"), System.ComponentModel.Localizable(true)]
        public string Title {
            get { return this.lblTitle.Text; }
            set { this.lblTitle.Text = value; }
        }

        #endregion


        /// <summary>時間の最大値を設定します。</summary>
        public int MaxHour {
            set {
                // The designer sets 24; this maximum is also the point where the hour spinner
                // wraps around.
                this.nudHour.Maximum = value;
            }
        }

        /// <summary>設定の有効/無効を設定します</summary>
        public bool EnableSetting { 
            set {
                this.nudHour.Enabled = value;
                this.nudMinute.Enabled = value;
            }
        }

        /// <summary>コンストラクタ</summary>
        public uctInputTime() {
            InitializeComponent();
            // Replaces the 1 that InitializeComponent set.
            this.nudMinute.MinDigits = 2;
            // The spinners have TabStop false, so SetFocus is the way to move focus into them.
            this.SetStyle(System.Windows.Forms.ControlStyles.Selectable, false);
        }

        /// <summary>フォーカスを当てる</summary>
        /// <param name="isFocusToHour">時間フォームにフォーカスを当てる場合true</param>
        public void SetFocus(bool isFocusToHour) {
            if(isFocusToHour) {
                this.nudHour.Focus();
            } else { 
                this.nudMinute.Focus();
            }
        }

        /// <summary>使用中のリソースをすべてクリーンアップします。</summary>
        /// <param name="disposing">マネージ リソースを破棄する場合はtrue</param>
        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>画面部品の初期化</summary>
        private void InitializeComponent() {
            this.lblTitle = new System.Windows.Forms.Label();
            this.lblSeparator = new System.Windows.Forms.Label();
            this.nudMinute = new uctTimeUpDown();
            this.nudHour = new uctTimeUpDown();
            ((System.ComponentModel.ISupportInitialize)(this.nudMinute)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.nudHour)).BeginInit();
            this.SuspendLayout();
            // 
            // lblTitle
            // 
            this.lblTitle.BackColor = System.Drawing.SystemColors.ControlDark;
            this.lblTitle.Location = new System.Drawing.Point(3, 10);
            this.lblTitle.Name = "lblTitle";
            this.lblTitle.Padding = new System.Windows.Forms.Padding(10, 5, 0, 0);
            this.lblTitle.Size = new System.Drawing.Size(135, 27);
            this.lblTitle.TabIndex = 1;
            this.lblTitle.Text = "(title)";
            // 
            // lblSeparator
            // 
            this.lblSeparator.AutoSize = true;
            this.lblSeparator.Font = new System.Drawing.Font("MS UI Gothic", 14F);
            this.lblSeparator.Location = new System.Drawing.Point(62, 39);
            this.lblSeparator.Name = "lblSeparator";
            this.lblSeparator.Size = new System.Drawing.Size(19, 19);
            this.lblSeparator.TabIndex = 3;
            this.lblSeparator.Text = "：";
            this.lblSeparator.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // nudMinute
            // 
            this.nudMinute.Font = new System.Drawing.Font("MS UI Gothic", 14F);
            this.nudMinute.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.nudMinute.Location = new System.Drawing.Point(80, 37);
            this.nudMinute.Maximum = new decimal(new int[] { 59, 0, 0, 0 });
            this.nudMinute.MinDigits = 1;
            this.nudMinute.Name = "nudMinute";
            this.nudMinute.Size = new System.Drawing.Size(58, 26);
            this.nudMinute.TabIndex = 4;
            this.nudMinute.TabStop = false;
            this.nudMinute.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // nudHour
            // 
            this.nudHour.Font = new System.Drawing.Font("MS UI Gothic", 14F);
            this.nudHour.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.nudHour.Location = new System.Drawing.Point(3, 37);
            this.nudHour.Maximum = new decimal(new int[] { 24, 0, 0, 0 });
            this.nudHour.MinDigits = 1;
            this.nudHour.Name = "nudHour";
            this.nudHour.Size = new System.Drawing.Size(58, 26);
            this.nudHour.TabIndex = 2;
            this.nudHour.TabStop = false;
            this.nudHour.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.nudHour.Value = new decimal(new int[] { 12, 0, 0, 0 });
            // 
            // uctInputTime
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.nudMinute);
            this.Controls.Add(this.lblSeparator);
            this.Controls.Add(this.nudHour);
            this.Controls.Add(this.lblTitle);
            this.Name = "uctInputTime";
            this.Size = new System.Drawing.Size(144, 66);
            ((System.ComponentModel.ISupportInitialize)(this.nudMinute)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.nudHour)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
