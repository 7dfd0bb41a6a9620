/*
 * Shows a decimal value in a label with up and down buttons that step it by a fixed amount between
 * a minimum and a maximum. Callers load a value or a blank state through SetValue, and each click
 * changes the value through the clamping Value setter, which also refreshes the label. After every
 * click ValueChangedEvent is raised, whether the value moved, the field was blank or it was
 * already at a bound. While the blank flag is set, the buttons leave the value alone.
 */
using ISTool.GUI.Resources.StringResource;
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.Controls
{
    /// <summary>
    /// 数値入力コントロール
    /// </summary>
    public class uctNumericInput : UserControl
    {
        /// <summary>
        /// IsNothing means the field was blank and nothing changed. IsRangeOver means it was
        /// already at the limit. IsUp tells which button was pressed.
        /// </summary>
        public class ValueChangedEventArgs : EventArgs
        {
            public bool IsNothing { get; set; }
            public bool IsRangeOver { get; set; }
            public bool IsUp { get; set; }

            public ValueChangedEventArgs(bool isNothing, bool isRangeOver, bool isUp)
            {
                this.IsNothing = isNothing;
                this.IsRangeOver = isRangeOver;
                this.IsUp = isUp;
            }
        }

        public delegate void ValueChangedEventHandler(object sender, ValueChangedEventArgs e);
        /// <summary>
        /// Raised after each click with the clicked button as sender, not this control, so a
        /// handler that needs the control must hold its own reference to it.
        /// </summary>
        public event ValueChangedEventHandler ValueChangedEvent;

        private System.ComponentModel.IContainer components;
        private Label lblTemp;
        private Button btnUp;
        private Button btnDown;

        /// <summary>
        /// ユーザーデータ
        /// </summary>
        [Category("表示")]
        [Description("表示値設定")]
        [DefaultValue(0)]
        public decimal Value
        {
            get
            {
                return m_value;
            }
            // Clamps to [Minimum, Maximum] and formats with Decimals digits. Example: Decimals 1
            // and value 25 shows "25.0". It sets the field, not IsNothing, so the formatted text
            // stays shown.
            private set
            {
                if (value < m_minValue)
                {
                    m_value = m_minValue;
                }
                else if (value > m_maxValue)
                {
                    m_value = m_maxValue;
                }
                else
                {
                    m_value = value;
                }
                // The format string is built on each call. Decimals 2 gives "{0:f2}", so 3.456
                // shows "3.46", and Decimals 0 gives "f0", which shows whole numbers.
                this.lblTemp.Text = string.Format("{0:f" + this.Decimals.ToString() + "}", m_value);
                m_isNothing = false;
            }
        }
        private decimal m_value;

        /// <summary>
        /// 最小値設定
        /// </summary>
        [Category("表示")]
        [Description("最小値設定")]
        [DefaultValue(0)]
        public decimal Minimum
        {
            get { return m_minValue; }
            // Changing a bound does not re-clamp the current value. The new bound takes effect
            // only at the next Value assignment.
            set { m_minValue = value; }
        }
        private decimal m_minValue;

        /// <summary>
        /// 最大値設定
        /// </summary>
        [Category("表示")]
        [Description("最大値設定")]
        [DefaultValue(0)]
        public decimal Maximum
        {
            get { return m_maxValue; }
            set { m_maxValue = value; }
        }
        private decimal m_maxValue;


        /// <summary>
        /// 増減値設定
        /// </summary>
        [Category("表示")]
        [Description("増減値設定")]
        [DefaultValue(0)]
        public decimal FluctValue
        {
            get { return m_fluctValue; }
            // The step is used as given. With a step of 0 a press changes nothing, but the event
            // still fires.
            set { m_fluctValue = value; }
        }
        private decimal m_fluctValue;

        /// <summary>
        /// 小数桁数
        /// </summary>
        [Category("表示")]
        [Description("表示する小数部の桁数設定")]
        public int Decimals { get; set; }


        /// <summary>
        /// 空白フラグ
        /// </summary>
        [Category("表示")]
        [Description("空文字表示")]
        [DefaultValue(false)]
        public bool IsNothing
        {
            get { return m_isNothing; }
            set
            {
                m_isNothing = value;
                if (m_isNothing)
                {
                    lblTemp.Text = m_nothingString;
                }
                else
                {
                    // Clearing the flag shows Value.ToString(), which ignores Decimals, so the
                    // text can differ from what the Value setter shows for the same number.
                    lblTemp.Text = Value.ToString();
                }
            }
        }
        private bool m_isNothing;

        /// <summary>
        /// 未設定時表示文字列
        /// </summary>
        [Category("表示")]
        [Description("空文字設定")]
        [DefaultValue("")]
        public string NothingString
        {
            // The text is written write-only and read only when IsNothing is set to true, so
            // changing it does not update a field that is already blank.
            set { m_nothingString = value; }
        }
        private string m_nothingString = "";

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public uctNumericInput()
        {
            // Fields start at zero, so Minimum and Maximum are both 0 until they are set, and an
            // up press then finds 0 >= 0 and reports IsRangeOver. The label has no text until
            // SetValue or IsNothing is called.
            InitializeComponent();
        }

        /// <summary>
        /// Null blanks the field. Any other value goes through the clamping setter.
        /// </summary>
        public void SetValue(decimal? value)
        {
            if (value.HasValue == false)
            {
                this.IsNothing = true;
            }
            else
            {
                this.Value = value.Value;
            }
        }
        /// <summary>
        /// The event fires on every press, including when nothing changed. A step past Maximum is
        /// clamped, for example 29.5 + 1 with Maximum 30 gives 30.
        /// </summary>
        private void btnUp_Click(object sender, EventArgs e)
        {
            bool nothing = false;
            bool ctrlRange = false;
            // The blank check comes before the bound check, so a blank field reports IsNothing
            // only and never IsRangeOver.
            if (this.IsNothing == true)
            {
                nothing = true;
            }
            else if (this.m_value >= this.m_maxValue)
            {
                ctrlRange = true;
            }
            else
            {
                this.Value = this.m_value + this.m_fluctValue;
            }
            if (this.ValueChangedEvent != null)
                this.ValueChangedEvent(sender, new ValueChangedEventArgs(nothing, ctrlRange, true));
        }

        /// <summary>
        /// Mirror of btnUp_Click. Reaching Minimum reports IsRangeOver without changing the value.
        /// </summary>
        private void btnDown_Click(object sender, EventArgs e)
        {
            bool nothing = false;
            bool ctrlRange = false;
            if (this.IsNothing == true)
            {
                nothing = true;
            }
            else if (this.m_value <= this.m_minValue)
            {
                ctrlRange = true;
            }
            else
            {
                // For example, 0.5 - 1 with Minimum 0 is clamped to 0, and the next press then
                // hits the bound and reports IsRangeOver.
                this.Value = this.m_value - this.m_fluctValue;
            }
            if (this.ValueChangedEvent != null)
                this.ValueChangedEvent(sender, new ValueChangedEventArgs(nothing, ctrlRange, false));
        }

        protected override void Dispose(bool disposing)
        {
            // The components container is disposed only when disposing is true. Base disposal then
            // releases the child controls.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Lays out a label that stretches with the control's width and two 25x15 buttons pinned to
        /// the right edge at y 0 and 14. The size limits fix the height at 29, while a maximum
        /// width of 0 leaves the width unbounded. The button images come from the control's
        /// resources.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(uctNumericInput));
            this.lblTemp = new System.Windows.Forms.Label();
            this.btnUp = new System.Windows.Forms.Button();
            this.btnDown = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // lblTemp
            // 
            this.lblTemp.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lblTemp.BackColor = System.Drawing.Color.White;
            this.lblTemp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblTemp.Font = new System.Drawing.Font("Microsoft Sans Serif", 14F);
            this.lblTemp.Location = new System.Drawing.Point(0, 0);
            this.lblTemp.Name = "lblTemp";
            this.lblTemp.Size = new System.Drawing.Size(47, 29);
            this.lblTemp.TabIndex = 0;
            this.lblTemp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // btnUp
            // 
            this.btnUp.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnUp.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnUp.BackgroundImage")));
            this.btnUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnUp.Location = new System.Drawing.Point(48, 0);
            this.btnUp.Name = "btnUp";
            this.btnUp.Size = new System.Drawing.Size(25, 15);
            this.btnUp.TabIndex = 1;
            this.btnUp.UseVisualStyleBackColor = true;
            this.btnUp.Click += new System.EventHandler(this.btnUp_Click);
            // 
            // btnDown
            // 
            this.btnDown.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnDown.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDown.BackgroundImage")));
            this.btnDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnDown.Location = new System.Drawing.Point(48, 14);
            this.btnDown.Name = "btnDown";
            this.btnDown.Size = new System.Drawing.Size(25, 15);
            this.btnDown.TabIndex = 2;
            this.btnDown.UseVisualStyleBackColor = true;
            this.btnDown.Click += new System.EventHandler(this.btnDown_Click);
            // 
            // uctNumericInput
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.btnDown);
            this.Controls.Add(this.btnUp);
            this.Controls.Add(this.lblTemp);
            this.MaximumSize = new System.Drawing.Size(0, 29);
            this.MinimumSize = new System.Drawing.Size(73, 29);
            this.Name = "uctNumericInput";
            this.Size = new System.Drawing.Size(73, 29);
            this.ResumeLayout(false);


        }

       
    }
}
