/*
 * Sends the edited model to the CCs in several steps: a pre-send check, optional authentication,
 * floor image upload and the model send. Each step gets a function object from FunctionManager and
 * runs it through the base class's communicate call. The steps share m_targetCcList as their
 * working list, and some steps narrow it. They also add results to per-kind error sets, which
 * become the messages shown to the user. DoTransmit authenticates every CC,
 * DoTransmitRegistLicense sends only PIN registration to chosen CCs, and DoTransmitIndividual
 * monitors first and sends only the changed CCs without authentication.
 */
using CcModel;
using ISTool.GUI.Forms;
using ISTool.GUI.Forms.Auth;
using ISTool.GUI.Forms.SendTarget;
using ISTool.GUI.Interfaces;
using ISTool.GUI.Utility;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using ISTool.GUI.Resources.StringResource;

namespace ISTool.GUI.Controller {
	/// <summary>
	/// CCへの送信処理を担うクラスです
	/// </summary>
	public class ctlTransmit : ctlCommunicationBase {
		//送信対象CCリスト
		private List<CC> m_targetCcList = new List<CC>();

		/// <summary>
		/// 送信に失敗したCC
		/// </summary>
		private SortedSet<CcID_form> m_commErrorCcs = new SortedSet<CcID_form>();

		/// <summary>
		/// 送信に失敗したCC
		/// </summary>
		public IEnumerable<CcID_form> ComErrCCs => m_commErrorCcs.ToList<CcID_form>();

		/// <summary>
		/// モデルと設置国の異なるもの
		/// </summary>
		private SortedSet<CcID_form> m_modelCountryErrorCcs = new SortedSet<CcID_form>();
		/// <summary>
		/// 設定に誤りがあるもの
		/// </summary>
		private SortedSet<CcID_form> m_constructionErrorCcs = new SortedSet<CcID_form>();
		/// <summary>
		/// ソフトバージョンエラー
		/// </summary>
		private SortedSet<CcID_form> m_versionErrorCcs = new SortedSet<CcID_form>();
		/// <summary>
		/// CEアドレスエラー
		/// </summary>
		private SortedSet<CcID_form> m_ceAddressErrorCcs = new SortedSet<CcID_form>();
		/// <summary>
		/// PINアドレスエラー(CC番号単位)
		/// </summary>
		private CeErrorAddresses m_ceErrAdrs = new CeErrorAddresses();

		/// <summary>
		/// CHMチェックエラー CCNo + CHMの開始アドレス
		/// </summary>
		private ChmErrorAddresses m_chmErrAdrs = new ChmErrorAddresses();

		/// <summary>
		/// CHMチェックエラー CCNo + CHMのグループ番号
		/// </summary>
		private ChmErrorGroups m_chmErrGroup = new ChmErrorGroups();

		/// <summary>
		/// 上位LCコントローラに保存失敗したCC
		/// </summary>
		private SortedSet<CcID_form> m_uploadErrorCcs = new SortedSet<CcID_form>();

		/// <summary>
		/// データモデル
		/// </summary>
		private ctlModel m_model;
		/// <summary>
		/// 親フォーム
		/// </summary>
		private Form m_parent;

		/// <summary>
		/// コンストラクタ
		/// </summary>
		/// <param name="model">データモデル</param>
		/// <param name="parent">親ウインドウ</param>
		public ctlTransmit(ctlModel model, Form parent) {
			m_model = model;
			m_parent = parent;
			// The progress dialog caption, cancel button and cancel message are base-class
			// properties. DoTransmitRegistLicense later replaces the cancel message, and each step
			// sets ProgressDialogMsg before it communicates.
			ProgressDialogTitle = Resources_Msg.Title_Transmit;
			ProgressDialogCancelButtonCaption = Resources_Msg.Caption_TransmitProgressCancel;
			ProgressCancelMessage = Resources_Msg.Msg_TransmitProgressCancel;
		}

