/*
 * Writes charge check sheets: either one sheet for the chosen CC and trial kind, or, in batch
 * mode, one sheet for every listed CC with every trial kind into a chosen folder. DispInit must
 * run first, because it stores the data model and fills the CC list that both output paths read.
 * Each output builds a ctlChargeCheckSheet and runs CreateNew, LoadData and Save on a
 * BackgroundWorker, while UpdateState switches the controls between idle and output. The running
 * worker is kept in m_bgwWorker so Cancel can signal it, and the form refuses to close while it is
 * in the output state.
 */
using ISTool.GUI.Controller;
using ISTool.GUI.FormData;
using ISTool.GUI.Resources;
using System;
using System.Windows.Forms;
using System.Linq;
using System.ComponentModel;
using System.Data;
using System.Globalization;
using System.Threading;
using System.IO;
using System.Collections.Generic;

namespace ISTool.GUI.Forms
{
    public partial class dlgChargeCheckSheet : Form
    {
        /// <summary>ダイアログの処理状況</summary>
        private enum State
        {
            /// <summary>待機状態</summary>
            Idle,
            /// <summary>出力中</summary>
            Output
        }

        /// <summary>
        /// Read by the closing handler, so the form cannot be closed while this is Output.
        /// </summary>
        private State m_dialogState { get; set; }
        /// <summary>
        /// Set by DispInit; the workers look CCs up in it with FindCC, so output needs DispInit to
        /// have run.
        /// </summary>
        private CcModel.CcData m_ccData;
        /// <summary>
        /// The worker started last; Cancel signals it, and a finishing worker clears it only if it
        /// is still this one.
        /// </summary>
        private BackgroundWorker m_bgwWorker;

        public dlgChargeCheckSheet()
        {
            InitializeComponent();

            // A DataTable lets ValueMember return the enum value itself; it always holds these
            // three rows, which batch output iterates over.
            DataTable dtTypeKinds = new DataTable();
            dtTypeKinds.Columns.Add("Value", typeof(object)); // ctlChargeCheckSheet.TrialKind values; object, as Mono turns an enum column into int
            dtTypeKinds.Columns.Add("Text", typeof(String));
            dtTypeKinds.Rows.Add(ctlChargeCheckSheet.TrialKind.TrialDay, StringResource.Resources_Etc.CheckSheet_TrialKind_TrialDay);
            dtTypeKinds.Rows.Add(ctlChargeCheckSheet.TrialKind.TenDaysLater, StringResource.Resources_Etc.CheckSheet_TrialKind_TenDaysLater);
            dtTypeKinds.Rows.Add(ctlChargeCheckSheet.TrialKind.DayAfterAccountDay, StringResource.Resources_Etc.CheckSheet_TrialKind_DayAfterAccountDay);
            cmbType.DataSource = dtTypeKinds;
            cmbType.ValueMember = "Value";
            cmbType.DisplayMember = "Text";
        }

        /// <summary>ダイアログの初期表示</summary>
        /// <param name="model">GUI モデル(GUI で処理する各情報を保持したクラスのインスタンス)</param>
        public void DispInit(ctlModel model)
        {
            m_ccData = model.DataModel;

            cmbSelSC.Items.Clear();
            //課金対象のCC情報一覧 (シミュレーション、SRC接続を除いたCC情報)取得
            List<ComboBoxData> lisAccontCc = model.EnumerateAccountCCs().ToList();
            // Each item carries a CC identifier in NoData, which the output handlers use for the
            // file name and the FindCC lookup.
            foreach (ComboBoxData comboboxData in lisAccontCc)
            {
                cmbSelSC.Items.Add(comboboxData);
            }

            // Must come after the list is filled, since UpdateState enables the output button only
            // when the CC list has items.
            UpdateState(State.Idle);

            // Setting this raises rdoTarget_CheckedChanged, which shows the CC and kind selectors
            // for single output.
            rdoTargetDiff.Checked = true;
            // With no CCs to bill, Enter closes the dialog instead of pressing the disabled output
            // button.
            if (cmbSelSC.Items.Count > 0)
            {
                cmbSelSC.SelectedIndex = 0;
                this.AcceptButton = btnOutput;
            }
            else
            {
                this.AcceptButton = btnClose;
            }
            //最初のコントロールにフォーカスの設定
            this.ActiveControl = rdoTargetDiff;
            // Selects by value, matched against the enum values stored in the Value column.
            cmbType.SelectedValue = ctlChargeCheckSheet.TrialKind.TrialDay;
        }

