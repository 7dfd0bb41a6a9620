/*
 * Monitors the CCs held in the shared ctlModel through authentication, a check pass and several
 * communication passes, and records which CCs failed. Each public entry point clears the error
 * sets and sets m_targetCcList, then calls the private steps in order. Each step creates a
 * function object from FunctionManager, sends it with the base class's communicate, and adds each
 * failing CC to one of the error sets. Later steps are skipped once existsError finds an entry,
 * and the sets decide the return value, the messages and which CCs are monitored further. The full
 * monitor works on a copy of the data model, which the bool DoMonitor installs into ctlModel only
 * when no error remains.
 */
using CcModel;
using ISTool.GUI.Forms;
using ISTool.GUI.Forms.Auth;
using ISTool.GUI.Interfaces;
using ISTool.GUI.Resources;
using ISTool.GUI.Utility;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Windows.Forms;

namespace ISTool.GUI.Controller
{
    /// <summary>
    /// State is shared by all steps through fields. m_targetCcList names the CCs the next
    /// communication goes to, and the error sets collect failures until the next public entry point
    /// clears them.
    /// </summary>
    public class ctlMonitor : ctlCommunicationBase
    {
        /// <summary>
        /// Shared model: it supplies the CC list, holds AuthInfo, and receives SetDataModel after a
        /// successful full monitor.
        /// </summary>
        private ctlModel m_model;

        /// <summary>
        /// Owner window for the authentication dialog.
        /// </summary>
        private Form m_parent;
        /// <summary>
        /// CCs the next communicate call targets. Entry points set it, and steps narrow, reorder or
        /// shrink it (parents only, error-free CCs only, or with comm errors removed).
        /// </summary>
        private List<CC> m_targetCcList = new List<CC>();

        /// <summary>
        /// Union of the four error sets from check and communication, deduplicated and ordered by
        /// SortedSet; CCs that appear only in the download error set are left out. For example, a
        /// CC with both a comm error and a version error appears once.
        /// </summary>
        public SortedSet<CcID_form> MonitorErrorCcs
        {
            get
            {
                SortedSet<CcID_form> ret = new SortedSet<CcID_form>();
                foreach (CcID_form n in m_commErrorCcs) { ret.Add(n); }
                foreach (CcID_form n in m_modelCountryErrorCcs) { ret.Add(n); }
                foreach (CcID_form n in m_constructionErrorCcs) { ret.Add(n); }
                foreach (CcID_form n in m_versionErrorCcs) { ret.Add(n); }
                return ret;
            }
        }

        // error確認用
        private SortedSet<CcID_form> m_commErrorCcs = new SortedSet<CcID_form>();

        /// <summary>
        /// CCs whose check result was ModelCountryError.
        /// </summary>
        private SortedSet<CcID_form> m_modelCountryErrorCcs = new SortedSet<CcID_form>();

        /// <summary>
        /// CCs whose check result was ModelError, ConstructionError or CcKindError.
        /// </summary>
        private SortedSet<CcID_form> m_constructionErrorCcs = new SortedSet<CcID_form>();

        /// <summary>
        /// CCs whose check result was CcVersionError or IsToolVersionError.
        /// </summary>
        private SortedSet<CcID_form> m_versionErrorCcs = new SortedSet<CcID_form>();

        /// <summary>
        /// CCs whose floor images could not be decided or are missing. existsError,
        /// createErrorMessage and MonitorErrorCcs ignore this set, so it only produces a warning.
        /// </summary>
        private SortedSet<CcID_form> m_downloadErrorCcs = new SortedSet<CcID_form>();

        /// <summary>
        /// Sets the progress dialog title, cancel caption and cancel message on the base class for
        /// every communication this controller runs.
        /// </summary>
        public ctlMonitor(ctlModel model, Form parent)
        {
            this.m_model = model;
            this.m_parent = parent;
            this.ProgressDialogTitle = Resources.StringResource.Resources_Msg.Title_Monitor;
            this.ProgressDialogCancelButtonCaption = Resources.StringResource.Resources_Msg.Caption_MonitorProgressCancel;
            this.ProgressCancelMessage = Resources.StringResource.Resources_Msg.Msg_MonitorProgressCancel;
        }