		/// <summary>
		/// CCへ送信を行います
		/// </summary>
		public bool DoTransmit() {
			// Resets the sets left by an earlier run, because transmitCheck, transmit and
			// transmitFloorImages only add to them. The CE address and both CHM collections are
			// reassigned inside transmitCheck instead of being added to.
			m_commErrorCcs.Clear();
			m_modelCountryErrorCcs.Clear();
			m_constructionErrorCcs.Clear();
			m_versionErrorCcs.Clear();
			m_ceAddressErrorCcs.Clear();
			m_ceErrAdrs.Clear();
			m_uploadErrorCcs.Clear();
			//全CCをターゲットにする
			m_targetCcList = m_model.DataModel.CCs.ToList();

			//0.送信前チェック
			#region 0.送信前チェック
			if (!transmitCheck()) {
				// The check was cancelled from the progress dialog. The error sets keep whatever
				// the partial check recorded.
				return false;
			}

			// An empty string means no check or communication error was recorded. Any error here
			// stops the whole send, rather than only skipping the failing CC as
			// DoTransmitRegistLicense does.
			string errorMessage = createErrorMessage();
			if (errorMessage.Length > 0) {
				//エラー対象を表示
				DisplayMessage.ShowErrMsg(errorMessage);
				return false;
			}
			#endregion

			//毎回新規認証時には、前回データに基づく認証情報をクリアする
			m_model.AuthInfo.ResetAllAuthResult();
			// Authentication loop. Only CCs not yet AuthOK are authenticated again, so CCs that
			// passed keep their result across retries. The loop ends when every target is AuthOK,
			// or returns false when the dialog or the progress is cancelled.
			bool isRetry = false;
			do {
				//認証ダイアログを表示する
				if (showAuthDialog(m_targetCcList, isRetry) == DialogResult.Cancel) {
					// Leaving here sends nothing, and authentication results stored so far stay in
					// the model.
					return false;
				}
				//認証情報をモデルに保存する
				m_model.AuthInfo.SaveToModel(m_targetCcList);
				//認証対象CC取得
				IEnumerable<CC> sendCcs =
					m_targetCcList
					.Where(cc => m_model.AuthInfo.GetAuthResult(cc.ID) != AuthInfo.Result.AuthOK);
				//認証実施
				if (!authenticate(sendCcs)) {
					// Progress was cancelled during authentication.
					return false;
				}

				//認証失敗CCがあったら再度認証ダイアログを表示する
				if (!m_targetCcList.Exists(cc => m_model.AuthInfo.GetAuthResult(cc.ID) != AuthInfo.Result.AuthOK)) {
					//全CCが認証成功したら終了
					break;
				}
				// Some CC is still not AuthOK, for example one marked CommError by authenticate.
				// The user is warned, then the dialog is shown again with isRetry set.
				DisplayMessage.ShowWngMsg(CreateAuthErrorMessage(m_targetCcList, m_model.AuthInfo));
				isRetry = true;
			} while (true);

			//フロア図送信
			//送信対象CC中の変更があるフロア図を全て送信する
			if (m_targetCcList.Count > 0) {
				// Floor images go first. CCs that fail here are removed from m_targetCcList, so
				// the list may be shorter, or empty, for the model send below.
				if (!transmitFloorImages()) {
					return false;
				}
			}

			//送信対象CCにモデル情報を送信
			if (m_targetCcList.Count > 0) {
				// The count is tested again because transmitFloorImages may have removed every
				// target.
				if (!transmit()) {
					return false;
				}
			}

			//結果判定
			bool isSuccess = (m_commErrorCcs.Count == 0) && (m_uploadErrorCcs.Count == 0);
			// Check errors are not part of this test because any of them already stopped the send
			// above. Only communication and floor image upload failures count.
			if (isSuccess) {
				//結果表示OK
				showTransmitMessage(Resources_Msg.Msg_TransmitComplete_OK);

			} else {
				//結果表示NG
				showTransmitMessage(Resources_Msg.Msg_TransmitComplete_NG);
				//エラー表示
				DisplayMessage.ShowErrMsg(createTransmitErrorMessage());
			}

			// Warns about targets whose stored tool version is below CcData.ISTOOL_VERSION,
			// whether or not the send succeeded. CCs dropped after a failed floor upload are no
			// longer in the list, so they are not named.
			var lowerVersionCcId = m_targetCcList.Where(cc => cc.ISToolVersion_xml < CcData.ISTOOL_VERSION)
								  .Select(cc => (CcID_form)cc.ID);
			if (lowerVersionCcId.Count() > 0) {
				DisplayMessage.ShowWngMsg(StringCreator.CreateCcErrorMessage(Resources_Msg.Msg_Transmit_Warn_LowerISToolVersion, lowerVersionCcId));
			}

			return isSuccess;
		}