        /// <summary>
        /// ダイアログの処理状況を切り替え処理
        /// </summary>
        /// <param name="state">切り替える状態</param>
        private void UpdateState(State state)
        {
            m_dialogState = state;

            // Input controls are enabled when idle and disabled during output; the wait label and
            // Cancel button get the reverse.
            bool isEnable = true;
            if (m_dialogState == State.Output)
            {
                isEnable = false;
            }
            rdoTargetDiff.Enabled = isEnable;
            rdoTargetBatch.Enabled = isEnable;
            cmbSelSC.Enabled = isEnable;
            cmbType.Enabled = isEnable;
            // Output stays disabled even when idle if there is no CC to write.
            btnOutput.Enabled = (cmbSelSC.Items.Count > 0) ? isEnable : false;

            lblPleaseWait.Visible = !isEnable;
            // The "(n/total)" counter appears only for batch output.
            lblProgCnt.Visible = (!isEnable) && (rdoTargetBatch.Checked);

            // Close and Cancel swap places, so during output only Cancel is offered.
            btnClose.Visible = isEnable;
            btnCancel.Visible = !isEnable;
        }

        private void buttonOutput_Click(object sender, EventArgs e)
        {
            // In batch mode the selectors are hidden and ignored; outputBatch does all the work
            // and picks its own folder.
            if (rdoTargetBatch.Checked)
            {
                outputBatch();
                return;
            }

            CcID_form ccID = ((ComboBoxData)cmbSelSC.SelectedItem).NoData;
            ctlChargeCheckSheet.TrialKind trialKind = (ctlChargeCheckSheet.TrialKind)cmbType.SelectedValue;

            // 原価計算時に言語コード設定をしない不具合対応のため
            CultureInfo currentCulture = Thread.CurrentThread.CurrentUICulture;

            SaveFileDialog dlg = new SaveFileDialog();
            // Suggested name is built from the CC number and trial kind, the same naming batch
            // output uses.
            dlg.FileName = ctlChargeCheckSheet.GetDefaultCheckSheetName(ccID.CcNo, trialKind);
            dlg.Filter = StringResource.Resources_Etc.CheckSheet_FileFilter;

            if (dlg.ShowDialog(Owner) == DialogResult.OK)
            {
                string filepath;

                try
                {
                    filepath = dlg.FileName;
                    // Case-insensitive check: a name already ending in the resource extension in
                    // any case is kept, otherwise the extension is appended.
                    if (!(filepath.ToLower().EndsWith(StringResource.Resources_Etc.CheckSheet_Filename_Extension.ToLower())))
                    {
                        filepath += StringResource.Resources_Etc.CheckSheet_Filename_Extension;
                        // The result is discarded; the call only lets an overlong path throw
                        // PathTooLongException, caught below.
                        Path.GetFullPath(filepath);
                    }
                }
                catch (PathTooLongException)
                {
                    // パスが長すぎた場合、処理を中断する
                    DisplayMessage.ShowErrMsg(StringResource.Resources_Msg.Msg_File_Err_PathTooLong);
                    return;
                }

                ctlChargeCheckSheet chargeCheckSheetCtrl = new ctlChargeCheckSheet();
                // Written on the worker thread and read in RunWorkerCompleted, which runs only
                // after DoWork has finished.
                ctlChargeCheckSheet.CreateResult result = ctlChargeCheckSheet.CreateResult.OK;
                BackgroundWorker bgwWorker = new BackgroundWorker();
                bgwWorker.WorkerSupportsCancellation = true;
                bgwWorker.DoWork += (o, dwEventArgs) =>
                {
                    // 原価計算時に言語コード設定をしない不具合対応のため
                    // ※特に中国版でエクセル出力失敗する為
                    Thread.CurrentThread.CurrentCulture = currentCulture;
                    // The worker thread is given the culture captured on the UI thread, so the
                    // sheet is produced under the same language setting as the dialog.
                    Thread.CurrentThread.CurrentUICulture = currentCulture;
                    try
                    {
                        result = chargeCheckSheetCtrl.CreateNew();
                        // Each step stops on a non-OK result or a pending cancel; the finally
                        // block still closes the sheet.
                        if (result != ctlChargeCheckSheet.CreateResult.OK || bgwWorker.CancellationPending) { return; }
                        result = chargeCheckSheetCtrl.LoadData(m_ccData.FindCC(ccID), trialKind, AppSettings.IsJapanese());
                        if (result != ctlChargeCheckSheet.CreateResult.OK || bgwWorker.CancellationPending) { return; }
                        result = chargeCheckSheetCtrl.Save(filepath);
                    }
                    finally
                    {
                        chargeCheckSheetCtrl.Close();
                        // Reporting a pending cancel makes RunWorkerCompleted see Cancelled and
                        // skip the error message and state reset, which btnCancel_Click has
                        // already done.
                        dwEventArgs.Cancel = bgwWorker.CancellationPending;
                    }
                };
                bgwWorker.RunWorkerCompleted += (co, rwcEventArgs) =>
                {
                    if (!rwcEventArgs.Cancelled)
                    {
                        // An exception from DoWork leaves result at its last value, so the message
                        // depends on how far the steps got; for example, after CreateNew returned
                        // OK it falls to the generic write error.
                        if (rwcEventArgs.Error != null || result != ctlChargeCheckSheet.CreateResult.OK)
                        {
                            string sErrMsg;
                            switch (result)
                            {
                                case ctlChargeCheckSheet.CreateResult.ExcelNotInstalled:
                                    sErrMsg = StringResource.Resources_Msg.Msg_CheckSheet_ExcelNotInstalled;
                                    break;
                                case ctlChargeCheckSheet.CreateResult.LoadFileFailed:
                                    sErrMsg = string.Format(StringResource.Resources_Msg.Msg_CheckSheet_LoadFileFailed, chargeCheckSheetCtrl.ErrSettingFileName);
                                    break;
                                case ctlChargeCheckSheet.CreateResult.FailedToSave:
                                    sErrMsg = string.Format(StringResource.Resources_Msg.Msg_FileSave_Err_CantWrite, filepath);
                                    break;
                                default:
                                    sErrMsg = StringResource.Resources_Msg.Msg_CheckSheet_WriteError;
                                    break;
                            }
                            DisplayMessage.ShowErrMsg(sErrMsg);
                        }

                        UpdateState(State.Idle);
                    }
                    // After a cancel the dialog is idle again and a new output may start while
                    // this worker finishes; the check stops an older worker from clearing the
                    // newer one's reference.
                    if (m_bgwWorker == bgwWorker)
                    {
                        m_bgwWorker = null;
                    }
                };
                m_bgwWorker = bgwWorker;

                // Controls are locked before the worker starts, so a second output cannot be
                // started on top of it.
                UpdateState(State.Output);
                bgwWorker.RunWorkerAsync();
            }
        }

