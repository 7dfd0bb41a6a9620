/*
 * A text box that undoes any edit its checkInput hook rejects. After each text change, accepted
 * text is saved together with the caret position, and rejected text is replaced with the last
 * saved copy. KeyDown and MouseDown record the caret before an edit lands, so the revert puts the
 * caret back where it was. m_ignoreVerification stops the handler from re-validating while Text is
 * being set from inside this class.
 */
using System;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.Controls
{
    public partial class InputVerificationTextBox : TextBox
    {
        #region protected/privateフィールド
        /// <summary>テキスト変更前の入力文字列保存</summary>
        private string m_preText = "";

        /// <summary>カーソルの位置復帰用保存</summary>
        private int m_cursorPos;

        /// <summary>入力チェック無効指定</summary>
        private bool m_ignoreVerification;

        #endregion

        #region public メソッド

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public InputVerificationTextBox()
        {
            InitializeComponent();
        }
        #endregion

        #region protected 関数

        /// <summary>
        /// 強制的にテキストを修正し、以後の入力値をチェックしない
        /// 上位サーバから受信したデータをエラー無しで通すときに使用する
        /// </summary>
        /// <param name="text"></param>
        protected void SetTextForce(string text)
        {
            // The flag makes the TextChanged raised by this assignment skip validation. store()
            // then makes the forced text the value that later rejected edits revert to.
            m_ignoreVerification = true;
            Text = text;
            store();
            m_ignoreVerification = false;
        }

        /// <summary>
        /// 修正しないテキストボックスの文字列をバックアップ
        /// </summary>
        private void store()
        {
            m_preText = Text;
            m_cursorPos = SelectionStart;
        }

        /// <summary>
        /// 入力エラーだったことを通知し、修正しないテキストボックスの文字列を表示を保つ
        /// </summary>
        private void restore()
        {
            // Assigning Text here raises TextChanged again, and the flag keeps the handler from
            // validating the restored text.
            m_ignoreVerification = true;
            Text = m_preText;
            // Assigning Text moves the caret, so the saved position is applied afterwards.
            SelectionStart = m_cursorPos;
            m_ignoreVerification = false;
        }


        /// <summary>
        /// 入力値をチェックする
        /// </summary>
        /// <param name="input">変更後の入力値</param>
        /// <returns>入力値で良いならtrue、それ以外はfalseを返す</returns>
        protected virtual bool checkInput(string input)
        {
            return true;
        }
        #endregion


        #region イベントメソッド

        /// <summary>
        /// テキストボックスの文字列の変更イベント
        /// 入力が正しいか問い合わせて、必要に応じ入力値バックアップ又は戻すを行う。
        /// 強制修正モードの場合は、問い合わせずに入力を受け入れる。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void InputVerificationTextBox_TextChanged(object sender, EventArgs e)
        {
            if (m_ignoreVerification) { return; }

            // Example: text "ab" with the caret at 2; typing "<" under a pattern that forbids it
            // fails here, and restore() shows "ab" with the caret at 2.
            if (checkInput(Text))
            {
                store();
            }
            else
            {
                restore();
            }
        }

        /// <summary>
        /// 本テキスト上でマウスを押した場合にカーソル取得
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void InputVerificationTextBox_MouseDown(object sender, MouseEventArgs e)
        {
            m_cursorPos = SelectionStart;   //売った後に押したマウスボタンが離された時に発生するので、この時点で取得するしかない。
        }

        /// <summary>
        /// 本テキスト上でキーを押した場合にカーソル取得
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void InputVerificationTextBox_KeyDown(object sender, KeyEventArgs e)
        {
            // KeyDown fires before the character is inserted and TextChanged runs, so this is the
            // caret position from before the edit.
            m_cursorPos = SelectionStart;   //売った後に押したキーが離された時に発生するので、この時点で取得するしかない。
        }
        #endregion

    }
}