		/// <summary>
		/// CCへ送信を行います
		/// </summary>
		public FunctionTransmitResult DoTransmitRegistLicense(IEnumerable<CcID> ccIDList) {
			// Unlike DoTransmit, this also clears both CHM collections. The progress cancel text
			// is switched to the license-registration variant.
			clearErrorInfo();
			ProgressCancelMessage = Resources_Msg.Msg_RegistLicenseProgressCancel;
			// Only model CCs whose ID is in ccIDList are targeted, kept in model order. IDs with
			// no matching CC are ignored.
			m_targetCcList = m_model.DataModel.CCs.Where(c => ccIDList.Contains(c.ID)).ToList();

			//0.送信前チェック
			if (!transmitCheck()) {
				// A cancelled check maps to Cancel, not TransmitFailed.
				return FunctionTransmitResult.Cancel;
			}
			//ライセンス登録ではCEアドレス・CHMのチェックエラーは対象外となるためここでクリアする
			m_ceAddressErrorCcs.Clear();
			// Clearing the CE set and both CHM collections keeps getTransmitCCs from dropping
			// those CCs and existsError from reporting them. m_ceErrAdrs is read by neither
			// method.
			m_chmErrAdrs.Clear();
			m_chmErrGroup.Clear();
			//送受信ターゲットCC(通信エラー,チェックエラーが発生したCC以外)を選出する
			m_targetCcList = getTransmitCCs();

			//送信
			if (m_targetCcList.Count > 0) {
				// Only the PIN registration function runs, with no authentication or floor images.
				// Its communication errors go into m_commErrorCcs.
				if (!transmitForFunction(Functions.TransmitRegistPIN)) {
					return FunctionTransmitResult.Cancel;
				}
			}

			// TransmitFailed covers both CCs excluded by the check and CCs that failed to
			// communicate, so OK means every chosen CC passed both.
			if (existsError()) {
				return FunctionTransmitResult.TransmitFailed;
			}
			return FunctionTransmitResult.OK;
		}

		/// <summary>
		/// エラー情報をクリアします。
		/// </summary>
		private void clearErrorInfo() {
			// Clears every error collection, the CHM ones included.
			m_commErrorCcs.Clear();
			m_modelCountryErrorCcs.Clear();
			m_constructionErrorCcs.Clear();
			m_versionErrorCcs.Clear();
			m_ceAddressErrorCcs.Clear();
			m_ceErrAdrs.Clear();
			m_chmErrAdrs.Clear();
			m_chmErrGroup.Clear();
			m_uploadErrorCcs.Clear();
		}

		/// <summary>
		/// 送受信ターゲットCC(通信エラー,チェックエラーが発生したCC以外)を選出する
		/// </summary>
		/// <returns></returns>
		private List<CC> getTransmitCCs() {
			// Builds a new list rather than filtering in place, so m_targetCcList stays intact
			// until the caller assigns the result.
			var transmitCCs = new List<CC>();

			//Memo:必ずTargetCCから残すこと。Error CCを先に取ってしまうと順序が変わってしまう可能性がある
			foreach (CC targetCc in m_targetCcList) {
				// The error sets hold CcID_form, so the CC's ID is rebuilt as that type for
				// comparison. The CHM dictionaries are keyed by CcID and compared field by field
				// instead.
				CcID_form ccId = new CcID_form(targetCc.ID.CcNo, targetCc.ID.CcSubNo);

				// A CC found in any error collection is skipped. Example: targets A, B, C with B
				// in m_versionErrorCcs gives A, C in their original order. Each test is a linear
				// scan.
				if (m_commErrorCcs.Any(cc => cc.Equals(ccId)) ||
					m_modelCountryErrorCcs.Any(cc => cc.Equals(ccId)) ||
					m_constructionErrorCcs.Any(cc => cc.Equals(ccId)) ||
					m_versionErrorCcs.Any(cc => cc.Equals(ccId)) ||
					m_ceAddressErrorCcs.Any(cc => cc.Equals(ccId)) ||
					m_chmErrAdrs.Any(cc => cc.Key.CcNo.Equals(ccId.CcNo) && cc.Key.CcSubNo.Equals(ccId.CcSubNo)) ||
					m_chmErrGroup.Any(cc => cc.Key.CcNo.Equals(ccId.CcNo) && cc.Key.CcSubNo.Equals(ccId.CcSubNo))) {
					continue;
				}
				transmitCCs.Add(targetCc);
			}

			return transmitCCs;
		}

		/// <summary>
		/// エラー発生有無を判断する
		/// </summary>
		/// <returns></returns>
		private bool existsError() {
			// Does not look at m_uploadErrorCcs or m_ceErrAdrs. It is only called after license
			// registration, which sends no floor images.
			return m_commErrorCcs.Any()
				|| m_modelCountryErrorCcs.Any()
				|| m_constructionErrorCcs.Any()
				|| m_versionErrorCcs.Any()
				|| m_ceAddressErrorCcs.Any()
				|| m_chmErrAdrs.Any()
				|| m_chmErrGroup.Any();
		}

