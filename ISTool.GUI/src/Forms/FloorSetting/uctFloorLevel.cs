/*
 * A user control for one floor level that shows a level name, a floor name and a plan image, all
 * bound to a FloorInfo supplied by the owning form. InitialControl binds the data and blanks the
 * display. UpdateDisplay copies the data into the controls, and UpdateFormData copies the trimmed
 * text back. Loading or clearing a plan writes to the FloorInfo immediately and replaces the shown
 * image. The control owns the image in picPlan and disposes it on every replacement, on every
 * clear and when its handle is destroyed.
 */
using ISTool.GUI.Forms.Controls;
using ISTool.GUI.FormData;
using ISTool.GUI.Resources.StringResource;
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.FloorSetting
{
    /// <summary>
    /// フロアレベルユーザーコントロール
    /// </summary>
    public partial class uctFloorLevel : UserControl
    {
        #region フィールド

        /// <summary>
        /// フロア情報
        /// </summary>
        private FloorInfo formData;

        #endregion フィールド

        #region プロパティ

        /// <summary>
        /// 階層番号
        /// </summary>
        public int FloorNo { get; set; }

        /// <summary>
        /// 登録されている平面図
        /// </summary>
        public Image PlanImage
        {
            get
            {
                // The returned image is disposed by this control the next time the plan is
                // replaced or cleared, so callers must not keep it past that.
                return picPlan.Image;
            }
        }

        #endregion プロパティ

        #region 初期処理

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="floorNo"></param>
        public uctFloorLevel(int floorNo)
        {
            // After the child controls are built, HandleDestroyed is hooked so the shown plan
            // bitmap is disposed when the window handle goes away.
            InitializeComponent();

            // 破棄イベント登録
            this.HandleDestroyed += new EventHandler(uctFloorLevel_HandleDestroyed);

            FloorNo = floorNo;

            // FloorNo is fixed per instance; the owning form compares it with FloorNum and uses it
            // to fetch this floor's FloorInfo.
            lblFloorNo.Text = floorNo.ToString();   // 表示フロア番号
        }

        /// <summary>
        /// 初期設定処理
        /// </summary>
        /// <param name="data">フォームデータ</param>
        public void InitialControl(FloorInfo data)
        {
            formData = data;

            // Binding does not display the data; the owner calls UpdateDisplay afterwards for the
            // floors it shows.
            ClearDisplay();
        }

        /// <summary>
        /// 表示クリア
        /// </summary>
        public void ClearDisplay()
        {
            txtLevelName.Text = "";
            txtFloorName.Text = "";

            // Only the display is emptied; the bound FloorInfo keeps its names and image, so a
            // later UpdateDisplay restores them.
            disposePlan();
        }

        /// <summary>
        /// モデルイメージ更新
        /// </summary>
        public void UpdateDisplay()
        {
            txtLevelName.Text = formData.LevelName;
            txtFloorName.Text = formData.FloorName;

            // The image is requested at the picture box's current size, and from here on this
            // control owns it.
            setPlan(formData.GetPlanImage(picPlan.Width, picPlan.Height));
        }

        /// <summary>
        /// モデルイメージ保存
        /// </summary>
        public void UpdateFormData()
        {
            // SetFloorData takes the floor name first, then the level name. Both are trimmed, so
            // leading and trailing spaces never reach the data.
            formData.SetFloorData(txtFloorName.Text.Trim(), txtLevelName.Text.Trim());
        }

        #endregion 初期処理

        #region 共通処理

        /// <summary>
        /// 表示
        /// </summary>
        /// <param name="newImage"></param>
        private void setPlan(Image newImage)
        {
            // 以前の表示をクリア
            disposePlan();

            // 簡易モデル表示
            picPlan.Image = newImage;
        }

        /// <summary>
        /// クリア処理
        /// </summary>
        private void disposePlan()
        {
            // 以前の表示をクリア
            if (picPlan.Image != null)
            {
                // Disposing frees the bitmap, and setting null stops the picture box from painting
                // a disposed image. A second call then does nothing.
                picPlan.Image.Dispose();
                picPlan.Image = null;
            }
        }

        #endregion 共通処理

        #region コントロールイベントメソッド

        /// <summary>
        /// 読込ボタンクリック
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnRead_Click(object sender, EventArgs e)
        {
            OpenFileDialog loadImage = new OpenFileDialog();     // ファイルオープンダイアログ
            // The file-type filter text comes from the resource strings.
            loadImage.Filter = Resources_Etc.PlanImage_FileDialog_Filter;

            // ダイアログを表示する
            if (loadImage.ShowDialog() == DialogResult.Cancel)
            {
                return;
            }

            // ファイルパス取得
            string path = loadImage.FileName;

            // 指定したパスの存在確認
            if (File.Exists(path))
            {
                // If the chosen file no longer exists, the click does nothing. An image that
                // IsValidImage rejects shows its message and leaves both data and display
                // unchanged.
                if (!formData.IsValidImage(path, false, out string errMsg))
                {
                    // エラー
                    DisplayMessage.ShowErrMsg(errMsg);
                    return;
                }

                // The path is stored in FloorInfo at once, before the owning form's decision step.
                formData.SetPlanImage(path);

                setPlan(formData.GetPlanImage(picPlan.Size.Width, picPlan.Size.Height));
            }
        }

        /// <summary>
        /// クリアボタンクリック
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnClear_Click(object sender, EventArgs e)
        {
            if (DisplayMessage.ShowQueMsg(Resources.StringResource.Resources_Msg.Msg_Floorsetting_Confirm_Clear) == DialogResult.Cancel)
            {
                return;
            }

            // Only the plan image is reset to the default; the name boxes are not touched.
            formData.SetDefaultImage();

            setPlan(formData.GetDefaultImage(picPlan.Width, picPlan.Height));
        }

        private void uctFloorLevel_HandleDestroyed(object sender, EventArgs e)
        {
            // ビットマップデータ消去
            disposePlan();
        }

        #endregion コントロールイベントメソッド
    }
}