        private void outputBatch()
        {
            FolderBrowserDialog dlg = new FolderBrowserDialog();
            dlg.Description = StringResource.Resources_Msg.Msg_CheckSheet_FolderSelectDialog;
            dlg.ShowNewFolderButton = false;

            if (dlg.ShowDialog(this) == DialogResult.OK)
            {
                string filepath = "";

                // Pre-scan of every target path: an overlong path aborts before any work, and if
                // any file already exists the user is asked once whether to overwrite.
                bool isExist = false;
                foreach (ComboBoxData ccInfo in cmbSelSC.Items)
                {
                    foreach (DataRowView trialKindInfo in cmbType.Items)
                    {
                        ctlChargeCheckSheet.TrialKind trialKind = (ctlChargeCheckSheet.TrialKind)trialKindInfo[0];

                        try
                        {
                            filepath = Path.Combine(dlg.SelectedPath, ctlChargeCheckSheet.GetDefaultCheckSheetName(ccInfo.NoData.CcNo, trialKind));
                            Path.GetFullPath(filepath);
                        }
                        catch (PathTooLongException)
                        {
                            // パスが長すぎた場合、処理を中断する
                            DisplayMessage.ShowErrMsg(StringResource.Resources_Msg.Msg_File_Err_PathTooLong);
                            return;
                        }

                        if (File.Exists(filepath))
                        {
                            isExist = true;
                        }
                    }
                }

                if (isExist)
                {
                    if (DisplayMessage.ShowQueMsg(StringResource.Resources_Msg.Msg_CheckSheet_Confirm_Update) == DialogResult.Cancel)
                    {
                        return;
                    }
                }

                // cmbType always holds three kinds, so e.g. 4 CCs give 12 sheets and the counter
                // starts at "(0/12)".
                int allCnt = cmbSelSC.Items.Count * cmbType.Items.Count;
                updateProgCnt(0, allCnt);
                // 原価計算時に言語コード設定をしない不具合対応のため
                CultureInfo currentCulture = Thread.CurrentThread.CurrentUICulture;
                ctlChargeCheckSheet chargeCheckSheetCtrl = new ctlChargeCheckSheet();
                ctlChargeCheckSheet.CreateResult result = ctlChargeCheckSheet.CreateResult.OK;
                BackgroundWorker bgwWorker = new BackgroundWorker();
                bgwWorker.WorkerSupportsCancellation = true;
                bgwWorker.WorkerReportsProgress = true;
                bgwWorker.DoWork += (o, dwEventArgs) =>
                {
                    // 原価計算時に言語コード設定をしない不具合対応のため
                    // ※特に中国版でエクセル出力失敗する為
                    Thread.CurrentThread.CurrentCulture = currentCulture;
                    Thread.CurrentThread.CurrentUICulture = currentCulture;
                    try
                    {
                        int progCnt = 0;
                        // Walks CCs and kinds in the same order as the pre-scan, so the paths
                        // written are the ones already checked.
                        foreach (ComboBoxData ccInfo in cmbSelSC.Items)
                        {
                            foreach (DataRowView trialKindInfo in cmbType.Items)
                            {
                                result = chargeCheckSheetCtrl.CreateNew();
                                // Any failure or cancel ends the whole batch; sheets already saved
                                // stay on disk.
                                if (result != ctlChargeCheckSheet.CreateResult.OK || bgwWorker.CancellationPending)
                                {
                                    return;
                                }
                                ctlChargeCheckSheet.TrialKind trialKind = (ctlChargeCheckSheet.TrialKind)trialKindInfo[0];

                                filepath = Path.Combine(dlg.SelectedPath, ctlChargeCheckSheet.GetDefaultCheckSheetName(ccInfo.NoData.CcNo, trialKind));
                                result = chargeCheckSheetCtrl.LoadData(m_ccData.FindCC(ccInfo.NoData), trialKind, AppSettings.IsJapanese());
                                if (result != ctlChargeCheckSheet.CreateResult.OK || bgwWorker.CancellationPending)
                                {
                                    return;
                                }
                                result = chargeCheckSheetCtrl.Save(filepath);
                                if (result != ctlChargeCheckSheet.CreateResult.OK || bgwWorker.CancellationPending)
                                {
                                    return;
                                }
                                progCnt++;
                                // ProgressPercentage carries the count of finished sheets, not a
                                // percentage; ProgressChanged turns it into "(n/total)".
                                bgwWorker.ReportProgress(progCnt);
                                // Each sheet is closed before the next CreateNew; the finally
                                // block closes again after an early return or exception.
                                chargeCheckSheetCtrl.Close();
                            }
                        }
                    }
                    finally
                    {
                        chargeCheckSheetCtrl.Close();
                        dwEventArgs.Cancel = bgwWorker.CancellationPending;
                    }
                };
                bgwWorker.ProgressChanged += (po, pcEventArgs) =>
                {
                    updateProgCnt(pcEventArgs.ProgressPercentage, allCnt);
                };
                bgwWorker.RunWorkerCompleted += (co, rwcEventArgs) =>
                {
                    if (!rwcEventArgs.Cancelled)
                    {
                        if (rwcEventArgs.Error != null || result != ctlChargeCheckSheet.CreateResult.OK)
                        {
                            string sErrMsg;
                            // With no FailedToSave case here, a failed save in batch mode falls
                            // through to the generic write-error message.
                            switch (result)
                            {
                                case ctlChargeCheckSheet.CreateResult.ExcelNotInstalled:
                                    sErrMsg = StringResource.Resources_Msg.Msg_CheckSheet_ExcelNotInstalled;
                                    break;
                                case ctlChargeCheckSheet.CreateResult.LoadFileFailed:
                                    sErrMsg = string.Format(StringResource.Resources_Msg.Msg_CheckSheet_LoadFileFailed, chargeCheckSheetCtrl.ErrSettingFileName);
                                    break;
                                default:
                                    sErrMsg = StringResource.Resources_Msg.Msg_CheckSheet_WriteError;
                                    break;
                            }
                            DisplayMessage.ShowErrMsg(sErrMsg);
                        }

                        UpdateState(State.Idle);
                    }
                    if (m_bgwWorker == bgwWorker)
                    {
                        m_bgwWorker = null;
                    }
                };
                m_bgwWorker = bgwWorker;

                UpdateState(State.Output);
                bgwWorker.RunWorkerAsync();
            }
        }

