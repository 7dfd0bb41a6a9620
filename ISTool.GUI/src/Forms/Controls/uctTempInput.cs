/*
 * An integer spinner: a label shows the value, and up/down buttons step it by one between Minimum
 * and Maximum. Instead of a number, the label can show a blank placeholder text. SetValue is the
 * public way to set it: null switches to the blank state, and any other number becomes Value. Each
 * button click either steps the value or leaves it unchanged, then raises ValueChangedEvent, whose
 * arguments say whether the control was blank or already at a limit.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.Controls
{
    #region uctTempInput クラス

    /// <summary>
    /// 控温設定コントローラ定義クラス
    /// </summary>
    public class uctTempInput : UserControl
    {
        #region メンバ定義

        #region メンバ変数

        #region private

        /// <summary>非表示コンポーネント</summary>
        private IContainer components;

        /// <summary>設定値表示ラベル</summary>
        private System.Windows.Forms.Label lblTemp;

        /// <summary>設定値増加ボタン</summary>
        private System.Windows.Forms.Button btnUp;

        /// <summary>設定値減少ボタン</summary>
        private System.Windows.Forms.Button btnDown;

        /// <summary>設定値</summary>
        private int m_value;

        /// <summary>設定値最小値</summary>
        private int m_minValue;

        /// <summary>設定値最大値</summary>
        private int m_maxValue;

        /// <summary>空文字表示</summary>
        private bool m_isNothing;

        #endregion

        #endregion

        #region プロパティ

        /// <summary>
        /// 設定値
        /// </summary>
        [Category("表示")]
        [Description("表示値設定")]
        [DefaultValue(0)]
        public int Value
        {
            get
            {
                return m_value;
            }

            // Value can be set only from inside the control; setting it always leaves the blank
            // state and shows the number.
            private set
            {
                m_value = value;
                lblTemp.Text =
                    m_value.ToString();

                m_isNothing = false;
            }
        }

        /// <summary>
        /// 最小値
        /// </summary>
        [Category("表示")]
        [Description("最小値設定")]
        [DefaultValue(0)]
        public int Minimum
        {
            // Minimum and Maximum both start at 0, so until they are set, both buttons report
            // range over at the initial value 0.
            get { return m_minValue; }
            set { m_minValue = value; }
        }

        /// <summary>
        /// 最大値
        /// </summary>
        [Category("表示")]
        [Description("最大値設定")]
        [DefaultValue(0)]
        public int Maximum
        {
            get { return m_maxValue; }
            set { m_maxValue = value; }
        }

        /// <summary>
        /// 空文字表示
        /// </summary>
        [Category("表示")]
        [Description("空文字表示")]
        [DefaultValue(false)]
        public bool IsNothing
        {
            get
            {
                return m_isNothing;
            }

            set
            {
                m_isNothing = value;
                if (m_isNothing)
                {
                    // The text is read when IsNothing is set, so a later NothingString change is
                    // not shown until IsNothing is set again.
                    lblTemp.Text = m_nothingString;
                }
                else
                {
                    // Leaving the blank state shows the last stored number again.
                    lblTemp.Text = Value.ToString();
                }
            }
        }

        /// <summary>
        /// The text shown in place of the number while IsNothing is true.
        /// </summary>
        private string m_nothingString = "";

        /// <summary>
        /// 空文字設定
        /// </summary>
        [Category("表示")]
        [Description("空文字設定")]
        [DefaultValue("")]
        public string NothingString
        {
            // Write-only; the text is read only by the IsNothing setter.
            set { m_nothingString = value; }
        }

        #endregion

        #region 値設定・取得

        /// <summary>
        /// 制御値の設定（値がnullの場合は空文字設定）
        /// </summary>
        /// <param name="value">設定値</param>
        public void SetValue(int? value)
        {
            // SetValue does not clamp to Minimum or Maximum. For example, with Maximum 30,
            // SetValue(40) shows 40; Up then reports range over, while Down steps to 39.
            if (!value.HasValue)
            {
                IsNothing = true;
            }
            else
            {
                this.Value = value.Value;
            }
        }

        #endregion

        #region その他

        /// <summary>
        /// 値が変化した場合のイベント
        /// </summary>
        public event ValueChangedEventHandler ValueChangedEvent;

        /// <summary>
        /// 変更通知クラス
        /// </summary>
        /// <param name="sender">イベント送信元</param>
        /// <param name="e">イベント引数</param>
        public delegate void ValueChangedEventHandler(
            object sender,
            ValueChangedEventArgs e);

        #endregion

        #endregion

        #region メソッド

        /// <summary>
        /// コントローラ生成
        /// </summary>
        public uctTempInput()
        {
            InitializeComponent();  //設計した画面を表示
        }

        #region イベント処理

        /// <summary>
        /// ボタン押下時
        /// </summary>
        private void btnUp_Click(object sender, EventArgs e)
        {
            // The event fires on every click, whether or not the value changed, and the sender
            // passed on is the clicked button, not this control.
            bool isEmpty = false;
            bool isOver = false;

            // While blank, the buttons change nothing and report only IsNothing.
            if (IsNothing)
            {
                isEmpty = true; //入力値が空値
            }
            else if (m_value >= m_maxValue)
            {
                // For example, with Maximum 30, a value of 30 stays 30 and the event carries
                // IsRangeOver true, while 29 steps to 30 with both flags false.
                isOver = true;  //入力値が最大値を超えている
            }
            else
            {
                // Setting through Value also updates the label and clears the blank state.
                Value = m_value + 1;    //入力値が最大値以内
            }

            // 値が変更されたイベント送信
            ValueChangedEvent?.Invoke(
                sender,
                new ValueChangedEventArgs(
                    isEmpty,
                    isOver));
        }

        /// <summary>
        /// ボタン押下時
        /// </summary>
        private void btnDown_Click(object sender, EventArgs e)
        {
            bool isEmpty = false;
            bool isOver = false;

            if (IsNothing)
            {
                isEmpty = true; //入力値が空値
            }
            else if (m_value <= m_minValue)
            {
                // The mirror of btnUp_Click: at or below Minimum nothing changes and IsRangeOver
                // is set; for example, with Minimum 16, a value of 16 stays 16.
                isOver = true;  //入力値が最小値を下回っている
            }
            else
            {
                Value = m_value - 1;    //入力値が最小値以内
            }

            ValueChangedEvent?.Invoke(
                sender,
                new ValueChangedEventArgs(
                    isEmpty,
                    isOver));
        }
        #endregion

        #region デザイナーで使用する処理
        /// <summary>
        /// リソースのクリーンアップ
        /// </summary>
        /// <param name="disposing">マネージオブジェクトを破棄する場合はtrue</param>
        protected override void Dispose(bool disposing)
        {
            //コンポーネントが解放されていない場合
            if (disposing && (components != null))
            {
                components.Dispose();   //コンポーネント解放
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// コントローラー初期化
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources =
                new System.ComponentModel.ComponentResourceManager(
                    typeof(uctTempInput));

            this.lblTemp = new System.Windows.Forms.Label();
            this.btnUp = new System.Windows.Forms.Button();
            this.btnDown = new System.Windows.Forms.Button();

            this.SuspendLayout();

            // lblTemp
            this.lblTemp.BackColor = System.Drawing.Color.White;
            this.lblTemp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblTemp.Font = new System.Drawing.Font(
                "Microsoft Sans Serif",
                14F);
            this.lblTemp.Location = new System.Drawing.Point(0, 0);
            this.lblTemp.Name = "lblTemp";
            this.lblTemp.Size = new System.Drawing.Size(47, 29);
            this.lblTemp.TabIndex = 0;
            this.lblTemp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;

            // btnUp
            this.btnUp.BackgroundImage =
                ((System.Drawing.Image)(resources.GetObject("btnUp.BackgroundImage")));
            this.btnUp.BackgroundImageLayout =
                System.Windows.Forms.ImageLayout.Stretch;
            this.btnUp.Location = new System.Drawing.Point(48, 0);
            this.btnUp.Name = "btnUp";
            this.btnUp.Size = new System.Drawing.Size(25, 15);
            this.btnUp.TabIndex = 1;
            this.btnUp.UseVisualStyleBackColor = true;
            this.btnUp.Click += new System.EventHandler(this.btnUp_Click);

            // btnDown
            this.btnDown.BackgroundImage =
                ((System.Drawing.Image)(resources.GetObject("btnDown.BackgroundImage")));
            this.btnDown.BackgroundImageLayout =
                System.Windows.Forms.ImageLayout.Stretch;
            this.btnDown.Location = new System.Drawing.Point(48, 14);
            this.btnDown.Name = "btnDown";
            this.btnDown.Size = new System.Drawing.Size(25, 15);
            this.btnDown.TabIndex = 2;
            this.btnDown.UseVisualStyleBackColor = true;
            this.btnDown.Click += new System.EventHandler(this.btnDown_Click);

            // uctTempInput
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.btnDown);
            this.Controls.Add(this.btnUp);
            this.Controls.Add(this.lblTemp);
            this.Name = "uctTempInput";
            this.Size = new System.Drawing.Size(73, 29);

            this.ResumeLayout(false);
        }

        #endregion

        #endregion
    }

    #endregion

    #region ValueChangedEventArgs クラス

    /// <summary>
    /// 値が変更された際に送信するイベントクラス
    /// </summary>
    public class ValueChangedEventArgs : System.EventArgs
    {
        /// <summary>
        /// 値が空かどうかを設定/取得
        /// </summary>
        public bool IsNothing { get; set; }

        /// <summary>
        /// 最大値・最小値を超えたかを設定/取得
        /// </summary>
        public bool IsRangeOver { get; set; }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public ValueChangedEventArgs(
            bool isNothing,
            bool isRangeOver)
        {
            this.IsNothing = isNothing;
            // A single flag covers both limits; which one was hit can be told only from the sender
            // button.
            this.IsRangeOver = isRangeOver;
        }
    }

    #endregion
}