		/// <summary>
		/// エラー情報からエラー内容メッセージを作成する
		/// </summary>
		/// <returns></returns>
		public string createErrorMessage() {
			// Sections are appended in a fixed order, each followed by a blank line, so the result
			// is empty only when no error collection has entries.
			StringBuilder msgBuf = new StringBuilder();

			//モデルエラー
			if (m_modelCountryErrorCcs.Count > 0) {
				// The model/country message is first formatted with the model name for the
				// configured country, then given the CC list.
				msgBuf.AppendLine(StringCreator.CreateCcErrorMessage(string.Format(Resources_Msg.Msg_TransmitNG_ModelCountryError, StringCreator.GetModelStringByCountry()), m_modelCountryErrorCcs));
				msgBuf.AppendLine("");
			}

			//意匠エラー
			if (m_constructionErrorCcs.Count > 0) {
				msgBuf.AppendLine(StringCreator.CreateCcErrorMessage(Resources_Msg.Msg_TransmitNG_SettingError, m_constructionErrorCcs));
				msgBuf.AppendLine("");
			}

			//バージョンエラー
			if (m_versionErrorCcs.Count > 0) {
				msgBuf.AppendLine(StringCreator.CreateCcErrorMessage(Resources_Msg.Msg_TransmitNG_VersionError, m_versionErrorCcs));
				msgBuf.AppendLine("");
			}

			//CEアドレスエラー
			if (m_ceAddressErrorCcs.Count > 0) {
				// The section appears when any CC has a CE address error. Its body, however, lists
				// entries from m_ceErrAdrs, the per-CC addresses filled by transmitCheck.
				int ccDisplayCount = 0;
				msgBuf.AppendLine(Resources_Msg.Msg_TransmitNG_CECheckError);
				foreach (KeyValuePair<CcID, IEnumerable<int>> pair in m_ceErrAdrs) {
					//NGエラーが多くならないように5CCのみエラーとして表示する
					if (ccDisplayCount >= 5) {
						// With 7 CCs in m_ceErrAdrs, five CC and address pairs are written, then
						// one ellipsis line on the sixth pass, and the loop stops. With exactly 5
						// CCs, no ellipsis appears.
						msgBuf.AppendLine(Resources_Etc.Disp_Ellipsis);
						break;
					}
					// The CcID key is converted to CcID_form so the CC number is formatted like
					// the other CC lists.
					CcID_form ccID = pair.Key;
					IEnumerable<int> errAdrsList = pair.Value;
					msgBuf.Append(Resources_Msg.Label_CCNo);
					msgBuf.AppendLine(StringCreator.CreateErrNoList(new CcID_form[] { ccID }));
					msgBuf.Append(Resources_Msg.Label_Address);
					// Addresses are passed with 10 as the per-line count, the same noNum value
					// createMessageFormat receives for CHM.
					msgBuf.AppendLine(StringCreator.CreateErrNoList(errAdrsList, 10));
					ccDisplayCount++;
				}
				msgBuf.AppendLine("");
			}

			//CHMエラー
			if (m_chmErrAdrs.Count() > 0) {
				// CHM address and group errors use the same layout as the CE block through
				// createMessageFormat, limited to 5 CCs with 10 numbers per line.
				msgBuf.AppendLine(createMessageFormat(m_chmErrAdrs, Resources_Msg.Msg_TransmitNG_CHMCheckAdrError, Resources_Msg.Label_Address, 5, 10));
			}
			if (m_chmErrGroup.Count() > 0) {
				msgBuf.AppendLine(createMessageFormat(m_chmErrGroup, Resources_Msg.Msg_TransmitNG_CHMCheckGroupError, Resources_Msg.Label_Group, 5, 10));
			}

			//送信エラー
			if (m_commErrorCcs.Count > 0) {
				// Communication errors from the check are listed last.
				msgBuf.AppendLine(StringCreator.CreateCcErrorMessage(Resources_Msg.Msg_TransmitNG_CommError, m_commErrorCcs));
				msgBuf.AppendLine("");
			}

			return msgBuf.ToString();
		}

		/// <summary>
		/// 表示フォーマット生成
		/// </summary>
		/// <param name="errList">エラー情報ディクショナリ</param>
		/// <param name="errMsg">表示エラーメッセージ</param>
		/// <param name="noLabel">番号ラベル（アドレスorグループ）</param>
		/// <param name="ccNum">エラー表示数</param>
		/// <param name="noNum">1行に表示する番号の数</param>
		/// <returns></returns>
		private string createMessageFormat(Dictionary<CcID, IEnumerable<int>> errList, string errMsg, string noLabel, int ccNum, int noNum) {
			// Same layout as the CE block in createErrorMessage, but the limit, label and numbers
			// per line are passed in. The heading and trailing blank line are written even when
			// errList is empty.
			StringBuilder msgBuf = new StringBuilder();
			//エラーが多くならないようにエラー情報は指定CC数のみ表示する
			int ccDisplayCount = 0;
			msgBuf.AppendLine(errMsg);
			foreach (KeyValuePair<CcID, IEnumerable<int>> pair in errList) {
				//NGエラーが多くならないように指定CC数のみエラーとして表示する
				if (ccDisplayCount >= ccNum) {
					// Reached on entry ccNum+1. With ccNum 5 and 6 entries, 5 are shown, then the
					// ellipsis.
					msgBuf.AppendLine(Resources_Etc.Disp_Ellipsis);
					break;
				}
				CcID_form ccID = pair.Key;
				IEnumerable<int> errAdrsList = pair.Value;
				msgBuf.Append(Resources_Msg.Label_CCNo);
				msgBuf.AppendLine(StringCreator.CreateErrNoList(new CcID_form[] { ccID }));
				msgBuf.Append(noLabel);
				msgBuf.AppendLine(StringCreator.CreateErrNoList(errAdrsList, noNum));
				ccDisplayCount++;
			}
			msgBuf.AppendLine("");

			return msgBuf.ToString();
		}