        /// <summary>
        /// 監視
        /// </summary>
        /// <returns></returns>
        public bool DoMonitor()
        {
            // The sets are cleared first because every step only adds to them.
            m_commErrorCcs.Clear();
            m_modelCountryErrorCcs.Clear();
            m_constructionErrorCcs.Clear();
            m_versionErrorCcs.Clear();
            m_downloadErrorCcs.Clear();

            // Builds a fresh model with a matching parent or sub CC for each CC, each given
            // CopyCommInfo from its source. Monitoring then fills the copy, and m_model.DataModel
            // is left untouched unless the run succeeds.
            CcData tempModel = ctlModel.CreateCcModel();
            foreach (CC cc in m_model.DataModel.CCs)
            {
                CC newCC;
                if (cc is ParentCC)
                {
                    newCC = tempModel.AddParentCC(cc.Kind, cc.CcNo);
                }
                else
                {
                    newCC = tempModel.AddSubCC(cc.CcNo, cc.CcSubNo);
                }
                newCC.CopyCommInfo(cc);
            }
            // The list holds the copy's CC objects, so results written during communication land
            // in tempModel.
            this.m_targetCcList = tempModel.CCs.ToList();

            this.m_model.AuthInfo.ResetAllAuthResult();                 // 認証結果クリア
            // isAuthRetry is false only for the first dialog and authentication round.
            bool isAuthRetry = false;
            // 全CCが認証OKになるまでリトライ
            while (true)
            {
                // 認証情報入力
                DialogResult dialogAuthRet = showAuthDialog(this.m_targetCcList, isAuthRetry);
                if (dialogAuthRet == DialogResult.Cancel)
                {
                    return false;
                }
                this.m_model.AuthInfo.SaveToModel(this.m_targetCcList);      // 認証情報モデルに保存
                // Deferred query: it is enumerated inside authenticate, after SaveToModel, and
                // yields only CCs not yet AuthOK, so a retry sends just the failed ones. For
                // example, with 3 CCs of which 2 are already OK, one CC is sent.
                var authRetryTargetCcs = this.m_targetCcList.Where
                    (cc => this.m_model.AuthInfo.GetAuthResult(cc.ID) != AuthInfo.Result.AuthOK);
                bool isCanceled = !authenticate(authRetryTargetCcs, isAuthRetry);     // 認証
                if (isCanceled)
                {
                    return false;
                }
                // 全CCが認証成功した場合は抜ける
                if (!this.m_targetCcList.Exists(cc => this.m_model.AuthInfo.GetAuthResult(cc.ID) != AuthInfo.Result.AuthOK))
                {
                    break;
                }
                // Lists the failed CCs, then loops to reopen the dialog in retry mode. Only a
                // cancelled dialog or a cancelled communication leaves the loop without success.
                ISTool.GUI.Forms.DisplayMessage.ShowWngMsg(ctlCommunicationBase.CreateAuthErrorMessage(this.m_targetCcList, m_model.AuthInfo));
                isAuthRetry = true;
            }

            // A false result means the communication was cancelled; check failures only fill the
            // error sets and are handled by the steps below.
            if (!monitorCheck())
            {
                return false;
            }
            // Check不一致,異常があったら、終了する
            if (!existsError() && !monitorForAll()) { return false; }

            // When errors already exist, the call above is skipped instead of failing, and each
            // later step is skipped the same way, ending in the rollback branch. Sub CCs are then
            // set aside so monitorForParent reaches parent CCs only; for example, [P1, S1, P2]
            // gives parents [P1, P2] and subs [S1].
            var subCcs = this.m_targetCcList.Where(cc => cc is SubCC).ToList();
            this.m_targetCcList = m_targetCcList.Where(cc => cc is ParentCC).ToList();
            // Check不一致,異常があったら、終了する
            if (!existsError() && !monitorForParent()) { return false; }

            // Puts the sub CCs back after the parents, so the list is now parents first, e.g. [P1,
            // P2, S1], and the floor step covers all CCs.
            this.m_targetCcList.AddRange(subCcs);
            // Copy of all CCs whose floor images are decided on every exit from here on.
            List<CC> downloadFloorImageCcList = new List<CC>(this.m_targetCcList);

            // Check不一致,異常があったら、終了する
            if (!existsError() && !monitorFloor())
            {
                // A cancelled floor monitor still has its images decided with isAborted true
                // before false is returned.
                decideFloorImages(downloadFloorImageCcList, true);
                return false;
            }

            // Any entry in the four error sets, from any step, makes the run fail; download
            // problems alone do not.
            bool monitorOk = !existsError();

            if (monitorOk)
            {
                // Success path: each CC's result is made consistent, the copy replaces the model's
                // data, and received XML is cleared before images are decided with isAborted
                // false.
                foreach (CC outCC in tempModel.CCs) { outCC.EnsureConsistencyOfMonitorResult(); }
                m_model.SetDataModel(tempModel);
                m_model.DataModel.ClearRecvXml();
                decideFloorImages(downloadFloorImageCcList, false);
                // Each CC is then checked for floor images with chkTempDir false. Missing ones
                // become download errors and produce a warning after the completion message.
                foreach (CC cc in this.m_targetCcList.ToList())
                {
                    if (!FloorImageUtility.HasFloorImage(cc.CcNo, cc.CcSubNo,
                        cc.LCDFloor.FloorNum, cc.WebFloor.FloorNum, false))
                    {
                        m_downloadErrorCcs.Add(cc.ID);
                    }
                }
                showMonitorMessage(StringResource.Resources_Msg.Msg_MonitorComplete);
                if (m_downloadErrorCcs.Any())
                {
                    DisplayMessage.ShowWngMsg(StringCreator.CreateCcErrorMessage(StringResource.Resources_Msg.Msg_MonitorNG_FloorDownloadError, m_downloadErrorCcs));
                }
            }
            else
            {
                // Failure path: images are decided as aborted, tempModel is dropped so the
                // existing data model stays in place, and the rollback message is followed by the
                // error list.
                decideFloorImages(downloadFloorImageCcList, true);
                showMonitorMessage(StringResource.Resources_Msg.Msg_MonitorComplete_NG_Rollback);
                DisplayMessage.ShowErrMsg(createErrorMessage());
            }
            return monitorOk;
        }

