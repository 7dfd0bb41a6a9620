/*
 * Shows one license's name, usage state and six-part number, and hands the edited number back.
 * DispData stores the supplied RegistLicenseInfo in m_fdat and fills the labels and six text
 * boxes. UpdateFormdata writes the boxes back into m_fdat, so DispData must run first or m_fdat is
 * null.
 */
using System;
using System.Windows.Forms;

using static ISTool.GUI.FormData.RegistLicenseData;
using ISTool.GUI.Forms.Controls;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// ライセンス登録画面用のユーザーコントロール
    /// </summary>
    public partial class uctRegistLicense : UserControl
    {
        #region フィールド変数宣言

        //表示データ
        RegistLicenseInfo m_fdat;

        #endregion

        #region プロパティ

        /// <summary>
        /// 使用状態プロパティ
        /// </summary>
        public string UseState
        {
            set { lblUseState.Text = value; }
        }

        /// <summary>
        /// ライセンス番号プロパティ
        /// </summary>
        public string[] LicenseNo
        {
            get
            {
                // Segments are ordered box 1 through box 6, and a new array is built on each read.
                string[] ary = {txtLicenseNo1.Text, txtLicenseNo2.Text, txtLicenseNo3.Text,
                                txtLicenseNo4.Text, txtLicenseNo5.Text, txtLicenseNo6.Text};
                return ary;
            }
            set
            {
                // Needs at least six elements, and any beyond six are ignored. A shorter array
                // throws partway through, after the earlier boxes have already been set.
                txtLicenseNo1.Text = value[0];
                txtLicenseNo2.Text = value[1];
                txtLicenseNo3.Text = value[2];
                txtLicenseNo4.Text = value[3];
                txtLicenseNo5.Text = value[4];
                txtLicenseNo6.Text = value[5];
            }
        }

        #endregion

        #region コンストラクタ

        public uctRegistLicense()
        {
            InitializeComponent();
        }

        #endregion

        #region パブリックメソッド

        /// <summary>
        /// フォームデータを表示データにセットする
        /// </summary>
        /// <param name="formData">フォームデータ</param>
        public void DispData(RegistLicenseInfo formData)
        {
            m_fdat = formData;

            lblLicenseName.Text = m_fdat.LicenseName;
            UseState = m_fdat.UseState;
            LicenseNo = m_fdat.LicenseNo;
        }

        /// <summary>
        /// フォームデータを更新する
        /// </summary>
        public void UpdateFormdata()
        {

            // Stores a fresh array from the getter, holding whatever the boxes show now.
            m_fdat.LicenseNo = LicenseNo;
        }
        #endregion

        #region イベント処理
        /// <summary>
        /// ライセンス番号Leave時イベント
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void txtLicenseNo_Leave(object sender, EventArgs e)
        {
            // The designer wires all six number boxes to this one handler, so sender tells which
            // box lost focus.
            TextBox txt = (TextBox)sender;
            // Uses the current culture, so "ab12" becomes "AB12" when focus leaves.
            txt.Text = txt.Text.ToUpper();
        }

        #endregion
    }
}
