/*
 * Controls the main window: owns a ctlModel and coordinates new/open/save, the checks run before
 * monitoring or transmitting, and the per-operation controllers. Loading and saving hand the
 * model's open FileStream to a function created by FunctionManager. A modal progress dialog is
 * shown until that function's completion callback closes it, and the window title is then
 * refreshed from whether the open file is writable. After a new file or a successful load, the
 * authentication info is rebuilt from the current CC list and the XML endpoint is cleared. The IP
 * address check stops at the first problem CC and reports only the CCs involved in it.
 */
using CcModel;
using ISTool.GUI.Forms;
using ISTool.GUI.Interfaces;
using ISTool.GUI.Resources.StringResource;
using ISTool.GUI.Utility;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Windows.Forms;

namespace ISTool.GUI.Controller
{
    /// <summary>
    /// メイン画面のコントローラ
    /// </summary>
    public class ctlMain
    {
        /// <summary>
        /// メインフォーム
        /// </summary>
        private Forms.frmMain m_form;

        /// <summary>
        /// データモデル
        /// </summary>
        public ctlModel DataModel { get; private set; }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="frm">メインフォーム</param>
        public ctlMain(Forms.frmMain frm)
        {
            this.m_form = frm;
            // A fresh model is created per controller and later shared with every monitor,
            // transmit and verify controller this class starts.
            this.DataModel = new ctlModel();
        }

        /// <summary>
        /// 新規ファイル作成
        /// </summary>
        public void CreateNew()
        {
            DataModel.FileInfo.Close();

            // The title is refreshed right after Close, so its read-only mark reflects the file
            // state after closing.
            this.updateWindowTitle();

            DataModel.DataModel.ClearCC();

            // Settings are made consistent before the authentication composition is rebuilt, so
            // the rebuilt info matches the cleared CC list.
            DataModel.DataModel.EnsureConsistencyOfSetting();
            DataModel.AuthInfo.RenewScComposition(DataModel.DataModel.CCs);
            DataModel.AuthInfo.ResetAllAuthInfo();
            FunctionManager.Instance.ClearXmlEndPoint();
        }

        /// <summary>
        /// ファイルを開く
        /// </summary>
        public bool OpenFile()
        {
            // ファイル名取得ダイアログ
            OpenFileDialog dlg = new OpenFileDialog();
            dlg.Filter = Resources.StringResource.Resources_Etc.SettingFile_FileDialog_Filter;

            // Only Cancel aborts. In that case the currently open file and the model are left
            // untouched.
            if (dlg.ShowDialog(this.m_form) == DialogResult.Cancel)
            {
                return false;
            }
            string fullpath = dlg.FileName;

            // When the user picks the path that is already held open, it is closed first so the
            // same path is not opened twice at once.
            if (DataModel.FileInfo.Fullpath.Equals(fullpath))
            {
                DataModel.FileInfo.Close();
            }

            // ファイルを読み書きモードで開く
            if (!DataModel.FileInfo.OpenReadWrite(fullpath))
            {
                // 失敗なら読み取り専用で開く
                if (DataModel.FileInfo.OpenReadonly(fullpath))
                {
                    // Falling back to read-only still loads the file. The title later shows the
                    // read-only state because CanWrite is false.
                    DisplayMessage.ShowInfoMsg(Resources.StringResource.Resources_Msg.Msg_FileLoad_Info_OpenReadonly, fullpath);
                }
                else
                {
                    // それでもだめならエラー
                    DisplayMessage.ShowErrMsg(Resources.StringResource.Resources_Msg.Msg_FileLoad_Err_CantOpen);
                    return false;
                }
            }

            return readFromFile(DataModel.FileInfo.Stream);
        }

        /// <summary>
        /// ファイル保存
        /// </summary>
        public bool SaveNewfile()
        {
            // ファイル名取得ダイアログ
            SaveFileDialog dlg = new SaveFileDialog();
            dlg.Filter = Resources.StringResource.Resources_Etc.SettingFile_FileDialog_Filter;
            if (dlg.ShowDialog(this.m_form) == DialogResult.Cancel)
            {
                return false;
            }

            string fullpath = "";
            try
            {
                fullpath = dlg.FileName;
                // The extension check ignores case. A name without the extension gets it appended,
                // and GetFullPath is called on the longer path so that an over-long result raises
                // PathTooLongException inside this try.
                if (!fullpath.ToLower().EndsWith(Resources.StringResource.Resources_Etc.Filename_Extension.ToLower()))
                {
                    fullpath += Resources.StringResource.Resources_Etc.Filename_Extension;

                    // 補完した後のパスの長さをチェック
                    string chkLengthPath = Path.GetFullPath(fullpath);
                }
            }
            catch (PathTooLongException)
            {
                // パスの長さ上限を超えた場合
                DisplayMessage.ShowErrMsg(Resources.StringResource.Resources_Msg.Msg_File_Err_PathTooLong);
                return false;
            }

            if (DataModel.FileInfo.Fullpath.Equals(fullpath))
            {
                DataModel.FileInfo.Close();
            }
            // Opening read-write is required for saving, so unlike OpenFile there is no read-only
            // fallback.
            if (!DataModel.FileInfo.OpenReadWrite(fullpath))
            {
                DisplayMessage.ShowErrMsg(Resources.StringResource.Resources_Msg.Msg_FileSave_Err_CantWrite, fullpath);
                return false;
            }

            return writeToFile(DataModel.FileInfo.Stream);
        }