        /// <summary>
        /// Monitors the given CCs of the live model with one chosen function, with no
        /// authentication and no model copy. Any error from the check, comm errors included,
        /// returns CheckFailed before the function runs. Any error afterwards returns
        /// MonitorFailed, and a cancelled communication returns Cancel.
        /// </summary>
        public FunctionMonitorResult DoFunctionMonitor(IEnumerable<CcID> ccIDList, Functions func, Action<IFunction> callback)
        {
            m_commErrorCcs.Clear();
            m_modelCountryErrorCcs.Clear();
            m_constructionErrorCcs.Clear();
            m_versionErrorCcs.Clear();
            m_downloadErrorCcs.Clear();

            // CCs are taken from the live model in model order; IDs in ccIDList that match no CC
            // are ignored.
            this.m_targetCcList = this.m_model.DataModel.CCs.Where(c => ccIDList.Contains(c.ID)).ToList();

            if (!monitorCheck())
            {
                return FunctionMonitorResult.Cancel;
            }

            // The text is empty only when all four error sets are empty, so its length serves as
            // the error test.
            string errorMessage = createErrorMessage();
            if (errorMessage.Length > 0)
            {
                showMonitorMessage(StringResource.Resources_Msg.Msg_MonitorComplete_NG);
                DisplayMessage.ShowErrMsg(errorMessage);
                return FunctionMonitorResult.CheckFailed;
            }

            if (!monitorForFunction(func, callback))
            {
                return FunctionMonitorResult.Cancel;
            }

            // Only comm errors can be added at this point, because monitorForFunction records
            // nothing else.
            if (createErrorMessage().Length > 0)
            {
                return FunctionMonitorResult.MonitorFailed;
            }

            return FunctionMonitorResult.OK;
        }

