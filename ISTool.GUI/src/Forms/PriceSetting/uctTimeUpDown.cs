/*
 * Extends NumericUpDown for two-digit time fields. The buttons wrap between Minimum and Maximum,
 * and the text box is capped at two characters. Any non-digit that reaches the box is stripped,
 * and the caret position saved on the last key press is restored. The Text override left-pads with
 * zeros to MinDigits.
 */
using Microsoft.VisualBasic;
using System;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.PriceSetting {
    /// <summary>NumericUpDownの時間専用のコントロール</summary>
    public class uctTimeUpDown : System.Windows.Forms.NumericUpDown {

        #region ユーザコントロール プロパティ拡張

        /// <summary>[外観]テキストボックスに表示する数値の最低桁数を取得/設定します</summary>
        [System.ComponentModel.Category("外観"), System.ComponentModel.Description("テキストボックスに表示する数値の最低桁数を取得/設定します")]
        public int MinDigits { get; set; }

        /// <summary>カーソル位置を保持する変数</summary>
        private int CurrentPos { get; set; }

        #endregion

        /// <summary>コンストラクタ</summary>
        public uctTimeUpDown() {
            this.MinDigits = 1;

            // テキストボックスの最大文字数を設定
            var tbx = this.Controls[1] as TextBox;
            if (tbx != null) {
                // The cap is applied only if child 1 is a TextBox.
                tbx.MaxLength = 2;
            }
        }

        /// <summary>テキストプロパティ</summary>
        public override string Text {
            get {
                return base.Text;
            }
            set {
                if (value != null) {
                    // For example, "7" with MinDigits 2 becomes "07", and a longer string stays
                    // unchanged.
                    base.Text = value.ToString().PadLeft(this.MinDigits, '0');
                } else {
                    base.Text = null;
                }
            }
        }

        /// <summary>下ボタン</summary>
        public override void DownButton() {
            var pre = this.Value;

            base.DownButton();   // 数値をデクリメント

            // Checks the value from before the decrement, so a minute of 0 becomes 59.
            if (pre <= this.Minimum) {
                this.Value = this.Maximum; 
            }
        }

        /// <summary>上ボタン</summary>
        public override void UpButton() {
            var pre = this.Value;

            base.UpButton();

            // A minute of 59 becomes 0, and an hour of 24 becomes 0.
            if (pre >= this.Maximum) {
                this.Value = this.Minimum;
            }
        }

        /// <summary>テキストが変更された時の入力制限</summary>
        /// <param name="source">イベント発生元</param>
        /// <param name="e">イベント引数</param>
        protected override void OnTextBoxTextChanged(object source, EventArgs e) {
            base.OnTextBoxTextChanged(source, e);
            var tbx = source as TextBox;
            if (tbx != null) {
                var onlyDigits = tbx.Text.Where(ch => Char.IsDigit(ch));
                if (onlyDigits.Count() != tbx.Text.Length) {
                    // Setting Text raises this handler again, but the text is now all digits, so
                    // it does not repeat.
                    tbx.Text = new String(onlyDigits.ToArray());
                    tbx.SelectionStart = this.CurrentPos;
                }
            }
        }

        /// <summary>キー入力した時のカーソル位置</summary>
        /// <param name="source">イベント発生元</param>
        /// <param name="e">イベント引数</param>
        protected override void OnTextBoxKeyPress(object source, KeyPressEventArgs e) {
            base.OnTextBoxKeyPress(source, e);
            var tbx = source as TextBox;
            if (tbx != null) {
                // KeyPress runs before the character is inserted, so this is the position the
                // character would take.
                this.CurrentPos = tbx.SelectionStart;
            }
        }
    }
}
