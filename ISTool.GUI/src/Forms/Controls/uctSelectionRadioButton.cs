/*
 * A radio button drawn entirely by its own OnPaint, without the standard check circle or text. It
 * fills its background with BackColor, centres Image if one is set, and frames a checked button
 * with a thick orange border.
 */
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;
using ISTool;

namespace ISTool.GUI.Forms.Controls
{
    #region uctSelectionRadioButton クラス

    /// <summary>
    /// ラジオボタンコントローラー定義クラス
    /// </summary>
    public class uctSelectionRadioButton : RadioButton
    {
        #region メンバ変数

        #region private

        /// <summary>非表示コンポーネント</summary>
        private IContainer components;

        #endregion

        #endregion

        #region メソッド

        #region 表示処理関連

        /// <summary>
        /// Paintイベントハンドラ（描画処理を行う）
        /// </summary>
        /// <param name="e">イベントパラメータ</param>
        protected override void OnPaint(PaintEventArgs e)
        {
            //背景色で四角を描く
            e.Graphics.FillRectangle(
                new SolidBrush(this.BackColor),
                e.ClipRectangle);

            //画像がある場合は画像を書く
            if (this.Image != null)
            {
                int x = 0;
                int y = 0;

                //画像を中央に配置する
                x = (this.Width - this.Image.Width) / 2;
                // Centring offsets: for example, a 58-pixel-wide button with a 32-pixel image
                // gives x = 13. An image larger than the button gets a negative offset and is
                // clipped on both sides.
                y = (this.Height - this.Image.Height) / 2;

                e.Graphics.DrawImage(
                    this.Image,
                    new Point(x, y));
            }

            //選択状態の時は枠を描く
            if (this.Checked)
            {
                // The 4-pixel pen is centred on the edges of the client rectangle, so part of the
                // border falls outside the control and is cut off.
                using (Pen p = new Pen(Color.Orange, 4f))
                {
                    e.Graphics.DrawRectangle(p, this.ClientRectangle);
                }
            }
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
            this.SuspendLayout();

            // グループボタンコントローラーの設定
            this.BackColor = System.Drawing.Color.White;
            this.Size = new System.Drawing.Size(58, 48);
            this.UseVisualStyleBackColor = false;

            this.ResumeLayout(false);
        }

        #endregion

        #endregion
    }

    #endregion
}
