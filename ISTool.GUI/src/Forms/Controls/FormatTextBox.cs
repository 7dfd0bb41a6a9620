/*
 * A text box that accepts only text matching the regular expression in InputFormat. By default
 * this is any text, including empty, free of <, >, &, " and '. The base class calls checkInput on
 * every typed change, and the Text setter applies the same test to values assigned in code.
 */
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.Controls
{
    public partial class FormatTextBox : InputVerificationTextBox
    {
        #region public プロパティ

        /// <summary>
        /// 入力フォーマットを取得/設定する
        /// </summary>
        [System.ComponentModel.Category("表示")]
        [System.ComponentModel.Description("入力フォーマットを正規表現で取得/設定します")]
        public string InputFormat
        {
            get;
            set;
        }

        /// <summary>
        /// テキストを取得/設定する
        /// </summary>
        public override string Text
        {
            get
            {
                return base.Text;
            }
            set
            {
                // A rejected assignment empties the box; for example, assigning "a<b" under the
                // default pattern leaves "".
                base.Text = checkInput(value) ? value // 入力値のほうは、そのまま入れてチェックさせる(エラーロジック回避)
                                              : string.Empty;
            }
        }
        #endregion

        #region public メソッド

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public FormatTextBox()
        {
            InitializeComponent();
            this.InputFormat = @"^[^<>&""']*$";
        }
        #endregion

        #region protected 関数

        /// <summary>
        /// 入力チェック(どちらかというと出力チェックに近い)
        /// </summary>
        /// <param name="input"></param>
        /// <returns></returns>
        protected override bool checkInput(string input)
        {
            // Regex.IsMatch throws on a null input or pattern, so InputFormat must stay non-null.
            return System.Text.RegularExpressions.Regex.IsMatch(input, this.InputFormat);
        }
        #endregion
    }
}