        /// <summary>
        /// Like DoFunctionMonitor, but it does not stop on check errors: the function still runs
        /// for the CCs that passed, and MonitorFailed is returned if any CC failed either the check
        /// or the function. For example, with targets A, B and C where B fails the version check,
        /// the function goes to A and C, and MonitorFailed is returned because B remains in an
        /// error set.
        /// </summary>
        public FunctionMonitorResult DoFunctionMonitorNotStop(IEnumerable<CcID> ccIDList, Functions func, Action<IFunction> callback)
        {
            this.clearErrorInfo();

            this.m_targetCcList = this.m_model.DataModel.CCs.Where(c => ccIDList.Contains(c.ID)).ToList();

            if (!monitorCheck())
            {
                return FunctionMonitorResult.Cancel;
            }

            // Keeps only CCs absent from every error set. When none remain, the function is not
            // sent and the callback is not invoked.
            this.m_targetCcList = this.getMonitorCCs();

            if (this.m_targetCcList.Count > 0 && !monitorForFunction(func, callback))
            {
                return FunctionMonitorResult.Cancel;
            }

            if (this.existsError())
            {
                return FunctionMonitorResult.MonitorFailed;
            }

            return FunctionMonitorResult.OK;
        }

        /// <summary>
        /// Clears all five sets, download errors included.
        /// </summary>
        private void clearErrorInfo()
        {
            this.m_commErrorCcs.Clear();
            this.m_modelCountryErrorCcs.Clear();
            this.m_constructionErrorCcs.Clear();
            this.m_versionErrorCcs.Clear();
            this.m_downloadErrorCcs.Clear();
        }

        /// <summary>
        /// Preserves the order of m_targetCcList. Each CC is matched by building a CcID_form from
        /// its numbers and calling Equals, so membership follows CcID_form.Equals rather than the
        /// sets' ordering.
        /// </summary>
        private List<CC> getMonitorCCs()
        {
            List<CC> retList = new List<CC>();
            foreach (var targetCc in this.m_targetCcList)
            {
                CcID_form id = new CcID_form(targetCc.ID.CcNo, targetCc.ID.CcSubNo);
                if (!m_commErrorCcs.Any(cc => cc.Equals(id)) &&
                    !m_modelCountryErrorCcs.Any(cc => cc.Equals(id)) &&
                    !m_constructionErrorCcs.Any(cc => cc.Equals(id)) &&
                    !m_versionErrorCcs.Any(cc => cc.Equals(id)))
                {
                    retList.Add(targetCc);
                }
            }
            return retList;
        }

        /// <summary>
        /// Looks only at the four sets filled by check and communication. Download errors are
        /// excluded, so they never stop a monitor step.
        /// </summary>
        private bool existsError()
        {
            return
                this.m_commErrorCcs.Any() ||
                this.m_modelCountryErrorCcs.Any() ||
                this.m_constructionErrorCcs.Any() ||
                this.m_versionErrorCcs.Any();
        }

        /// <summary>
        /// Adds one block per non-empty set in a fixed order (model-country, construction, version,
        /// then comm errors), each followed by a blank line. Returns an empty string when no set
        /// has entries, and callers test that through Length; download errors are never included.
        /// </summary>
        public string createErrorMessage()
        {
            StringBuilder errMsg = new StringBuilder();
            if (m_modelCountryErrorCcs.Count > 0)
            {
                errMsg.AppendLine(StringCreator.CreateCcErrorMessage(string.Format(Resources.StringResource.Resources_Msg.Msg_MonitorNG_ModelCountryError, StringCreator.GetModelStringByCountry()), m_modelCountryErrorCcs));
                errMsg.AppendLine("");
            }
            if (m_constructionErrorCcs.Count > 0)
            {
                errMsg.AppendLine(StringCreator.CreateCcErrorMessage(Resources.StringResource.Resources_Msg.Msg_MonitorNG_SettingError, m_constructionErrorCcs));
                errMsg.AppendLine("");
            }
            if (m_versionErrorCcs.Count > 0)
            {
                errMsg.AppendLine(StringCreator.CreateCcErrorMessage(Resources.StringResource.Resources_Msg.Msg_MonitorNG_VersionError, m_versionErrorCcs));
                errMsg.AppendLine("");
            }
            if (m_commErrorCcs.Count > 0)
            {
                errMsg.AppendLine(StringCreator.CreateCcErrorMessage(Resources.StringResource.Resources_Msg.Msg_MonitorNG_CommError, m_commErrorCcs));
                errMsg.AppendLine("");
            }
            return errMsg.ToString();
        }

