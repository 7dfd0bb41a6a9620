/*
 * Version dialog that shows a logo and a tool icon, plus the running executable's file version
 * read on load. The version is formatted as major.minor with the minor part padded to two digits,
 * so file version 3.5 shows as 3.05; build and revision are left out.
 */
using System;
using System.Windows.Forms;
using ISTool.GUI.Resources;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// バージョン表示ダイアログ
    /// </summary>
    public partial class dlgDispVersion : Form
    {
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public dlgDispVersion()
        {
            // The icon resource is converted with ToBitmap because PictureBox.Image takes an
            // Image.
            InitializeComponent();

            //Logo画像セット
            this.picLogo.Image = ImageResource.Resources_Icon_Etc.Logo;

            //工具アイコン画像セット
            this.picIcon.Image = ImageResource.Resources_Icon_Etc.ToolIcon.ToBitmap();
        }

        /// <summary>
        /// ロード時の処理
        /// </summary>
        private void dlgDispVersion_Load(object sender, EventArgs e)
        {
            //ファイルのバージョン情報を取得
            System.Diagnostics.FileVersionInfo fileVersionInfo =
                System.Diagnostics.FileVersionInfo.GetVersionInfo(Application.ExecutablePath);

            //バージョン情報をセット
            this.lblVersion.Text =
                String.Join(".", new string[] {
                    fileVersionInfo.FileMajorPart.ToString() ,
                    fileVersionInfo.FileMinorPart.ToString("d2") });
        }
    }
}