		/// <summary>
		/// 設定情報送信でのメッセージを作成する
		/// </summary>
		/// <returns></returns>
		private string createTransmitErrorMessage() {
			// Lists only failures after the check: communication errors during sending and floor
			// image upload errors. Returns an empty string when both sets are empty.
			StringBuilder msgBuf = new StringBuilder();

			//送信エラー
			if (m_commErrorCcs.Count > 0) {
				msgBuf.AppendLine(StringCreator.CreateCcErrorMessage(Resources_Msg.Msg_TransmitNG_CommError2, m_commErrorCcs));
				msgBuf.AppendLine("");
			}

			//フロア図保存エラー
			if (m_uploadErrorCcs.Count > 0) {
				msgBuf.AppendLine(StringCreator.CreateCcErrorMessage(Resources_Msg.Msg_TransmitNG_FloorImageUploadError, m_uploadErrorCcs));
				msgBuf.AppendLine("");
			}

			return msgBuf.ToString();
		}

		/// <summary>
		/// 送信結果をメッセージを表示する
		/// </summary>
		/// <param name="msg">メッセージ</param>
		/// <returns>DialogResult</returns>
		private DialogResult showTransmitMessage(string msg) {
			// Blocks until the user closes the box. No caller in this class uses the returned
			// result.
			return MessageBox.Show(msg, Resources_Msg.Title_Transmit, MessageBoxButtons.OK);
		}

		/// <summary>
		/// CCとチェックエラー、送受信通信エラーを取得する。
		/// </summary>
		/// <returns>キャンセルされなかったか</returns>
		private bool transmitCheck() {
			//送信前チェック
			IFunction func = FunctionManager.Instance.CreateFunction(Functions.TransmitCheck);
			// Runs TransmitCheck on every current target. Communication, check and CE/CHM results
			// are all read from the same function object afterwards. The casts require that object
			// to implement both IFuncCommunication and IFuncCheck.
			ProgressDialogMsg = Resources_Msg.Msg_Monitor_CheckProgress;
			// communicate returns true when the user cancelled. Results are still read afterwards,
			// so a cancelled check can leave partial errors in the sets.
			bool isCancel = communicate(m_targetCcList, func);

			//通信結果取得
			CommResults monResults = ((IFuncCommunication)func).ScCommResults;
			//チェック結果取得
			CheckResults checkResults = ((IFuncCheck)func).CheckResult;
			//PINアドレスエラー情報取得
			m_ceErrAdrs = ((IFuncCheck)func).CeErrorAddress;
			//CHMエラー情報取得
			m_chmErrAdrs = ((IFuncCheck)func).ChmErrorAddress;
			m_chmErrGroup = ((IFuncCheck)func).ChmErrorGroup;

			//通信結果異常CC抽出
			foreach (KeyValuePair<CcID, CommResult> pair in monResults.Where(cc => cc.Value == CommResult.CommError)) {
				// Only CommError results are recorded. Adding a CC already in the SortedSet has no
				// effect.
				m_commErrorCcs.Add(pair.Key);
			}

			//チェックエラーCC抽出
			foreach (KeyValuePair<CcID, CheckResult> pair in checkResults) {
				// Each check result selects one error set, and several kinds share a set:
				// ModelError, ConstructionError and CcKindError all count as setting errors. Any
				// other value adds nothing.
				switch (pair.Value) {
					case CheckResult.ModelCountryError:
						m_modelCountryErrorCcs.Add(pair.Key);
						break;
					case CheckResult.ModelError:
					case CheckResult.ConstructionError:
					case CheckResult.CcKindError:
						m_constructionErrorCcs.Add(pair.Key);
						break;
					case CheckResult.CcVersionError:
					case CheckResult.IsToolVersionError:
						m_versionErrorCcs.Add(pair.Key);
						break;
					case CheckResult.CEAddressError:
						m_ceAddressErrorCcs.Add(pair.Key);
						break;
				}
			}

			// Inverts communicate's cancel flag, so callers read true as "go on".
			return !isCancel;
		}