        // メッセージ表示
        private DialogResult showMonitorMessage(string message)
        {
            // OK-only box with the monitor title; callers in this class ignore the returned
            // result.
            return MessageBox.Show(message, StringResource.Resources_Msg.Title_Monitor, MessageBoxButtons.OK);
        }

        /// <summary>
        /// 画面認証処理
        /// </summary>
        /// <returns></returns>
        private DialogResult showAuthDialog(IEnumerable<CC> targetCcs, bool isRetry)
        {
            // The dialog receives the IDs of the given CCs through the base class's
            // GetIDCollection.
            dlgAuthPopup dialog = new dlgAuthPopup(m_model, GetIDCollection(targetCcs), isRetry);
            // When the dialog raises its cancel confirmation, a question is shown, and answering
            // Cancel to it sets e.Cancel.
            dialog.OnCancelConfirm += (o, e) =>
            {
                if (DisplayMessage.ShowQueMsg(StringResource.Resources_Msg.Msg_Monitor_ConfirmCancelMonitor) == DialogResult.Cancel)
                {
                    e.Cancel = true;
                }
            };

            // Modal and owned by m_parent. UpdateAuthData runs only after OK, so entered data from
            // a cancelled dialog is not applied.
            DialogResult dlgRet = dialog.ShowDialog(this.m_parent);
            if (dlgRet == DialogResult.OK)
            {
                dialog.UpdateAuthData();
            }
            return dlgRet;
        }

        /// <summary>
        /// Calls DecideImages for every CC with isAborted. Each CC for which it returns false is
        /// added to the download errors, and the Contains test keeps a CC already there from being
        /// added again.
        /// </summary>
        private void decideFloorImages(List<CC> downloadFloorImageCcList, bool isAborted)
        {
            List<CC> retryCcList = new List<CC>();
            foreach (CC targetCC in downloadFloorImageCcList)
            {
                if (!FloorImageUtility.DecideImages(targetCC.CcNo, targetCC.CcSubNo, isAborted))
                {
                    retryCcList.Add(targetCC);
                }
            }
            foreach (CC cc in retryCcList)
            {
                CcID id = cc.ID;
                if (!m_downloadErrorCcs.Contains(id))
                {
                    m_downloadErrorCcs.Add(id);
                }
            }
        }

        /// <summary>
        /// Sends the authentication function to the given CCs and records outcomes in
        /// m_model.AuthInfo: OK_Maintenance becomes AuthOK and CommError becomes CommError. CCs
        /// with any other result keep whatever result AuthInfo already held, so the next retry
        /// query picks them again. Returns false when the communication was cancelled.
        /// </summary>
        private bool authenticate(IEnumerable<CC> targetCcs, bool isRetry)
        {
            IFunction func = FunctionManager.Instance.CreateFunction(Functions.Authenticate);
            ProgressDialogMsg = Resources.StringResource.Resources_Msg.Msg_Monitor_AuthProgress;
            bool processCanceled = communicate(targetCcs, func);
            CommResults results = (func as IFuncCommunication).ScCommResults;

            var authOKCcs = (func as IFuncAuth).ScAuthResults.Where(result => result.Value == AuthResult.OK_Maintenance);  // CCが保全未使用（無効）の場合も認証ＯＫとして記録
            foreach (var authOkCc in authOKCcs)
            {
                m_model.AuthInfo.SetAuthResult(authOkCc.Key, AuthInfo.Result.AuthOK);
            }

            var commErrCcs = results.Where(result => result.Value == CommResult.CommError);
            foreach (KeyValuePair<CcID, CommResult> commErrCc in commErrCcs)            // NGの保全所をモデルに保存
            {
                m_model.AuthInfo.SetAuthResult(commErrCc.Key, AuthInfo.Result.CommError);
            }

            return !processCanceled;
        }

