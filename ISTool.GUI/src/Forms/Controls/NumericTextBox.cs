/*
 * A text box that accepts only decimal numbers within a set count of integer and fractional
 * digits, with negatives optional. checkInput accepts or rejects a candidate string and keeps the
 * parsed number in m_value, or null when the text is blank or half-typed. Value exposes that
 * number; setting Value rounds it to Decimals places and writes the formatted text through
 * SetTextForce. Disits and Decimals start at 0, so both must be set before a number such as "0.5"
 * can be accepted; AllowMinus starts at true.
 */
using System;
using System.ComponentModel;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.Controls
{
    /// <summary>
    /// 数字のみが入力可能なテキストボックス
    /// </summary>
    public class NumericTextBox : InputVerificationTextBox
    {
        /// <summary>非表示デザイナー</summary>
        private System.ComponentModel.IContainer components;
        /// <summary>値</summary>
        private decimal? m_value;

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public NumericTextBox()
        {
            // コントロールを初期化します
            InitializeComponent();

            // 規定値
            AllowMinus = true;
        }

        /// <summary>
        /// 入力可能な整数部の桁数を取得/設定します
        /// </summary>
        [Category("表示")]
        [Description("入力可能な整数部の桁数を取得/設定します")]
        public int Disits { get; set; }

        /// <summary>
        /// 入力可能な小数部の桁数を取得/設定します
        /// </summary>
        [Category("表示")]
        [Description("入力可能な小数部の桁数を取得/設定します")]
        public int Decimals { get; set; }

        /// <summary>
        /// 負数が入力可能かどうかを取得/設定します
        /// </summary>
        /// <remarks>
        /// True :　可能
        /// False：　不可能
        /// </remarks>
        [Category("表示")]
        [Description("負数が入力可能かどうかを取得/設定します")]
        public bool AllowMinus { get; set; }

        /// <summary>
        /// 値
        /// </summary>
        public decimal? Value
        {
            get
            {
                return m_value;
            }

            set
            {
                m_value = value;

                string text = null;

                if (m_value.HasValue)
                {
                    // Rounds half away from zero; for example, with Decimals 1, 2.25 becomes 2.3
                    // and -2.25 becomes -2.3.
                    decimal moddedValue =
                        Math.Round(
                            m_value.Value,
                            Decimals,
                            MidpointRounding.AwayFromZero);

                    // The format string becomes, for example, "{0:f2}", so 5 with Decimals 2 is
                    // shown as "5.00".
                    text = string.Format(
                        "{0:f" + Decimals.ToString() + "}",
                        moddedValue);
                }

                // text stays null when Value holds no number.
                this.SetTextForce(text);
            }
        }

        /// <summary>
        /// テキストボックスに入力されたメッセージをチェックします。
        /// </summary>
        /// <param name="input">入力値</param>
        /// <returns>チェック結果</returns>
        protected override bool checkInput(string input)
        {
            // Empty or null input is accepted and clears the stored number.
            if (string.IsNullOrEmpty(input))
            {
                // 空文字列はOK（nullにすり替える）
                m_value = null;
                return true;
            }

            // 数値に変換できるかチェック
            decimal intValue;
            // decimal.TryParse here uses the current culture and also accepts surrounding
            // whitespace and thousands separators; those characters stay in the string and count
            // toward the digit limits below.
            if (decimal.TryParse(input, out intValue))
            {
                // 負数チェック
                if (!AllowMinus && (0 > intValue))
                {
                    // The check is on the parsed value, so "-0" passes even when AllowMinus is
                    // false, because it parses to zero.
                    return false;
                }


                // Signs are removed before counting, so "-12" counts as two integer digits.
                string inputValue = input;
                // 正負符号を取り除く
                inputValue =
                    inputValue.Replace(
                        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NegativeSign,
                        "");

                inputValue =
                    inputValue.Replace(
                        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.PositiveSign,
                        "");

                // 整数と小数点を分けておく
                inputValue =
                    inputValue.Replace(
                        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator,
                        "#");

                // 整数部の桁数チェック
                if (Regex.Replace(
                        inputValue,
                        "#.*",
                        "").Length > Disits)
                {
                    // Everything from the first '#' onward is cut off and the remaining characters
                    // are counted, leading zeros included. For example, Disits 3 rejects "1234.5"
                    // and "0012" but accepts "123.45".
                    return false;
                }

                // 小数部の桁数チェック
                string decimalString = "";
                if (inputValue.Contains("#"))
                {
                    // The greedy pattern keeps only what follows the last '#'; for example,
                    // "12#345" gives "345".
                    decimalString =
                        Regex.Replace(inputValue, ".*#", "");
                }
                // For example, Decimals 2 rejects "1.234"; with Decimals 0, "1." still passes
                // because its fractional part is empty.
                if (decimalString.Length > Decimals)
                {
                    return false;
                }

                // The original string, sign included, is converted with the current culture.
                m_value = System.Convert.ToDecimal(input);

                return true;
            }
            else
            {
                // 入力途中（末尾に0を補うと数値になる）の場合は値なしで許可
                if (decimal.TryParse(input + "0", out intValue))
                {
                    // Input that parses only after a trailing "0" is added, such as a lone "-" or
                    // ".", is accepted with no stored number; no sign or digit-count rules are
                    // applied on this path.
                    m_value = null;
                    return true;
                }
                // Anything else, such as "abc", is rejected.
                return false;
            }
        }

        /// <summary>
        /// 使用するリソースに対してクリーンアップを実行します。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing &&
                (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナで生成されたコード

        /// <summary>
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.SuspendLayout();

            // NumericTextBox
            this.ImeMode = ImeMode.Disable;

            this.ResumeLayout(false);
        }

        #endregion
    }
}