		/// <summary>
		/// 認証ダイアログを表示する
		/// </summary>
		/// <param name="targetCcs">認証対象CC一覧</param>
		/// <param name="isRetry">再認証か否か(true:再認証,false:初回認証)</param>
		private DialogResult showAuthDialog(IEnumerable<CC> targetCcs, bool isRetry) {
			//認証情報ダイアログ表示
			dlgAuthPopup frm = new dlgAuthPopup(m_model, GetIDCollection(targetCcs), isRetry);

			//Cancel時のイベントを登録する
			frm.OnCancelConfirm +=
				((object o, System.ComponentModel.CancelEventArgs e) => {
					if (DisplayMessage.ShowQueMsg(Resources_Msg.Msg_Transmit_ConfirmCancelTransmit) == DialogResult.Cancel) {
						e.Cancel = true;
					}
				});

			// Shown modal to m_parent. While it is open, the OnCancelConfirm handler sets e.Cancel
			// when the user answers Cancel to the confirmation question.
			DialogResult result = frm.ShowDialog(m_parent);
			// The dialog's data is written back only on OK, before the caller runs
			// AuthInfo.SaveToModel.
			if (result == DialogResult.OK) {
				//認証情報更新
				frm.UpdateAuthData();
			}
			return result;
		}

		/// <summary>
		/// 認証を行う。
		/// </summary>
		/// <returns>キャンセルされなかったか</returns>
		private bool authenticate(IEnumerable<CC> targetCcs) {
			//認証実施
			IFunction func = FunctionManager.Instance.CreateFunction(Functions.Authenticate);
			// Only the CCs passed in are contacted. In DoTransmit these are the ones not yet
			// AuthOK.
			ProgressDialogMsg = Resources_Msg.Msg_Monitor_AuthProgress;
			bool isCancel = communicate(targetCcs, func);

			//通信結果
			CommResults monResults = ((IFuncCommunication)func).ScCommResults;

			//認証結果取得
			AuthResults authResults = ((IFuncAuth)func).ScAuthResults;
			//マスタ権認証CC抽出
			foreach (KeyValuePair<CcID, AuthResult> pair in authResults.Where(result => result.Value == AuthResult.OK_Maintenance)) {
				// Only OK_Maintenance is stored as AuthOK. A CC without it is not set to AuthOK
				// here, so DoTransmit shows the dialog again.
				m_model.AuthInfo.SetAuthResult(pair.Key, AuthInfo.Result.AuthOK);
			}

			//通信エラーCC情報更新
			foreach (KeyValuePair<CcID, CommResult> monResult in monResults.Where(result => result.Value == CommResult.CommError)) {
				// Communication failures are stored as CommError. DoTransmit hands AuthInfo to
				// CreateAuthErrorMessage for its warning.
				m_model.AuthInfo.SetAuthResult(monResult.Key, AuthInfo.Result.CommError);
			}

			return !isCancel;
		}

		/// <summary>
		/// 送信処理
		/// </summary>
		/// <returns></returns>
		private bool transmit() {
			// Sends the model to the current targets. In both callers, CCs whose floor upload
			// failed were already removed.
			IFunction func = FunctionManager.Instance.CreateFunction(Functions.Transmit);
			ProgressDialogMsg = Resources_Msg.Msg_TransmitProgress;
			bool isCancel = communicate(m_targetCcList, func);

			//送信
			//通信エラー情報取得
			foreach (KeyValuePair<CcID, CommResult> pair in
				((IFuncCommunication)func).ScCommResults
				.Where(cc => cc.Value == CommResult.CommError)) {
				// Send-time communication failures share m_commErrorCcs with check-time ones. In
				// DoTransmit and transmitNoAuth the set is empty on entry, since any check-time
				// error stopped the send.
				m_commErrorCcs.Add(pair.Key);
			}

			//海外モデルには計装連系がないので、CHMグループ情報は削除しておく
			if (AppSettings.CountrySetting == AppSettings.Country.OTHER) {
				// Under the OTHER country setting, the CHM group is deleted on every CC in the
				// model, not only the targets, and even after a cancelled send.
				foreach (CC cc in m_model.DataModel.CCs) {
					cc.Group.DeleteCHMGroup();
				}
			}

			return !isCancel;
		}

		/// <summary>
		/// フロア図送信処理
		/// </summary>
		/// <returns></returns>
		private bool transmitFloorImages() {
			IFunction func = FunctionManager.Instance.CreateFunction(Functions.TransmitFloor);
			ProgressDialogMsg = Resources_Msg.Msg_TransmitFloorImagesProgress;
			// After the call, each failed CC is removed from m_targetCcList and recorded as an
			// upload error. That is why transmit and the version warning skip it.
			bool isCancel = communicate(m_targetCcList, func);

			//通信エラー情報取得
			foreach (var errCc in ((IFuncCommunication)func).ScCommResults
				.Where(cc => cc.Value == CommResult.CommError)) {
				//送信対象CCから削除
				m_targetCcList.RemoveAll(cc => cc.ID.Equals(errCc.Key));
				//送信失敗CCに登録
				m_uploadErrorCcs.Add(errCc.Key);
			}

			return !isCancel;
		}

