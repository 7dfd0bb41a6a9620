/*
 * Edits the LCD floor-level settings of one CC: the number of displayed floors, one of six screen
 * layouts, and per floor a level name, a floor name and a plan image. The constructor builds one
 * uctFloorLevel per possible floor, once. loadData wraps the model in LCDFloorData, and dispData
 * loads a CC into it and binds every floor control to its FloorInfo, showing only floors up to
 * FloorNum. Before a change check, input check or save, updateFormData pulls the chosen layout and
 * the visible controls' text back into formData. checkInputErr fills errFloorNoList, which
 * decideData later passes to DelAreaOverGroup before SaveToModel.
 */
using ISTool.GUI.Controller;
using ISTool.GUI.Forms.Controls;
using ISTool.GUI.FormData;
using ISTool.GUI.Resources.ImageResource;
using ISTool.GUI.Resources.StringResource;
using ISTool.GUI.Utility;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.FloorSetting
{
    /// <summary>
    /// フロアレベル設定フォーム
    /// </summary>
    public partial class frmLCDFloorLevel : uctBase
    {
        #region フィールド

        /// <summary>
        /// データモデルコントローラ
        /// </summary>
        private ctlModel modelData;

        /// <summary>
        /// 画面表示用データ
        /// </summary>
        private LCDFloorData formData;

        /// <summary>
        /// フロアレイアウトボタン
        /// </summary>
        private Button[] btnLayout;

        /// <summary>
        /// 選択色ラベル
        /// </summary>
        private Label[] lblSelectColor;

        /// <summary>
        /// 階数設定ダイアログ
        /// </summary>
        private dlgSetFloorNum SetFloorNumDlg;

        /// <summary>
        /// エラー固定データ特定のためのフロアNO格納用
        /// </summary>
        private List<int> errFloorNoList;

        #endregion フィールド

        #region 初期処理

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public frmLCDFloorLevel() : base()
        {
            InitializeComponent();

            // This must run after InitializeComponent, because it reads the designer-created
            // layout buttons and labels and fills flpLCDFloor.
            initFormSetting();   // フォーム設定の初期化
        }

        /// <summary>
        /// データロード
        /// </summary>
        /// <param name="model">データモデルコントローラ</param>
        protected override void loadData(ctlModel model)
        {
            modelData = model;
            // formData is created once here and reused for every CC shown; dispData reloads it per
            // CC through LoadFromModel.
            formData = new LCDFloorData(model.DataModel);
        }

        #endregion 初期処理

        #region 共通メソッド

        /// <summary>
        /// 画面表示
        /// </summary>
        /// <param name="ccNo">表示CC番号</param>
        protected override void dispData(CcID_form ccNo)
        {
            // 画面表示用データロード
            formData.LoadFromModel(ccNo);

            // 階数設定
            lblFloorNum.Text = formData.FloorNum.ToString();

            // 表示フロア数
            if (formData.FloorNum > 0)
            {
                // With zero floors the layout selector is hidden, and updateFormData then stores
                // Layout1x1 regardless of the highlighted label.
                pnlLayout.Visible = true;
            }
            else
            {
                pnlLayout.Visible = false;
            }

            // フロアレイアウト
            dispFloorLayout((int)formData.GetFloorType());

            // フロアレベル
            foreach (uctFloorLevel uctFloor in flpLCDFloor.Controls)
            {
                // タブアウト設定
                uctFloor.TabStop = false;

                // コントロールの初期データ設定
                uctFloor.InitialControl(formData.GetLCDFloorInfo(uctFloor.FloorNo));

                // フロアNO以上のコントロールは非表示
                if (uctFloor.FloorNo <= formData.FloorNum)
                {
                    // コントロールの現在の順序
                    int controlIndex = flpLCDFloor.Controls.GetChildIndex(uctFloor);

                    // 退避してきた画像情報の表示
                    uctFloor.UpdateDisplay();

                    // 退避した順序位置をセットして表示
                    uctFloor.Visible = true;
                    // The child index read before Visible is set is reapplied, so the controls
                    // keep the descending floor order built in initFormSetting.
                    flpLCDFloor.Controls.SetChildIndex(uctFloor, controlIndex);
                }
                else
                {
                    // Floors above FloorNum stay bound to their FloorInfo but are hidden. After
                    // InitialControl's ClearDisplay they show no text or image.
                    uctFloor.Visible = false;
                }
            }

            // 表示位置をそろえる
            flpLCDFloor.ResetScrollPosition();
        }

        /// <summary>
        /// データ保存
        /// </summary>
        protected override void decideData()
        {
            // 範囲外となったフロアのデータを削除
            formData.DelAreaOverGroup(errFloorNoList);

            // データ収集
            formData.SaveToModel(out List<int> errCC_idList);

            // Each number SaveToModel returns in errCC_idList is listed after Label_Level in one
            // error message; an empty list shows nothing. The errFloorNoList used above is the
            // list filled by IsFloorTypeOver in checkInputErr, so that check is expected to have
            // run first.
            if (errCC_idList.Count > 0)
            {
                DisplayMessage.ShowErrMsg(Resources_Msg.Msg_Floorsetting_Err_SaveImg + "\n" + Resources_Msg.Label_Level + StringCreator.CreateErrNoList(errCC_idList));
            }
        }

        /// <summary>
        /// 入力チェック
        /// </summary>
        /// <returns>true:NG false;</returns>
        protected override bool checkInputErr()
        {
            // 画面上から更新チェック用のデータを取得
            updateFormData();

            // 階数が減ったら確認
            if (formData.IsDecreaseFloorNum())
            {
                // 階数が減ったよってメッセージ
                if (DisplayMessage.ShowQueMsg(Resources_Msg.Msg_Floorsetting_Confirm_DecreaseFloorNum) == DialogResult.Cancel)
                {
                    // true is the NG result. Declining the floor-count decrease ends the check
                    // here without asking about the layout.
                    return true;
                }
            }

            // エラー範囲外レベルは固定データ反映
            if (formData.IsFloorTypeOver(out errFloorNoList))
            {
                // As an out argument, errFloorNoList is reassigned on every call whether or not
                // IsFloorTypeOver returns true. The floor numbers it holds are listed in the
                // confirmation.
                if (DisplayMessage.ShowQueMsg(Resources_Msg.Msg_Floorsetting_Confirm_DecreaseImage + "\n" + Resources_Msg.Label_Level + StringCreator.CreateErrNoList(errFloorNoList)) == DialogResult.Cancel)
                {
                    // true is the NG result: the user declined the confirmation about images on
                    // the floors listed in errFloorNoList.
                    return true;
                }
            }

            // false means no objection: either neither condition applied, or the user confirmed
            // each question.
            return false;
        }

        /// <summary>
        /// データ変更チェック
        /// </summary>
        /// <returns>true:変更あり</returns>
        protected override bool isDataChanged()
        {
            // 画面上から更新チェック用のデータを取得
            updateFormData();

            // updateFormData runs first so the comparison sees unsaved text-box edits and the
            // current layout highlight.
            return formData.IsDataChanged();
        }

        /// <summary>
        /// 入力情報から表示データ更新
        /// </summary>
        private void updateFormData()
        {
            // 階数情報は直接変更する人がいないので入力後データから
            if (formData.FloorNum == 0)
            {
                // With no floors there is no visible layout choice, so the type is fixed to
                // Layout1x1.
                formData.SetFloorType(FloorInfo.FloorTypeList.Layout1x1); // 階数が0のときは 1x1で定義
            }
            else
            {
                // The highlight index is cast straight to FloorTypeList. So the button order 0 to
                // 5 (images 1x1, 1x2, 2x1, 1x3, 2x2, 2x3) must match the enum's numeric values,
                // the same mapping dispData uses in reverse.
                formData.SetFloorType((FloorInfo.FloorTypeList)getFloorLayout());
            }

            foreach (uctFloorLevel uctFloor in flpLCDFloor.Controls)
            {
                // Hidden controls are skipped, so data for floors above FloorNum stays in formData
                // rather than being overwritten with the blank text ClearDisplay left.
                if (uctFloor.Visible)
                {
                    uctFloor.UpdateFormData();
                }
            }
        }

        #endregion 共通メソッド

        #region コントロールイベントメソッド

        /// <summary>
        /// 設定ボタンクリック
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnSetting_Click(object sender, EventArgs e)
        {
            // ダイアログに現在の値をセット
            SetFloorNumDlg.FloorNum = formData.FloorNum;

            // 表示数設定ダイアログ表示
            if (SetFloorNumDlg.ShowDialog() == DialogResult.Cancel)
            {
                // Cancelling leaves both the data and the display untouched.
                return;
            }

            // 数字に変更がなかったら何もしない
            if (SetFloorNumDlg.FloorNum == formData.FloorNum)
            {
                // An unchanged count likewise changes nothing.
                return;
            }

            // 現在の表示中フロア数を退避
            int memOldFloorNum = formData.FloorNum;

            // 一旦変更前の画面表示設定要素をデータの方に反映する
            formData.FloorNum = SetFloorNumDlg.FloorNum;
            // FloorNum is updated first, so the layout type is derived from the new count (0 gives
            // Layout1x1). Meanwhile the text of controls still visible under the old count is
            // copied into formData before any of them is cleared below.
            updateFormData();

            // フロア数に変更があったら画面表示
            lblFloorNum.Text = formData.FloorNum.ToString();

            if (formData.FloorNum > 0)
            {
                pnlLayout.Visible = true;
            }
            else
            {
                pnlLayout.Visible = false;
            }

            // フロアレベル
            foreach (uctFloorLevel uctFloor in flpLCDFloor.Controls)
            {
                // フロアNO以上のコントロールは非表示
                if (uctFloor.FloorNo <= formData.FloorNum)
                {
                    // コントロールの現在の順序
                    int controlIndex = flpLCDFloor.Controls.GetChildIndex(uctFloor);

                    // Only floors newly brought into range load their text and image from
                    // formData; floors already visible keep their current display. Example: going
                    // from 3 to 5 refreshes floors 4 and 5 only. Going from 5 to 2 clears and
                    // hides floors 3 to 5, whose data stays in formData and shows again if the
                    // count is raised before saving.
                    if (uctFloor.FloorNo > memOldFloorNum)
                    {
                        // 退避してきた画像情報の表示
                        uctFloor.UpdateDisplay();
                    }

                    // 退避した順序位置をセットして表示
                    uctFloor.Visible = true;
                    flpLCDFloor.Controls.SetChildIndex(uctFloor, controlIndex);
                }
                else
                {
                    // ClearDisplay disposes the plan image and blanks the boxes, but leaves the
                    // bound FloorInfo untouched.
                    uctFloor.ClearDisplay();
                    uctFloor.Visible = false;
                }
            }
        }

        #region フロアレイアウトボタン

        /// <summary>
        /// 初期表示時の設定
        /// </summary>
        private void initFormSetting()
        {
            // ボタンまとめておく
            btnLayout = new Button[]
                    { btnLayout1, btnLayout2, btnLayout3, btnLayout4, btnLayout5, btnLayout6 };

            // lblSelectColor[i] is the highlight for btnLayout[i]; btnLayout_Click,
            // dispFloorLayout and getFloorLayout all depend on this shared index.
            lblSelectColor = new Label[]
                    { lblSelectColor1, lblSelectColor2, lblSelectColor3, lblSelectColor4, lblSelectColor5, lblSelectColor6 };

            // ボタン画像登録
            btnLayout1.Image = Resources_Icon_Etc.Layout1x1;
            btnLayout2.Image = Resources_Icon_Etc.Layout1x2;
            btnLayout3.Image = Resources_Icon_Etc.Layout2x1;
            btnLayout4.Image = Resources_Icon_Etc.Layout1x3;
            btnLayout5.Image = Resources_Icon_Etc.Layout2x2;
            btnLayout6.Image = Resources_Icon_Etc.Layout2x3;

            // フロアレイアウトアウトパネル初期化
            flpLCDFloor.Controls.Clear();

            // フロアレベル
            for (int CtlNo = LCDFloorData.GetMaxFloorNum(); CtlNo >= 1; CtlNo--)
            {
                // Controls are added from the maximum floor down to 1, so the flow panel lists the
                // highest floor first. Each control is created once and reused for every CC.
                uctFloorLevel uctFloor = new uctFloorLevel(CtlNo);

                flpLCDFloor.Controls.Add(uctFloor);
            }

            // 現階数設定ダイアログ説定
            SetFloorNumDlg = new dlgSetFloorNum(LCDFloorData.GetMaxFloorNum());
        }

        /// <summary>
        /// レイアウトボタンクリック
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnLayout_Click(object sender, EventArgs e)
        {
            // The clicked button's position in btnLayout selects the highlight to show; a sender
            // not in the array changes nothing.
            Button ClickButton = (Button)sender;

            int idx = 0;

            foreach (Button BtnFloorType in btnLayout)
            {
                if (ClickButton.Equals(BtnFloorType))
                {
                    dispFloorLayout(idx);
                    return;
                }

                idx++;
            }
        }

        /// <summary>
        /// フロアレイアウトの反映
        /// </summary>
        /// <param name="idx">レイアウト種類インデックス</param>
        private void dispFloorLayout(int idx)
        {
            int i = 0;

            foreach (Label lblColor in lblSelectColor)
            {
                // Exactly one label is shown for idx 0 to 5; any other idx hides all six.
                if (i == idx)
                {
                    lblColor.Visible = true;
                }
                else
                {
                    lblColor.Visible = false;
                }

                i++;
            }
        }

        /// <summary>
        /// 選択されているレイアウトインデックスを取得する
        /// </summary>
        /// <returns>レイアウトインデックス</returns>
        private int getFloorLayout()
        {
            int i = 0;

            foreach (Label lblColor in lblSelectColor)
            {
                // This returns the index of the first visible highlight. If none is visible, the
                // loop finishes with i equal to the array length, 6.
                if (lblColor.Visible)
                {
                    break;
                }

                i++;
            }

            return i;
        }

        #endregion フロアレイアウトボタン

        #endregion コントロールイベントメソッド
    }
}