        /// <summary>
        /// ファイルの上書き保存
        /// </summary>
        public bool SaveOverwriteFile()
        {
            // Without an open, writable file (for example after a read-only open), this falls back
            // to the Save As dialog.
            if ((DataModel.FileInfo.IsOpening == false)
                || (DataModel.FileInfo.CanWrite == false))
            {
                // 開いているファイルがない、または書き込みできない場合は
                // 名前を付けて保存処理
                return SaveNewfile();
            }

            // 開いているファイルに保存
            return writeToFile(DataModel.FileInfo.Stream);
        }

        /// <summary>
        /// ファイル読み込み
        /// </summary>
        /// <param name="fs">開いているファイルストリーム</param>
        private bool readFromFile(FileStream fs)
        {
            // Starts as true and is overwritten by the completion callback with whether the
            // function reported OK.
            bool result = true;

            // 読み込み用関数の取得
            IFunction readFunc = FunctionManager.Instance.CreateFunction(Functions.LoadSettingFile);

            // 進捗ダイアログ
            dlgProgress progressDlg = new dlgProgress(Resources.StringResource.Resources_Msg.Title_FileLoad,
                                                      Resources.StringResource.Resources_Msg.Msg_FileLoadProgress);

            // 進捗コールバック
            ((IFunc_ReportProgress)readFunc).OnProgress +=
                delegate (object o, ReportProgressEventArgs e)
                {
                    progressDlg.UpdateProgress(e.Progress);
                };

            // 終了コールバック
            Exception innerExp = null;
            // The handlers are attached before Start, so a completion that fires early is not
            // missed. The captured exception is kept to pick the error message after the dialog
            // closes.
            readFunc.OnCompleted +=
                delegate (object o, FunctionCompletedEventArgs e)
                {
                    result = (e.Result == FunctionResult.OK);
                    innerExp = e.InnerException;
                    progressDlg.WaitAndClose();
                };

            // 保存ファイルから読み込む
            ((IFunc_OperateFile)readFunc).Start(fs, this.DataModel.DataModel);

            // 進捗ダイアログ表示(処理が終了するまでこの中で待機される)
            progressDlg.ShowDialog();

            // Only a successful load rebuilds the authentication info from the loaded CCs, clears
            // the XML endpoint, and drops previously received XML.
            if (result)
            {
                // 認証設定の再生成
                DataModel.AuthInfo.RenewScComposition(DataModel.DataModel.CCs);
                DataModel.AuthInfo.ResetAllAuthInfo();
                FunctionManager.Instance.ClearXmlEndPoint();
                DataModel.DataModel.ClearRecvXml();
            }
            else
            {
                // A version mismatch from the loader gets its own message. Any other failure,
                // including a null exception, gets the generic cannot-open message. In both cases
                // the file is closed so no half-loaded file stays open.
                ExtendedFuctionResultException extendExp = innerExp as ExtendedFuctionResultException;
                if ((extendExp != null)
                    && (extendExp.result == ExtendedFuctionResult.VersionError))
                {
                    DisplayMessage.ShowErrMsg(Resources.StringResource.Resources_Msg.Msg_FileLoad_Err_ToolVersion);
                }
                else
                {
                    DisplayMessage.ShowErrMsg(Resources.StringResource.Resources_Msg.Msg_FileLoad_Err_CantOpen);
                }

                DataModel.FileInfo.Close();
            }

            // タイトルの更新
            updateWindowTitle();

            return result;
        }