		/// <summary>
		/// 指定された機能により通信を実施します
		/// </summary>
		/// <param name="func">機能</param>
		/// <param name="callBack">機能通信完了後コールバック</param>
		/// <returns></returns>
		private bool transmitForFunction(Functions func, Action<IFunction> callBack = null) {

			// General single-function send, used by license registration. callBack, when given,
			// receives the function object after communication errors are collected, so it can
			// read results specific to that function.
			IFunction function = FunctionManager.Instance.CreateFunction(func);
			ProgressDialogMsg = Resources_Msg.Msg_TransmitProgress;
			bool isCancel = communicate(m_targetCcList, function);

			//通信エラー情報取得
			foreach (KeyValuePair<CcID, CommResult> pair in
				((IFuncCommunication)function).ScCommResults
				.Where(cc => cc.Value == CommResult.CommError)) {
				m_commErrorCcs.Add(pair.Key);
			}

			//後処理
			callBack?.Invoke(function);

			return !isCancel;
		}

		/// <summary>
		/// CCに設定情報を送信します。
		/// </summary>
		/// <param name="sendDiffOnly">差分のみ送信フラグ</param>
		/// <returns>送信完了か</returns>
		public bool DoTransmitIndividual(bool sendDiffOnly) {

			//モニタ受信
			CcData monitoredModel;
			// A new monitor controller reads the current CC settings into monitoredModel, which
			// becomes the baseline for the difference check below.
			var ctlMon = new ctlMonitor(m_model, m_parent);
			FunctionMonitorResult monResult = ctlMon.DoMonitor(out monitoredModel);
			if (monResult != FunctionMonitorResult.OK) {
				//キャンセル
				if (monResult == FunctionMonitorResult.MonitorFailed) {
					// Only a failed monitor shows its error message. Other non-OK results return
					// false silently.
					ctlMon.ShowMonitorErrorMessage();
				}
				return false;
			}
			//フロア図に関する警告が必要な場合は表示する
			ctlMon.CheckAndShowFloorImageWarning(monitoredModel.CCs, true);

			//差分更新
			updateSettingDiff(monitoredModel);

			//変更ありCCリストの決定
			IEnumerable<CC> changedCcs = m_model.DataModel.GetChangedCC();
			// The finally block drops the comparison data, temporary floor images and difference
			// flags on every exit, including the no-change and cancel returns.
			try {
				// Having no changed CC counts as success. An info message is shown and nothing is
				// sent.
				if (changedCcs.Any() == false) {
					DisplayMessage.ShowInfoMsg(Resources_Msg.Msg_Transmit_Individual_NotSend);
					return true;
				}

				//送信対象CCリストの明示
				if (ShowSendTarget(monitoredModel, changedCcs) == false) {
					return false;
				}

				// Diff-only keeps every difference flag so only changed data is sent. Send-all
				// clears all difference flags except auto changeover, plus the floor image flags.
				// It still targets only the changed CCs. In both modes, CCs whose changeover list
				// differs get IsUpdate set.
				if (sendDiffOnly) {
					//差分送信
					//自動切替機能情報に差分のあるCCは更新対象とする
					foreach (var cc in changedCcs.Where(cc => cc.Diff.ChangeoverList.Same == false)) {
						cc.AutoChangeOver.IsUpdate = true;
					}
				} else {
					//すべて送信
					//自動切替以外の差分情報は削除
					m_model.DataModel.ClearDifferentXmlFlagExceptChangeOver();
					//フロア図差分送信フラグクリア
					m_model.DataModel.ClearFloorImageDifference();
					//自動切替機能情報に差分のあるCCは更新対象とする
					foreach (var cc in changedCcs.Where(cc => cc.Diff.ChangeoverList.Same == false)) {
						cc.AutoChangeOver.IsUpdate = true;
					}
				}

				// Only changed CCs are targeted, and transmitNoAuth runs the pre-send check on
				// them again.
				m_targetCcList = changedCcs.ToList();
				return transmitNoAuth();

			} finally {
				clearSettingDiff();
			}
		}

		/// <summary>
		/// 差分更新を行います
		/// </summary>
		/// <param name="monModel">モニタ値モデル</param>
		private void updateSettingDiff(CcData monModel) {
			//通信情報をコピー
			m_model.DataModel.CopyCommInfo(monModel);
			//差分抽出用比較モデルを保持
			m_model.DataModel.UpdateBeforeCcData(monModel);
			//モデル差分チェック
			m_model.DataModel.UpdateDifferentXmlFlag();

			//フロア送信差分更新
			m_model.DataModel.UpdateFloorImageDifference();
		}