        /// <summary>
        /// UnitVer,Division,Model視認性を行う
        /// </summary>
        /// <returns></returns>
        private bool monitorCheck()
        {
            // Comm errors and check results are sorted into the sets below. Values other than the
            // listed ones add nothing, and nothing is removed, so callers must clear the sets
            // beforehand.
            IFunction func = FunctionManager.Instance.CreateFunction(Functions.MonitorCheck);
            ProgressDialogMsg = Resources.StringResource.Resources_Msg.Msg_Monitor_CheckProgress;
            bool processCanceled = communicate(m_targetCcList, func);

            CommResults commResult = (func as IFuncCommunication).ScCommResults;
            CheckResults checkResult = (func as IFuncCheck).CheckResult;

            var commErrCcs = commResult.Where(cc => cc.Value == CommResult.CommError);
            foreach (var commErrCc in commErrCcs)
            {
                m_commErrorCcs.Add(commErrCc.Key);
            }

            foreach (var checkResultItem in checkResult)
            {
                switch (checkResultItem.Value)
                {
                    case CheckResult.ModelCountryError:
                        m_modelCountryErrorCcs.Add(checkResultItem.Key);
                        break;
                    case CheckResult.ModelError:
                    case CheckResult.ConstructionError:
                    case CheckResult.CcKindError:
                        m_constructionErrorCcs.Add(checkResultItem.Key);
                        break;
                    case CheckResult.CcVersionError:
                    case CheckResult.IsToolVersionError:
                        m_versionErrorCcs.Add(checkResultItem.Key);
                        break;
                    default:
                        break;
                }
            }
            // Returns false only on cancel. A CC can be in the comm set and a check set at once,
            // and MonitorErrorCcs then lists it once.
            return !processCanceled;
        }

        /// <summary>
        /// Function監視を全CCに対してする
        /// </summary>
        /// <returns></returns>
        private bool monitorForAll()
        {
            // Like the other two monitor passes below: it sends its function to m_targetCcList,
            // adds CCs that report CommError to the comm set, and returns false only on cancel; no
            // other results are read here.
            IFunction func = FunctionManager.Instance.CreateFunction(Functions.Monitor);
            ProgressDialogMsg = Resources.StringResource.Resources_Msg.Msg_MonitorProgress;
            bool processCanceled = communicate(m_targetCcList, func);
            CommResults commResult = (func as IFuncCommunication).ScCommResults;

            var commErrCcs = commResult.Where(cc => cc.Value == CommResult.CommError);
            foreach (var commErrCc in commErrCcs)
            {
                m_commErrorCcs.Add(commErrCc.Key);
            }
            return !processCanceled;
        }

        /// <summary>
        /// 親CCに対してFunction監視を行う
        /// </summary>
        /// <returns></returns>
        private bool monitorForParent()
        {
            // Runs while m_targetCcList holds parent CCs only, as arranged by the caller.
            IFunction func = FunctionManager.Instance.CreateFunction(Functions.MonitorForParent);
            ProgressDialogMsg = Resources.StringResource.Resources_Msg.Msg_MonitorProgress;
            bool processCanceled = communicate(this.m_targetCcList, func);
            CommResults commResult = (func as IFuncCommunication).ScCommResults;

            var commErrCcs = commResult.Where(cc => cc.Value == CommResult.CommError);
            foreach (var commErrCc in commErrCcs)
            {
                m_commErrorCcs.Add(commErrCc.Key);
            }
            return !processCanceled;
        }