        /// <summary>
        /// ファイルへの書き込み
        /// </summary>
        /// <param name="fs">開いているファイルストリーム</param>
        private bool writeToFile(FileStream fs)
        {
            // Same progress/completion pattern as readFromFile, but no exception is captured.
            // Every failure shows one message naming the stream's file, and the file stays open.
            bool result = true;

            // ファイル書き込み用関数の取得
            IFunction writeFunc = FunctionManager.Instance.CreateFunction(Functions.SaveSettingFile);

            // 進捗ダイアログ
            dlgProgress progressDlg = new dlgProgress(Resources.StringResource.Resources_Msg.Title_FileSave,
                                                      Resources.StringResource.Resources_Msg.Msg_FileSaveProgress);

            // 進捗コールバック
            ((IFunc_ReportProgress)writeFunc).OnProgress +=
                delegate (object sender, ReportProgressEventArgs e)
                {
                    progressDlg.UpdateProgress(e.Progress);
                };

            // 終了コールバック
            writeFunc.OnCompleted +=
                delegate (object o, FunctionCompletedEventArgs e)
                {
                    result = (e.Result == FunctionResult.OK);
                    progressDlg.WaitAndClose();
                };

            // ファイルに書き込む
            ((IFunc_OperateFile)writeFunc).Start(fs, this.DataModel.DataModel);

            // 進捗ダイアログ表示(処理が終了するまでこの中で待機される)
            progressDlg.ShowDialog();

            if (!result)
            {
                DisplayMessage.ShowErrMsg(Resources.StringResource.Resources_Msg.Msg_FileSave_Err_CantWrite, fs.Name);
            }

            // タイトルの更新
            updateWindowTitle();

            return result;
        }

        /// <summary>
        /// タイトルの更新
        /// </summary>
        private void updateWindowTitle()
        {
            // The title is marked read-only only when a file is open and cannot be written. With
            // no file open this is false.
            bool isReadonly = DataModel.FileInfo.IsOpening && !DataModel.FileInfo.CanWrite;
            m_form.UpdateWindowTitle(isReadonly);
        }

        /// <summary>
        /// ファイルを閉じる
        /// </summary>
        public void CloseFile()
        {
            DataModel.FileInfo.Close();

            updateWindowTitle();
        }

        #region チェック
        private enum IpAddressCheckResult
        {
            OK,
            IpAddressIsEmpty,
            GetHostAddressIsError,
            IpAddressIsDuplicated,
        }

        /// <summary>
        /// Walks the CCs in list order and returns at the first problem. For an empty or
        /// unresolvable address, errorCcs holds that one CC. For a duplicate, it holds the CC that
        /// first used the address and then the current CC. With no CCs the result is OK and the
        /// list is empty.
        /// </summary>
        private IpAddressCheckResult checkIpAddress(out List<CcID_form> errorCcs)
        {
            errorCcs = new List<CcID_form>();

            // 重複チェック用
            var dicAddrDuplication = new Dictionary<string, CcID_form>();

            //IPアドレス忘れのチェック
            foreach (CC cc in this.DataModel.DataModel.CCs)
            {
                if (string.IsNullOrWhiteSpace(cc.SystemData.IPAddress))
                {
                    errorCcs.Add((CcID_form)cc.ID);
                    return IpAddressCheckResult.IpAddressIsEmpty;
                }

                // アドレス取得
                IPAddress ip = cc.CreateAndUpdateIpAddress();
                // A null address from CreateAndUpdateIpAddress is treated as a failed host lookup.
                if (ip == null)
                {
                    errorCcs.Add((CcID_form)cc.ID);
                    return IpAddressCheckResult.GetHostAddressIsError;
                }

                // Duplicates are keyed by the resolved address text, so two different host names
                // that resolve to the same address are reported as duplicates.
                if (dicAddrDuplication.ContainsKey(ip.ToString()))
                {
                    errorCcs.Add(dicAddrDuplication[ip.ToString()]);
                    errorCcs.Add((CcID_form)cc.ID);
                    return IpAddressCheckResult.IpAddressIsDuplicated;
                }
                dicAddrDuplication.Add(ip.ToString(), (CcID_form)cc.ID);
            }

            return IpAddressCheckResult.OK;
        }

        /// <summary>
        /// 監視モニターに行く前の設定チェック
        /// </summary>
        public bool CheckIpAddressForMonitor()
        { 
            List<CcID_form> errorCcs;
            IpAddressCheckResult result = this.checkIpAddress(out errorCcs);
            // Maps the check result to a warning naming the affected CCs. The only difference from
            // the transmit check is the message used for an empty address.
            if(result != IpAddressCheckResult.OK)
            {
                string str = "";
                switch (result)
                {
                    case IpAddressCheckResult.IpAddressIsEmpty:
                        str = Resources_Msg.Msg_CheckNG_Monitor_IpAddressEmpty;
                        break;
                    case IpAddressCheckResult.GetHostAddressIsError:
                        str = Resources_Msg.Msg_CheckNG_ErrorGetAddressFromHostName;
                        break;
                    case IpAddressCheckResult.IpAddressIsDuplicated:
                        str = Resources_Msg.Msg_CheckNG_IpAddressDuplication;
                        break;
                }

                DisplayMessage.ShowWngMsg(StringCreator.CreateCcErrorMessage(str, errorCcs));

                return false;
            }

            return true;
        }