		/// <summary>
		/// 差分更新情報を削除します。
		/// </summary>
		private void clearSettingDiff() {
			//差分抽出用比較モデルを破棄
			m_model.DataModel.ClearBeforeCcData();
			//差分表示用フロア図を破棄
			foreach (CC cc in m_model.DataModel.CCs) {
				//差分抽出したフロア図を削除
				FloorImageUtility.DeleteTempFloorImages(cc.CcNo, cc.CcSubNo);
			}
			//差分情報は削除
			m_model.DataModel.ClearDifferentXmlFlag();
			//フロア図差分送信フラグクリア
			m_model.DataModel.ClearFloorImageDifference();
		}

		/// <summary>
		/// 送信対象CC一覧を表示し、送信対象CCを明示します。
		/// </summary>
		/// <param name="monitoredModel">モニタ結果</param>
		/// <param name="sendTargetCCs">送信対象CC一覧</param>
		/// <returns>OKで閉じられた場合はTrue,キャンセルされた場合はFalse</returns>
		public bool ShowSendTarget(CcData monitoredModel, IEnumerable<CC> sendTargetCCs) {
			// Any result other than OK returns false. The using block disposes the dialog on both
			// paths.
			using (var dlg = new dlgSendTarget(m_model, sendTargetCCs.Select(i => (CcID_form)i.ID))) {
				dlg.OnCancelConfirm +=
					((object o, System.ComponentModel.CancelEventArgs e) => {
						if (DisplayMessage.ShowQueMsg(Resources_Msg.Msg_Transmit_ConfirmCancelTransmit) == DialogResult.Cancel) {
							e.Cancel = true;
						}
					});


				if (dlg.ShowDialog() != DialogResult.OK) {
					//キャンセル
					return false;
				}
			}
			return true;
		}

		/// <summary>
		/// 認証処理を行わずに送信処理を行います。
		/// </summary>
		/// <returns>送信成功したか</returns>
		private bool transmitNoAuth() {
			// Same check-then-send order as DoTransmit, minus the authentication loop. The sets
			// are cleared first because transmitCheck only adds to them.
			clearErrorInfo();

			//送信前チェック
			if (!transmitCheck()) {
				return false;
			}

			string errorMessage = createErrorMessage();
			// Any() on the string is true when it has at least one character, the same test as
			// Length > 0 in DoTransmit.
			if (errorMessage.Any()) {
				//エラー対象を表示
				DisplayMessage.ShowErrMsg(errorMessage);
				return false;
			}

			// Returns false only on cancel. Communication failures surface afterwards through
			// isSuccess.
			if (!transmitSetting()) {
				return false;
			}

			//結果判定
			bool success = isSuccess();

			showResultMessage(success);

			// The version warning follows the result message whether or not the send succeeded.
			ShowVersionWorningMessage();

			return success;
		}

		/// <summary>
		/// モデル情報を送信します。
		/// </summary>
		/// <returns></returns>
		private bool transmitSetting() {
			//送信対象CC中の変更があるフロア図を全て送信する
			if (m_targetCcList.Any()) {
				// transmitFloorImages may empty the list, which is why Any is tested again before
				// the model send.
				if (!transmitFloorImages()) {
					return false;
				}
			}

			//送信対象CCにモデル情報を送信
			if (m_targetCcList.Any()) {
				if (!transmit()) {
					return false;
				}
			}
			return true;
		}

		/// <summary>
		/// 結果判定
		/// 通信エラー、フロア図保存エラーがなければ成功とする
		/// </summary>
		/// <returns></returns>
		private bool isSuccess() {
			// Same rule as the inline check in DoTransmit. Check errors are not included, because
			// they stop the send earlier.
			return (m_commErrorCcs.Count == 0) && (m_uploadErrorCcs.Count == 0);
		}

		/// <summary>
		/// 送信結果を表示します。
		/// </summary>
		/// <param name="isComplete">送信完了か</param>
		private void showResultMessage(bool isComplete) {
			if (isComplete) {
				//結果表示OK
				showTransmitMessage(Resources_Msg.Msg_TransmitComplete_OK);
			} else {
				//結果表示NG
				showTransmitMessage(Resources_Msg.Msg_TransmitComplete_NG);
				//エラー表示
				DisplayMessage.ShowErrMsg(createTransmitErrorMessage());
			}
		}

		/// <summary>
		/// バージョン警告メッセージを表示します。
		/// </summary>
		public void ShowVersionWorningMessage() {

			// Lists targets whose stored ISToolVersion_xml is below CcData.ISTOOL_VERSION and
			// shows nothing if there are none. Because the method is public, it reads whatever
			// m_targetCcList holds from the last run.
			var lowerVersionCcId = m_targetCcList.Where(cc => cc.ISToolVersion_xml < CcData.ISTOOL_VERSION)
								  .Select(cc => (CcID_form)cc.ID);
			if (lowerVersionCcId.Count() > 0) {
				DisplayMessage.ShowWngMsg(StringCreator.CreateCcErrorMessage(Resources_Msg.Msg_Transmit_Warn_LowerISToolVersion, lowerVersionCcId));
			}
		}
	}
}
