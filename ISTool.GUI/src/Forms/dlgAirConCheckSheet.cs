/*
 * Writes air-conditioner check sheets, either for the one controller picked in the combo box or
 * for every controller listed there into a chosen folder. DispInit must be called first: it stores
 * the model and fills the combo box that both output paths read. A click on the output button
 * builds a ctlAirConCheckSheet and runs its licence check (MonitorLisenceDiff or
 * MonitorLisenceBatch). On success, outputDiff or outputBatch picks the destination and runs
 * CreateNew, LoadData and Save on a BackgroundWorker, then reports errors when it completes.
 * UpdateState switches the controls between input and output modes, m_bgwWorker lets the cancel
 * button reach the running worker, and FormClosing blocks closing during output.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using ISTool.GUI.Controller;
using ISTool.GUI.Forms;
using ISTool.GUI.FormData;
using ISTool.GUI.Resources;
using System.IO;
using System.Globalization;
using System.Threading;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// エアコン確認票出力ダイアログ
    /// </summary>
    public partial class dlgAirConCheckSheet : Form
    {
        /// <summary>
        /// 画面状態
        /// </summary>
        private enum State
        {
            /// <summary>
            /// 入力可能
            /// </summary>
            Idle,
            /// <summary>
            /// 出力中
            /// </summary>
            Output
        }
        
        /// <summary>
        /// Model passed in by DispInit. It supplies the controller list and is handed to each
        /// ctlAirConCheckSheet created on output. It is null until DispInit runs.
        /// </summary>
        private ctlModel m_model;

        /// <summary>
        /// 画面状態を表す変数
        /// </summary>
        private State m_dialogState { get; set; }

        /// <summary>
        /// バックグラウンドワーカー
        /// </summary>
        private BackgroundWorker m_bgwWorker;

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public dlgAirConCheckSheet()
        {
            // Only builds the controls; the combo box stays empty until DispInit supplies the
            // model.
            InitializeComponent();
        }

        /// <summary>
        /// 画面初期化
        /// </summary>
        public void DispInit(ctlModel model)
        {
            // Must run before the dialog is used, because btnOutput_Click and both output methods
            // rely on m_model and on the filled combo box.
            this.m_model = model;

            //コントローラプルダウン作成
            cmbSelSC.Items.Clear();
            // Each entry is a ComboBoxData whose NoData carries the controller ID. The batch path
            // walks this same list, so these entries decide which controllers get a sheet.
            foreach (ComboBoxData ccToShow in m_model.EnumerateParentCCs())
            {
                this.cmbSelSC.Items.Add(ccToShow);
            }

            // Starting in Idle enables every input control and hides the cancel button.
            UpdateState(State.Idle);
            // Checking the per-controller option raises rdoTarget_CheckedChanged, which makes the
            // controller label and combo box visible.
            this.rdoTargetDiff.Checked = true;
            // Selecting the first entry keeps SelectedItem from being null when output is pressed.
            // Setting index 0 needs the list to hold at least one entry.
            this.cmbSelSC.SelectedIndex = 0;

            // アクティブ項目を設定
            ActiveControl = rdoTargetDiff;
        }
        
        /// <summary>
        /// 画面状態更新
        /// </summary>
        private void UpdateState(State state)
        {
            // Kept so that FormClosing can refuse to close while output runs.
            this.m_dialogState = state;

            // 操作を可能とするかどうか
            bool allowOper = true;
            // Output disables every input; Idle enables them again.
            if (this.m_dialogState == State.Output)
            {
                allowOper = false;
            }
            this.rdoTargetDiff.Enabled = allowOper;
            this.rdoTargetBatch.Enabled = allowOper;
            this.cmbSelSC.Enabled = allowOper;
            this.btnOutput.Enabled = allowOper;
            this.lblPleaseWait.Visible = !allowOper;
            // The count label appears only in Output with batch checked, because only outputBatch
            // reports progress; in per-controller output it stays hidden.
            this.lblProgCnt.Visible = !allowOper && this.rdoTargetBatch.Checked;
            // The close and cancel buttons swap: close shows in Idle and cancel in Output, so
            // exactly one of them is visible.
            this.btnClose.Visible = allowOper;
            this.btnCancel.Visible = !allowOper;
        }

        /// <summary>
        /// エアコン動作確認票出力ボタン押下処理
        /// </summary>
        private void btnOutput_Click(object sender, EventArgs e)
        {
            // A new controller object is made for each click and belongs to this run; the worker's
            // finally block calls Close on it.
            var airconCheckSheetCtl = new ctlAirConCheckSheet(m_model, this.FindForm());

            // The per-controller path checks the licence for the selected controller only, and the
            // batch path checks with no argument. If the check returns false, nothing further
            // happens.
            if (rdoTargetDiff.Checked)
            {
                //ライセンスチェック
                if (airconCheckSheetCtl.MonitorLisenceDiff(
                    ((ComboBoxData)cmbSelSC.SelectedItem).NoData))
                {
                    outputDiff(airconCheckSheetCtl);
                }
            }
            else
            {
                //ライセンスチェック
                if (airconCheckSheetCtl.MonitorLisenceBatch())
                {
                    outputBatch(airconCheckSheetCtl);
                }
            }
        }

        /// <summary>
        /// 選択されたGWに対応するチェックシートを出力する
        /// </summary>
        /// <param name="airconCheckSheetCtl"></param>
        private void outputDiff(ctlAirConCheckSheet airconCheckSheetCtl)
        {
            // 選択したコントローラ取得
            CcID_form selectedCcID = ((ComboBoxData)cmbSelSC.SelectedItem).NoData;

            // 表示言語情報を控え（バックグラウンドで言語が変更され、
            // 上書きされるのを防ぐため）
            CultureInfo currentCulture = Thread.CurrentThread.CurrentUICulture;

            // ファイル名を取得
            var savefiledlg = new SaveFileDialog();
            // The default file name is built from the selected controller's number.
            savefiledlg.FileName =
                ctlAirConCheckSheet.GetDefaultCheckSheetName(selectedCcID.CcNo);

            // 説明文言は、ファイル拡張子に合わせて変更するため、
            // その際はFilterに渡す文字列は";"で区切る (例: "*.csv;*.dat;" )
            savefiledlg.Filter =
                StringResource.Resources_Etc.AirConCheckSheet_FileFilter;
            // Cancelling the save dialog leaves the state untouched, and no worker starts.
            if (savefiledlg.ShowDialog(this.Owner) == DialogResult.OK)
            {
                //出力ファイルパスが不正な場合は処理終了
                string filepath = "";
                // Appends the check-sheet extension when the chosen name lacks it, comparing
                // case-insensitively, so a name already ending in the extension in upper case is
                // kept. GetFullPath's result is discarded; a PathTooLongException from it shows an
                // error and ends the method before any worker exists.
                try
                {
                    filepath = savefiledlg.FileName;
                    if (!filepath.ToLower().EndsWith
                        (StringResource.Resources_Etc.CheckSheet_Filename_Extension.ToLower()))
                    {
                        filepath += StringResource.Resources_Etc.CheckSheet_Filename_Extension;
                        Path.GetFullPath(filepath);
                    }
                }
                catch (PathTooLongException)
                {
                    DisplayMessage.ShowErrMsg(StringResource.Resources_Msg.Msg_File_Err_PathTooLong);
                    return;
                }

                // 変数を初期化
                ctlAirConCheckSheet.CreateResult errCode =
                    ctlAirConCheckSheet.CreateResult.OK;

                // バックグラウンドワーカーを作成
                BackgroundWorker bgwWorker = new BackgroundWorker();
                // Needed so that CancelAsync from btnCancel_Click sets CancellationPending, which
                // DoWork checks between steps.
                bgwWorker.WorkerSupportsCancellation = true;

                bgwWorker.DoWork += (o, dwEventArgs) =>
                {
                    // Applies the UI culture captured above to both culture settings of the worker
                    // thread, so resource strings read here use the dialog's language.
                    Thread.CurrentThread.CurrentCulture = currentCulture;
                    Thread.CurrentThread.CurrentUICulture = currentCulture;
                    // CreateNew, LoadData and Save run in that order and each writes errCode. The
                    // first non-OK result or a pending cancel stops before the next step, leaving
                    // that code for RunWorkerCompleted to read.
                    try
                    {
                        // エクセルを新規作成
                        errCode = airconCheckSheetCtl.CreateNew();

                        // 失敗した場合は終了
                        if (errCode != ctlAirConCheckSheet.CreateResult.OK ||
                            bgwWorker.CancellationPending ) 
                        {
                            return;
                        }

                        // エアコン基本情報を取得
                        errCode = airconCheckSheetCtl.LoadData(selectedCcID);

                        // 失敗した場合は終了
                        if (errCode != ctlAirConCheckSheet.CreateResult.OK ||
                            bgwWorker.CancellationPending )
                        {
                            return;
                        }

                        //ファイル出力
                        errCode = airconCheckSheetCtl.Save(filepath);
                    }
                    finally
                    {
                        // Close runs whether the steps finished, returned early or threw, so the
                        // controller is released on every path.
                        airconCheckSheetCtl.Close();

                        // Marking Cancel makes RunWorkerCompleted see Cancelled, which skips both
                        // the error message and the return to Idle.
                        dwEventArgs.Cancel = bgwWorker.CancellationPending;
                    }
                    return;
                };

                // BackgroundWorker raises this on the thread that started it, here the UI thread,
                // so controls and message boxes can be used directly.
                bgwWorker.RunWorkerCompleted += (co, rwcEventArgs) =>
                {
                    // キャンセルではない場合は、メッセージ出力
                    if (!rwcEventArgs.Cancelled)
                    {
                        // エラーが発生した場合はメッセージ出力
                        if (rwcEventArgs.Error != null || errCode != ctlAirConCheckSheet.CreateResult.OK)
                        {
                            String errMsg;

                            // Excel操作時の例外種別に応じてメッセージを変更
                            switch (errCode)
                            {
                                case (ctlAirConCheckSheet.CreateResult.ExcelNotInstalled):
                                    errMsg = StringResource.Resources_Msg.Msg_CheckSheet_ExcelNotInstalled;
                                    break;

                                // The message names the settings file that the controller reports
                                // in ErrSettingFileName.
                                case (ctlAirConCheckSheet.CreateResult.LoadFileFailed):
                                    errMsg = string.Format(
                                        StringResource.Resources_Msg.Msg_CheckSheet_LoadFileFailed,
                                        airconCheckSheetCtl.ErrSettingFileName);
                                    break;

                                // A save failure names the target path built above, including any
                                // appended extension.
                                case (ctlAirConCheckSheet.CreateResult.FailedToSave):
                                    errMsg = string.Format(
                                        StringResource.Resources_Msg.Msg_FileSave_Err_CantWrite,
                                        filepath);
                                    break;

                                default:
                                    errMsg = StringResource.Resources_Msg.Msg_CheckSheet_WriteError;
                                    break;
                            }

                            DisplayMessage.ShowErrMsg(errMsg);
                        }

                        // Returns to Idle only when the run was not cancelled; on cancel,
                        // btnCancel_Click has already done this.
                        UpdateState(State.Idle);
                    }

                    // Clears the field only if it still refers to this worker, so a worker stored
                    // by a later run is not dropped.
                    if (m_bgwWorker == bgwWorker)
                    {
                        m_bgwWorker = null;
                    }

                    return;
                };

                // Stored before the run starts so the cancel button can reach it.
                m_bgwWorker = bgwWorker;

                // Controls are locked before RunWorkerAsync, so a second output cannot be started
                // from the dialog during this one.
                UpdateState(State.Output);

                bgwWorker.RunWorkerAsync();
            }
        }

        /// <summary>
        /// 登録された情報に基づき、一括してチェックシートを出力する
        /// </summary>
        /// <param name="airconCheckSheetCtl"></param>
        private void outputBatch(ctlAirConCheckSheet airconCheckSheetCtl)
        {
            // 「フォルダーの参照」ダイアログのインスタンスを作成
            var dlg = new FolderBrowserDialog();
            // The folder dialog text comes from the message resources, and creating new folders is
            // turned off.
            dlg.Description =
                StringResource.Resources_Msg.Msg_CheckSheet_FolderSelectDialog;
            dlg.ShowNewFolderButton = false;

            string filepath = "";

            // ダイアログを表示
            if (dlg.ShowDialog(this) == DialogResult.OK)
            {
                // ファイル上書対象の確認
                bool dialogNeeded = false;
                // Every controller's target file is checked before anything is written. One
                // existing file is enough to ask once for overwrite confirmation, and any
                // over-long path aborts the whole batch.
                foreach (ComboBoxData ccToShow in cmbSelSC.Items)
                {
                    try
                    {
                        filepath = Path.Combine(dlg.SelectedPath,
                            ctlAirConCheckSheet
                            .GetDefaultCheckSheetName(ccToShow.NoData.CcNo));
                        Path.GetFullPath(filepath);
                    }
                    catch (PathTooLongException)
                    {
                        DisplayMessage.ShowErrMsg(StringResource.Resources_Msg.Msg_File_Err_PathTooLong);
                        return;
                    }

                    if (File.Exists(filepath))
                    {
                        dialogNeeded = true;
                    }
                }
                //登録したコントローラーの中で1つでもファイル名と重複があった場合
                if (dialogNeeded && DisplayMessage.ShowQueMsg(
                    StringResource.Resources_Msg.Msg_CheckSheet_Confirm_Update)
                    == DialogResult.Cancel)
                {
                    //更新ボタンを押されていない場合は処理を終了
                    return;
                }
            }
            else
            {
                //OKボタンが押されていない場合は処理を終了する。
                return;
            }

            //全件数
            int allCnt = cmbSelSC.Items.Count;
            // The counter starts at zero out of the combo box count; for example, 3 controllers
            // show "(0/3)".
            updateProgCnt(0, allCnt);

            // 表示言語情報を控え（バックグラウンドで言語が変更され、
            // 上書きされるのを防ぐため）
            var currentCulture = Thread.CurrentThread.CurrentUICulture;

            // 変数を初期化
            ctlAirConCheckSheet.CreateResult errCode = ctlAirConCheckSheet.CreateResult.OK;

            // バックグラウンドワーカーを作成
            BackgroundWorker bgwWorker = new BackgroundWorker();
            bgwWorker.WorkerSupportsCancellation = true;
            // Progress reporting must be enabled, or the ReportProgress call in DoWork throws.
            bgwWorker.WorkerReportsProgress = true;

            bgwWorker.DoWork += (o, dwEventArgs) =>
            {
                // Applies the UI culture captured above to the worker thread so resource strings
                // keep the dialog's language.
                Thread.CurrentThread.CurrentCulture = currentCulture;
                Thread.CurrentThread.CurrentUICulture = currentCulture;
                try
                {
                    // Counts sheets saved so far. It is passed to ReportProgress as
                    // ProgressPercentage, although it is a count and not a percent.
                    int endCnt = 0;

                    // Each controller goes through CreateNew, LoadData and Save. The loop ends at
                    // the first non-OK result or pending cancel, so later controllers get no file.
                    foreach (ComboBoxData ccToShow in cmbSelSC.Items)
                    {
                        //エアコンチェックシートエクセル
                        errCode = airconCheckSheetCtl.CreateNew();

                        // 失敗した場合は終了
                        if (errCode != ctlAirConCheckSheet.CreateResult.OK ||
                            bgwWorker.CancellationPending)
                        {
                            return;
                        }

                        // ファイルのフルパスを取得する
                        filepath = Path.Combine(dlg.SelectedPath,
                            ctlAirConCheckSheet.GetDefaultCheckSheetName(
                            ccToShow.NoData.CcNo));


                        // Loads the data for this entry's controller ID, not the combo box
                        // selection.
                        errCode = airconCheckSheetCtl.LoadData(ccToShow.NoData);

                        // 失敗した場合は終了
                        if (errCode != ctlAirConCheckSheet.CreateResult.OK ||
                            bgwWorker.CancellationPending)
                        {
                            return;
                        }

                        //エクセルファイルを指定のフォルダ、ファイル名で保存する。
                        errCode = airconCheckSheetCtl.Save(filepath);

                        // 失敗した場合は終了
                        if (errCode != ctlAirConCheckSheet.CreateResult.OK ||
                            bgwWorker.CancellationPending)
                        {
                            return;
                        }
                        // Counted only after a successful save; with 3 controllers, after the
                        // second save the label reads "(2/3)".
                        endCnt++;
                        bgwWorker.ReportProgress(endCnt);
                        // Closing after each controller lets the next CreateNew start fresh. The
                        // finally block closes again after the loop or on an early exit.
                        airconCheckSheetCtl.Close();
                    }
                }
                finally
                {
                    // Runs on every exit from the loop, including an exception or a return
                    // mid-controller.
                    airconCheckSheetCtl.Close();

                    dwEventArgs.Cancel = bgwWorker.CancellationPending;
                }
            };

            // Raised on the UI thread, so the label update happens there.
            bgwWorker.ProgressChanged += (po, pcEventArgs) =>
            {
                updateProgCnt(
                    pcEventArgs.ProgressPercentage,
                    allCnt);
            };

            // A FailedToSave result here falls to the default case and shows the general
            // write-error message, since no case names the path.
            bgwWorker.RunWorkerCompleted += (co, rwcEventArgs) =>
            {
                // キャンセルではない場合は、メッセージ出力
                if (!rwcEventArgs.Cancelled)
                {
                    // エラーが発生した場合はメッセージ出力
                    if (rwcEventArgs.Error != null || errCode != ctlAirConCheckSheet.CreateResult.OK)
                    {
                        String errMsg;

                        // Excel操作時の例外種別に応じてメッセージを変更
                        switch (errCode)
                        {
                            case (ctlAirConCheckSheet.CreateResult.ExcelNotInstalled):
                                errMsg = StringResource.Resources_Msg.Msg_CheckSheet_ExcelNotInstalled;
                                break;

                            case (ctlAirConCheckSheet.CreateResult.LoadFileFailed):
                                errMsg = string.Format(
                                    StringResource.Resources_Msg.Msg_CheckSheet_LoadFileFailed,
                                    airconCheckSheetCtl.ErrSettingFileName);
                                break;

                            default:
                                errMsg = StringResource.Resources_Msg.Msg_CheckSheet_WriteError;
                                break;
                        }

                        DisplayMessage.ShowErrMsg(errMsg);
                    }

                    UpdateState(State.Idle);
                }

                if (m_bgwWorker == bgwWorker)
                {
                    m_bgwWorker = null;
                }

                return;
            };

            // Stored before the run starts so the cancel button can reach it.
            m_bgwWorker = bgwWorker;

            // Locking the controls also shows lblProgCnt, because batch is checked.
            UpdateState(State.Output);

            bgwWorker.RunWorkerAsync();
        }
        
        /// <summary>
        /// 一括作成件数表示
        /// </summary>
        /// <param name="endCnt"></param>
        /// <param name="allCnt"></param>
        private void updateProgCnt(int endCnt, int allCnt)
        {
            // Formats as done/total in parentheses; endCnt 2 with allCnt 5 gives "(2/5)".
            this.lblProgCnt.Text =
                "(" +
                endCnt.ToString() +
                "/" +
                allCnt.ToString() +
                ")";
        }

        /// <summary>
        /// 中止ボタン処理
        /// </summary>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            // Null when no run is active. CancelAsync only requests a stop, and DoWork notices it
            // at its next check.
            if (m_bgwWorker != null)
            {
                m_bgwWorker.CancelAsync();
            }

            // Switches back to Idle at once, without waiting for the worker. The worker's
            // completion handler then sees Cancelled and skips its own Idle update.
            UpdateState(State.Idle);
        }

        /// <summary>
        /// 画面クローズチェック
        /// </summary>
        private void dlgAirConCheckSheet_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Any close is refused during Output, including the Esc key mapped to btnClose as
            // CancelButton. The dialog can close only after UpdateState returns it to Idle.
            if (this.m_dialogState == State.Output)
            {
                e.Cancel = true;
                return;
            }
        }
        
        /// <summary>
        /// Both radio buttons share this handler. Unchecking also raises CheckedChanged, so only
        /// the button turning on acts.
        /// </summary>
        private void rdoTarget_CheckedChanged(object sender, EventArgs e)
        {
            //OFF→ON以外は意味ない
            if (!((RadioButton)sender).Checked)
            {
                return;
            }

            // The controller label and combo box are shown only for per-controller output; batch
            // uses every entry and needs no selection.
            this.label_Controller.Visible = this.rdoTargetDiff.Checked;
            this.cmbSelSC.Visible = this.rdoTargetDiff.Checked;
        }
    }
}