        /// <summary>
        /// With endCnt 3 and allCnt 12 the label reads "(3/12)".
        /// </summary>
        private void updateProgCnt(int endCnt, int allCnt)
        {
            lblProgCnt.Text = "(" + endCnt.ToString() + "/" + allCnt.ToString() + ")";
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            // Only signals the worker; it stops at its next CancellationPending check, after the
            // current step completes.
            if (m_bgwWorker != null)
            {
                m_bgwWorker.CancelAsync();
            }
            // The dialog returns to idle at once rather than waiting for the worker to finish.
            UpdateState(State.Idle);
        }

        private void dlgChargeCheckSheet_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (m_dialogState == State.Output)
            {
                // Blocks every close while output runs, including from the title bar, since the
                // Close button is hidden then.
                e.Cancel = true;
            }
        }

        /// <summary>出力対象選択ラジオボタンが変わった時の処理</summary>
        /// <param name="sender">イベント発生元</param>
        /// <param name="e">イベントパラメータ</param>
        private void rdoTarget_CheckedChanged(object sender, EventArgs e)
        {
            // Both radio buttons share this handler and a switch fires it for the one being
            // unchecked too; only the newly checked one acts.
            if (!((RadioButton)sender).Checked)
            {
                return;
            }

            // The CC and trial-kind selectors apply only to single output; batch covers every
            // combination.
            label_Controller.Visible = rdoTargetDiff.Checked;
            cmbSelSC.Visible = rdoTargetDiff.Checked;
            label_Kind.Visible = rdoTargetDiff.Checked;
            cmbType.Visible = rdoTargetDiff.Checked;
        }
    }
}