        /// <summary>
        /// CC送信に行く前の設定チェック
        /// </summary>
        public bool CheckIpAddressForTransmit()
        {
            List<CcID_form> errorCcs;
            IpAddressCheckResult result = this.checkIpAddress(out errorCcs);
            // Identical to CheckIpAddressForMonitor except for the empty-address message.
            if (result != IpAddressCheckResult.OK)
            {
                string str = "";
                switch (result)
                {
                    case IpAddressCheckResult.IpAddressIsEmpty:
                        str = Resources_Msg.Msg_CheckNG_Transmit_IpAddressEmpty;
                        break;
                    case IpAddressCheckResult.GetHostAddressIsError:
                        str = Resources_Msg.Msg_CheckNG_ErrorGetAddressFromHostName;
                        break;
                    case IpAddressCheckResult.IpAddressIsDuplicated:
                        str = Resources_Msg.Msg_CheckNG_IpAddressDuplication;
                        break;
                }

                DisplayMessage.ShowWngMsg(StringCreator.CreateCcErrorMessage(str, errorCcs));

                return false;
            }


            return true;
        }

        /// <summary>
        /// 設定チェック
        /// </summary>
        /// <returns>チェック結果</returns> 
        public bool CheckSetting()
        { 
            //室外容量に0が含まれているかチェック
            IEnumerable<CcID_form> Ccs = SettingChecker.CheckOutdoorCapacity(this.DataModel.DataModel).Where(kvp => kvp.Value.Count > 0).Select(kvp => kvp.Key);
            // Each of the three checks keeps only CCs whose result list is non-empty. When any
            // remain, the user is asked to confirm. Cancel stops the whole check and returns
            // false, while any other answer moves on to the next check. The order is outdoor
            // capacity, indoor capacity, then measure-setting units not registered in any menu.
            if (Ccs.Count() > 0)
            {
                if (DisplayMessage.ShowQueMsg(StringCreator.CreateCcErrorMessage(Resources_Msg.Msg_Outdoor_Warn_Zero, Ccs)) == DialogResult.Cancel)
                {
                    return false;
                }
            }

            //室内容量に0が含まれているかチェック
            Ccs = SettingChecker.CheckIndoorCapacity(this.DataModel.DataModel).Where(kvp => kvp.Value.Count > 0).Select(kvp => kvp.Key);
            if (Ccs.Count() > 0)
            {
                if (DisplayMessage.ShowQueMsg(StringCreator.CreateCcErrorMessage(Resources_Msg.Msg_Indoor_Warn_Zero, Ccs)) == DialogResult.Cancel)
                {
                    return false;
                }
            }

            //送信対象設定のうち、どのメニューにも登録されていない設定が存在していないかチェック
            Ccs = SettingChecker.GetUnselectedMeasureSettingUnits(this.DataModel.DataModel).Where(kvp => kvp.Value.Count > 0).Select(kvp => kvp.Key);
            if (Ccs.Count() > 0)
            {
                if (DisplayMessage.ShowQueMsg(StringCreator.CreateCcErrorMessage(Resources_Msg.Msg_MeasureSetting_Confirm_UnselectedUnit, Ccs)) == DialogResult.Cancel)
                {
                    return false;
                }
            }

            return true;
        }
        #endregion

        /// <summary>
        /// 監視
        /// </summary>
        public bool ExecuteMonitor()
        {
            // Each operation builds a new controller over the same model and form and returns that
            // controller's result, so no per-operation state carries over between calls.
            ctlMonitor controller = new ctlMonitor(this.DataModel, this.m_form);
            return controller.DoMonitor();
        }

        /// <summary>
        /// 設定送信
        /// </summary>
        public bool ExecuteTransmit()
        {
            ctlTransmit controller = new ctlTransmit(this.DataModel, this.m_form);
            return controller.DoTransmit();
        }

        /// <summary>
        /// 個別設定送信
        /// </summary>
        public bool ExecuteTransmitIndividual(bool sendDiffOnly)
        {
            // The sendDiffOnly flag is passed through unchanged to the individual-transmit
            // routine.
            ctlTransmit controller = new ctlTransmit(this.DataModel, this.m_form);
            return controller.DoTransmitIndividual(sendDiffOnly);
        }

        /// <summary>
        /// 突合
        /// </summary>
        public bool ExecuteVerify()
        {
            ctlVerify controller = new ctlVerify(this.DataModel, this.m_form);
            return controller.DoVerify();
        }
    }
}