        /// <summary>
        /// フロア監視を行う
        /// </summary>
        /// <returns></returns>
        private bool monitorFloor()
        {
            IFunction func = FunctionManager.Instance.CreateFunction(Functions.MonitorFloor);
            // Uses its own floor progress message; at this point m_targetCcList holds parents
            // followed by subs.
            ProgressDialogMsg = Resources.StringResource.Resources_Msg.Msg_MonitorFloorProgress;
            bool processCanceled = communicate(this.m_targetCcList, func);
            CommResults commResult = (func as IFuncCommunication).ScCommResults;

            var commErrCcs = commResult.Where(cc => cc.Value == CommResult.CommError);
            foreach (var commErrCc in commErrCcs)
            {
                m_commErrorCcs.Add(commErrCc.Key);
            }
            return !processCanceled;
        }

        /// <summary>
        /// Sends the caller-chosen function. Each CC with a comm error is removed from
        /// m_targetCcList and added to the comm set, so afterwards the list holds only CCs that did
        /// not report CommError. The callback receives the function object even when the
        /// communication was cancelled.
        /// </summary>
        private bool monitorForFunction(Functions func, Action<IFunction> callBack)
        {
            IFunction newFunc = FunctionManager.Instance.CreateFunction(func);

            ProgressDialogMsg = Resources.StringResource.Resources_Msg.Msg_MonitorProgress;
            bool processCanceled = communicate(this.m_targetCcList, newFunc);
            CommResults commResult = (newFunc as IFuncCommunication).ScCommResults;

            var commErrCcs = commResult.Where(cc => cc.Value == CommResult.CommError);
            foreach (var errCc in commErrCcs)
            {
                // RemoveAll edits m_targetCcList, not commResult, which is the collection being
                // looped over, so removing inside the loop is allowed.
                m_targetCcList.RemoveAll(cc => cc.ID.Equals(errCc.Key));
                m_commErrorCcs.Add(errCc.Key);
            }

            if (callBack != null)
            {
                callBack.Invoke(newFunc);
            }

            return !processCanceled;
        }

        /// <summary>
        /// 監視処理
        /// </summary>
        /// <returns></returns>
        public FunctionMonitorResult DoMonitor(out CcData monitorResultModel)
        {
            // Same sequence as the bool DoMonitor, but it shows no completion messages and does
            // not replace m_model.DataModel. The out value is assigned before any return, so the
            // caller receives the copy even on Cancel or MonitorFailed.
            this.clearErrorInfo();

            monitorResultModel = createTempCcData(this.m_model.DataModel);
            this.m_targetCcList = monitorResultModel.CCs.ToList();

            if (!authenticateMain())
            {
                return FunctionMonitorResult.Cancel;
            }
            if (!monitorCheck())
            {
                return FunctionMonitorResult.Cancel;
            }

            return monitorXmlAndFloor();
        }

        /// <summary>
        /// Builds a new model with a parent or sub CC for each CC of ccdata, each given
        /// CopyCommInfo from its source.
        /// </summary>
        private CcData createTempCcData(CcData ccdata)
        {
            CcData tempModel = ctlModel.CreateCcModel();
            foreach (CC cc in ccdata.CCs)
            {
                CC newCC;
                if (cc is ParentCC)
                {
                    newCC = tempModel.AddParentCC(cc.Kind, cc.CcNo);
                }
                else
                {
                    newCC = tempModel.AddSubCC(cc.CcNo, cc.CcSubNo);
                }
                newCC.CopyCommInfo(cc);
            }
            return tempModel;
        }

