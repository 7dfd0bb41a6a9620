/*
 * Lets the user edit, for the selected parent unit, which parent units it manages and its web
 * floor settings, holding the edits in a WebFloorData built from the model. The constructor
 * creates fixed pools of parent-unit rows and floor controls once, at their maximum counts, and
 * later code only refreshes, shows or hides them. Display, floor-count change and copy each pass
 * their work to the wait dialog with arguments packed in an object array, and the handler unpacks
 * them and changes the screen inside Invoke. Edits are copied back from the visible controls by
 * updateFormData before any check or save. errFloorNoList is filled only by checkInputErr and then
 * read by decideData.
 */
using ISTool.GUI.Controller;
using ISTool.GUI.FormData;
using ISTool.GUI.Resources.StringResource;
using ISTool.GUI.Utility;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.FloorSetting
{
    /// <summary>
    /// WEB用フロア設定画面クラス
    /// </summary>
    public partial class frmWebFloorLevel : uctBase
    {
        /// <summary>モデルデータ操作オブジェクト</summary>
        private ctlModel modelData;
        /// <summary>画面表示データクラス</summary>
        private WebFloorData formData;
        /// <summary>フロア数設定画面</summary>
        private dlgSetFloorNum SetFloorNumDlg;
        /// <summary>フロア数コピー画面</summary>
        private dlgCopyFloor CopyFloorDlg;
        /// <summary>画面更新中画面</summary>
        private dlgDispWait DispWaitDlg;

        /// <summary>エラー画像フロアNoリスト</summary>
        private List<int> errFloorNoList;

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public frmWebFloorLevel()
        {
            // Must come first, because initFormSetting fills flpMngCC and flpWebFloor, which are
            // created here.
            InitializeComponent();

            initFormSetting();
        }

        /// <summary>
        /// モデルからのデータ取得
        /// </summary>
        /// <param name="model">モデルクラス</param>
        protected override void loadData(ctlModel model)
        {
            // Kept so that btnCopy_Click can later list the selectable parent units from the same
            // model.
            modelData = model;
            formData = new WebFloorData(model.DataModel);
        }

        /// <summary>
        /// 選択可能な親機リストアイテムを取得
        /// </summary>
        /// <param name="model">モデルクラス</param>
        /// <returns>親機リストアイテム</returns>
        protected override ComboBoxData[] getSelectableCcs(ctlModel model)
        {
            return model.EnumerateParentCCs();
        }

        /// <summary>
        /// 親機IDに対応する画面データの取得、画面表示
        /// </summary>
        /// <param name="ccNo">親機ID</param>
        protected override void dispData(CcID_form ccNo)
        {
            DispWaitDlg.DispMsg = Resources_Msg.Msg_Floorsetting_Info_UpdateDisplay;
            DispWaitDlg.ProcAction = dispData_Bakground;
            DispWaitDlg.Arg = new object[] { ccNo };
            // The handler reads the parent ID back from Arg[0].
            DispWaitDlg.ShowDialog();
        }

        private void dispData_Bakground(object[] args)
        {
            CcID_form ccNo = (CcID_form)args[0];

            // Invoke runs the body on the thread that owns the controls, so every read of formData
            // and every control change happens there even if the caller is another thread.
            this.Invoke((MethodInvoker)(() =>
            {
                formData.LoadFromModel(ccNo, true);

                lblFloorNum.Text = formData.FloorNum.ToString();

                    //管理対象親機
                    int i = 0;
                // Rows are matched to parent units by position, and rows past the end of the list
                // are hidden. For example, with 8 rows and 3 parent units, rows 0 to 2 are filled
                // and shown and rows 3 to 7 are hidden.
                List<CcID_form> mngCcList = formData.GetCcList();
                foreach (uctManagementCC uctMng in flpMngCC.Controls)
                {
                    uctMng.TabStop = false;
                        if (i < mngCcList.Count)
                        {
                        uctMng.UpdateDisplay(mngCcList[i], formData.IsMngCc(mngCcList[i]));
                        uctMng.Visible = true;

                        // The row for the parent unit being edited is disabled, so its own tick
                        // cannot be changed here.
                        uctMng.Enabled = ccNo.Equals(mngCcList[i]) ? false : true;
                        }
                        else
                        {
                        uctMng.Visible = false;
                        }
                        i++;
                }

                //WEBフロア
                foreach (uctFloorLevel uctFloor in flpWebFloor.Controls)
                {
                        uctFloor.TabStop = false;
                        // Every floor control is reinitialised, hidden ones too, so no floor keeps
                        // data from the previously shown parent unit.
                        uctFloor.InitialControl(formData.GetWebFloorInfo(uctFloor.FloorNo));
                    
                    // Floors 1 to FloorNum are shown. With FloorNum 3, only the controls for
                    // floors 3, 2 and 1 are visible.
                    if (uctFloor.FloorNo <= formData.FloorNum)
                    {
                        // The position is saved and restored around the update so the control
                        // stays in its place in the descending floor order.
                        int childIdx = flpWebFloor.Controls.GetChildIndex(uctFloor);

                        uctFloor.UpdateDisplay();
                        uctFloor.Visible = true;

                        flpWebFloor.Controls.SetChildIndex(uctFloor, childIdx);
                    }
                    else
                    {
                        uctFloor.Visible = false;
                    }
                    }

                    // Both lists scroll back to the top for the newly shown parent unit.
                    flpMngCC.ResetScrollPosition();
                    flpWebFloor.ResetScrollPosition();
                }));
        }

        /// <summary>
        /// 書き込み処理
        /// </summary>
        protected override void decideData()
        {
            //管理対象親機がない場合自親機を設定
            formData.DelUnManageGroup();

            //拡大しないフロアは画像を削除
            formData.DelDecreaseImageSize(errFloorNoList);

            List<int> errList;
            // errList receives the floors whose images failed to save, and they are reported
            // together in one message below.
            formData.SaveToModel(getSelectingCc(), out errList);

            if (errList.Count > 0)
            {
                DisplayMessage.ShowErrMsg(Resources_Msg.Msg_Floorsetting_Err_SaveImg + "\n" + Resources_Msg.Label_Level + StringCreator.CreateErrNoList(errList));
            }
        }

        /// <summary>
        /// 書き込み前エラーチェック
        /// </summary>
        /// <returns>エラー判定</returns>
        protected override bool checkInputErr()
        {
            // Screen edits are pushed into formData first, so the checks judge the current input.
            updateFormData();

            //フロア数減少
            if (formData.IsDecreaseFloorNum())
            {
                if (DisplayMessage.ShowQueMsg(Resources_Msg.Msg_Floorsetting_Confirm_DecreaseFloorNum) == DialogResult.Cancel)
                {
                    // Returning true means the write stops. Each confirmation is asked in turn,
                    // and a Cancel skips every later one.
                    return true;
                }
            }

            //管理対象親機がない
            if (formData.IsUnManageCC())
            {
                if (DisplayMessage.ShowQueMsg(Resources_Msg.Msg_Floorsetting_Confirm_UnManage) == DialogResult.Cancel)
                {
                    return true;
                }
            }

            //画像サイズ変更
            if (formData.IsDecreaseImageSize(out errFloorNoList))
            {
                // IsDecreaseImageSize fills errFloorNoList, which stays in the field so that
                // decideData can remove images for those floors.
                if (DisplayMessage.ShowQueMsg(Resources_Msg.Msg_Floorsetting_Confirm_DecreaseImage + "\n" + Resources_Msg.Label_Level + StringCreator.CreateErrNoList(errFloorNoList)) == DialogResult.Cancel)
                {
                    return true;
                }
            }

            // No confirmation was needed, or the user accepted every one, so the write may go
            // ahead.
            return false;
        }

        /// <summary>
        /// 表示データの更新チェック
        /// </summary>
        /// <returns>更新有無</returns>
        protected override bool isDataChanged()
        {
            // Edits are synchronised first, so the comparison sees what is on screen.
            updateFormData();
            return formData.IsDataChanged();
        }

        /// <summary>
        /// 画面表示→データ反映
        /// </summary>
        private void updateFormData()
        {
            //管理対象親機
            var mngCcList = new List<CcID_form>();
            foreach (uctManagementCC uctMng in flpMngCC.Controls)
            {
                // Only visible, ticked rows count. A hidden row is ignored even if its box was
                // ticked earlier.
                if (uctMng.Visible && uctMng.IsMngCC)
                {
                    mngCcList.Add(uctMng.CcNo);
                }
            }
            formData.SetMngCc(mngCcList);

            //WEBフロア
            foreach (uctFloorLevel uctFloor in flpWebFloor.Controls)
            {
                // Floors above the current floor count are hidden and are not written back.
                if (uctFloor.Visible)
                {
                    uctFloor.UpdateFormData();
                }
            }
        }

        /// <summary>
        /// フロア数設定ボタンクリック
        /// </summary>
        /// <param name="sender">送信元オブジェクト</param>
        /// <param name="e">イベント引数クラス</param>
        private void btnSetting_Click(object sender, EventArgs e)
        {
            SetFloorNumDlg.FloorNum = formData.FloorNum;
            // On Cancel, or when the count is unchanged, nothing is touched.
            if (SetFloorNumDlg.ShowDialog() == DialogResult.Cancel) return;
            if (SetFloorNumDlg.FloorNum == formData.FloorNum) return;

            // The old count lets the handler tell newly added floors from existing ones.
            int oldFloorNum = formData.FloorNum;
            formData.FloorNum = SetFloorNumDlg.FloorNum;

            // This runs while the old floors are still the visible ones, so their on-screen edits
            // are saved before any floor is hidden.
            updateFormData();

            lblFloorNum.Text = formData.FloorNum.ToString();

            DispWaitDlg.DispMsg = Resources_Msg.Msg_Floorsetting_Info_UpdateDisplay;
            DispWaitDlg.ProcAction = updateFloorNum_Bakground;
            DispWaitDlg.Arg = new object[] { oldFloorNum };
            DispWaitDlg.ShowDialog();
        }

        private void updateFloorNum_Bakground(object[] args)
        {
            int orgNum = (int)args[0];

            this.Invoke((MethodInvoker)(() =>
            {
                foreach (uctFloorLevel uctFloor in flpWebFloor.Controls)
                {
                    if (uctFloor.FloorNo <= formData.FloorNum)
                    {
                        int childIdx = flpWebFloor.Controls.GetChildIndex(uctFloor);

                        // Only newly exposed floors are redrawn. Going from 3 to 5 redraws floors
                        // 4 and 5, and floors 1 to 3 keep what is on screen.
                        if (uctFloor.FloorNo > orgNum)
                        {
                            uctFloor.UpdateDisplay();
                        }
                        uctFloor.Visible = true;

                        flpWebFloor.Controls.SetChildIndex(uctFloor, childIdx);
                    }
                    else
                    {
                        // Floors beyond the new count are cleared before hiding. Going from 5 to 3
                        // clears floors 4 and 5.
                        uctFloor.ClearDisplay();
                        uctFloor.Visible = false;
                    }
                }
            }));
        }

        /// <summary>
        /// Copies floor settings chosen in the copy dialog into formData, then redraws the current
        /// parent unit so the copied values appear.
        /// </summary>
        private void btnCopy_Click(object sender, EventArgs e)
        {
            //コピー対象親機/コピー種別選択
            CopyFloorDlg.CcNo = getSelectingCc();
            // modelData comes from loadData, so the copy dialog can only be filled after data has
            // been loaded.
            CopyFloorDlg.CmbData = getSelectableCcs(modelData);
            if (CopyFloorDlg.ShowDialog() == DialogResult.Cancel) return;

            //画面データを更新
            DispWaitDlg.DispMsg = Resources_Msg.Msg_Floorsetting_Info_DataCopy;
            DispWaitDlg.ProcAction = floorCopy_Background;
            // Arg carries the parent unit and the LCD-or-web choice, as read by
            // floorCopy_Background.
            DispWaitDlg.Arg = new object[] { CopyFloorDlg.CcNo, CopyFloorDlg.IsLCDSetting };
            DispWaitDlg.ShowDialog();

            dispDataSuspendDraw(getSelectingCc());
        }

        /// <summary>
        /// 画面のフロアデータの変更
        /// </summary>
        /// <param name="args">コピー対象親機、LCDフロア/WEBフロア判定</param>
        private void floorCopy_Background(object[] args)
        {
            CcID_form ccNo = (CcID_form)args[0];
            bool isLCD = (bool)args[1];

            this.Invoke((MethodInvoker)(() =>
            {
                //コピー先登録
                bool isChange;
                // The flag picks whether all LCD floors or all web floors are copied.
                if (isLCD)
                {
                    //LCD全フロアをLCD全フロアにコピー
                    isChange = formData.CopyFloorSetting(ccNo, FloorInfo.DataKindList.LCDFloor);
                }
                else
                {
                    //web全フロアをweb全フロアにコピー
                    isChange = formData.CopyFloorSetting(ccNo, FloorInfo.DataKindList.WebFloor);
                }

                // Both model flags are raised only when the copy changed something, so a copy that
                // changes nothing leaves the model unmarked.
                if (isChange)
                {
                    modelData.IsDataChanged = true;
                }
                if (isChange)
                {
                    modelData.IsDataNotSend = true;
                }
            }));
        }

        private void initFormSetting()
        {
            //管理対象親機
            flpMngCC.Controls.Clear();
            // One row is made for each possible managed parent unit, so dispData never has to add
            // rows, only hide the spare ones.
            for (int i = 1; i <= WebFloorData.GetMaxMngCcNum(); i++)
            {
                var uctMngCC = new uctManagementCC();

                flpMngCC.Controls.Add(uctMngCC);
            }

            //WEBフロア
            flpWebFloor.Controls.Clear();
            // Floors are added from the top floor down, so the highest floor appears first in the
            // flow panel.
            for (int i = WebFloorData.GetMaxFloorNum(); i >= 1; i--)
            {
                var uctFloor = new uctFloorLevel(i);

                flpWebFloor.Controls.Add(uctFloor);
            }

            //フロア数設定画面
            SetFloorNumDlg = new dlgSetFloorNum(WebFloorData.GetMaxFloorNum());

            //フロアコピー画面
            CopyFloorDlg = new dlgCopyFloor();

            //画面更新中ダイアログ
            DispWaitDlg = new dlgDispWait();
        }
    }
}