        /// <summary>
        /// Repeats the dialog and authentication until every CC in m_targetCcList is AuthOK, and
        /// returns false if either the dialog or the communication is cancelled. Each round sends
        /// only CCs not yet OK, and each retry round first warns with the list of failed CCs.
        /// </summary>
        private bool authenticateMain()
        {
            this.m_model.AuthInfo.ResetAllAuthResult();                 // 認証結果クリア
            bool isAuthRetry = false;
            // 全CCが認証OKになるまでリトライ
            while (true)
            {
                // 認証情報入力
                DialogResult dialogAuthRet = showAuthDialog(this.m_targetCcList, isAuthRetry);
                if (dialogAuthRet == DialogResult.Cancel)
                {
                    return false;
                }
                this.m_model.AuthInfo.SaveToModel(this.m_targetCcList);      // 認証情報モデルに保存
                var authRetryTargetCcs = this.m_targetCcList.Where
                    (cc => this.m_model.AuthInfo.GetAuthResult(cc.ID) != AuthInfo.Result.AuthOK);
                bool isCanceled = !authenticate(authRetryTargetCcs, isAuthRetry);     // 認証
                if (isCanceled)
                {
                    return false;
                }
                // 全CCが認証成功した場合は抜ける
                if (!this.m_targetCcList.Exists(cc => this.m_model.AuthInfo.GetAuthResult(cc.ID) != AuthInfo.Result.AuthOK))
                {
                    break;
                }
                ISTool.GUI.Forms.DisplayMessage.ShowWngMsg(ctlCommunicationBase.CreateAuthErrorMessage(this.m_targetCcList, m_model.AuthInfo));
                isAuthRetry = true;
            }
            return true;
        }

        /// <summary>
        /// Runs monitorForAll, monitorForParent and monitorFloor in order, skipping each one once
        /// an error set has entries. Floor images are decided as aborted when the floor step is
        /// cancelled or ends with errors. No DecideImages call is made on the OK path, or when the
        /// floor step was skipped because of earlier errors.
        /// </summary>
        private FunctionMonitorResult monitorXmlAndFloor()
        {
            // Check不一致,異常があったら、終了する
            if (!existsError() && !monitorForAll()) { return FunctionMonitorResult.Cancel; }

            // Example: [P1, S1, P2] gives parents [P1, P2] for the parent pass, then [P1, P2, S1]
            // for the floor pass.
            List<CC> subCcs = this.m_targetCcList.Where(cc => cc is SubCC).ToList();
            this.m_targetCcList = m_targetCcList.Where(cc => cc is ParentCC).ToList();
            // Check不一致,異常があったら、終了する
            if (!existsError() && !monitorForParent()) { return FunctionMonitorResult.Cancel; }

            this.m_targetCcList.AddRange(subCcs);
            List<CC> downloadFloorImageCcList = new List<CC>(this.m_targetCcList);

            // Check不一致,異常があったら、終了する
            if (!existsError())
            {
                if (!monitorFloor())
                {
                    decideFloorImages(downloadFloorImageCcList, true);
                    return FunctionMonitorResult.Cancel;
                }
                if (existsError())
                {
                    decideFloorImages(downloadFloorImageCcList, true);
                }
            }

            bool monitorOk = !existsError();
            if (monitorOk)
            {
                return FunctionMonitorResult.OK;
            }
            return FunctionMonitorResult.MonitorFailed;
        }

        /// <summary>
        /// Shows the current error text; if no set has entries, the text shown is empty.
        /// </summary>
        public void ShowMonitorErrorMessage()
        {
            DisplayMessage.ShowErrMsg(createErrorMessage());
        }

        /// <summary>
        /// Checks each CC for floor images, passing chkTempDir to HasFloorImage, and shows one
        /// warning naming every CC without images. Returns true exactly when that warning was
        /// shown; an empty ccs gives false and no message.
        /// </summary>
        public bool CheckAndShowFloorImageWarning(IEnumerable<CC> ccs, bool chkTempDir = false)
        {
            List<CcID_form> ccids = new List<CcID_form>();
            foreach (var cc in ccs)
            {
                if (!FloorImageUtility.HasFloorImage(cc.CcNo, cc.CcSubNo,
                        cc.LCDFloor.FloorNum, cc.WebFloor.FloorNum, chkTempDir))
                {
                    ccids.Add(cc.ID);
                }
            }
            if (ccids.Any())
            {
                DisplayMessage.ShowWngMsg(StringCreator.CreateCcErrorMessage(StringResource.Resources_Msg.Msg_MonitorNG_FloorDownloadError, ccids));
            }
            return ccids.Any();
        }
    }
}
