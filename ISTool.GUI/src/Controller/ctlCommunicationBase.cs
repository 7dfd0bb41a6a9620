/*
 * Base for controllers that run a communication function against a set of CCs behind a modal
 * progress dialog. A subclass first sets the dialog and cancel texts and then calls communicate.
 * That method connects the function's progress, completion and cancel paths to the dialog, starts
 * the function, and blocks until the dialog closes. Static helpers turn the CCs whose
 * authentication did not succeed into a retry message that lists their IDs.
 */
using CcModel;
using ISTool.GUI.Forms;
using ISTool.GUI.Interfaces;
using ISTool.GUI.Resources.StringResource;
using ISTool.GUI.Utility;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Text;
using System.Windows.Forms;

namespace ISTool.GUI.Controller
{
	/// <summary>
	/// 通信実行処理基底クラス
	/// </summary>
	public abstract class ctlCommunicationBase
	{
		#region Property

		/// <summary>
		/// 処理中ダイアログのタイトル文言
		/// </summary>
		public String ProgressDialogTitle
		{
			get;
			set;
		}

		/// <summary>
		/// 処理中ダイアログのメッセージ文言
		/// </summary>
		public String ProgressDialogMsg
		{
			get;
			set;
		}

		/// <summary>
		/// 処理中ダイアログのキャンセルボタン文言
		/// </summary>
		public String ProgressDialogCancelButtonCaption
		{
			get;
			set;
		}

		/// <summary>
		/// 処理キャンセルメッセージ文言
		/// </summary>
		public String ProgressCancelMessage
		{
			get;
			set;
		}

		#endregion

		/// <summary>
		/// コントローラ共通通信処理
		/// </summary>
		/// <param name="targetCcs">通信対象CCリスト</param>
		/// <param name="funcComm">通信処理</param>
		/// <returns>is abortedフラグ(true:キャンセルされた, false:キャンセルされていない)</returns>
		protected bool communicate(IEnumerable<CC> targetCcs, IFunction funcComm)
		{
			// The cancel handler below captures this flag. It stays false unless the user confirms
			// the cancel prompt, and it is read only after ShowDialog returns.
			bool isAborted = false;

			// 処理中フォーム作成（表示はせず）
			dlgProgress progressDlg = new dlgProgress(ProgressDialogTitle, ProgressDialogMsg, ProgressDialogCancelButtonCaption);
			// 中断ボタン押下時のイベント
			progressDlg.OnProgressCanceled += delegate (Object cancelSender, CancelEventArgs cancelEvt)
			{
				// 確認メッセージ
				if (DisplayMessage.ShowQueMsg(ProgressCancelMessage) == DialogResult.OK)
				{
					isAborted = true;
					((IFunc_Abortable)funcComm).Abort();
					cancelEvt.Cancel = false;
				}
				else
				{
					// When the user declines, Cancel = true keeps the dialog open and the function
					// running.
					cancelEvt.Cancel = true;
				}
			};
			// 進捗通知ハンドリング登録
			((IFunc_ReportProgress)funcComm).OnProgress += (sender, e) =>
			{
				progressDlg.UpdateProgress(e.Progress);
			};
			// 処理中フォーム完了ハンドリング登録
			funcComm.OnCompleted += delegate (Object sender, FunctionCompletedEventArgs e)
			{
				progressDlg.WaitAndClose();
			};

			// 通信開始
			((IFunc_OperateSc)funcComm).Start(targetCcs);

			// 処理中フォーム表示
			progressDlg.ShowDialog();

			return isAborted;
		}

		/// <summary>
		/// 認証エラー時のメッセージ作成
		/// </summary>
		/// <param name="ccs">対象CC</param>
		/// <param name="info">対象CCの認証情報</param>
		/// <returns>認証エラーメッセージ</returns>
		protected static string CreateAuthErrorMessage(IEnumerable<CC> ccs, AuthInfoManager info)
		{
			// Keeps only CCs whose stored AuthResult is not AuthOK. For example, with three CCs
			// where one failed, errorCcs holds just that one ID.
			IEnumerable<CcID_form> errorCcs = GetIDCollection(ccs.Where(cc => info.GetAuthData(cc.ID).AuthResult != AuthInfo.Result.AuthOK));
			StringBuilder msg = new StringBuilder();

			// 認証エラーが発生したCCリスト表示
			if (errorCcs.Any())
			{
				msg.AppendLine(StringCreator.CreateCcErrorMessage(Resources_Msg.Msg_Authentication_Retry, errorCcs));
			}

			// Returns an empty string when every CC authenticated. Otherwise it returns the
			// message followed by the line break that AppendLine adds.
			return msg.ToString();
		}

		/// <summary>
		/// CC型からCcID_form型のオブジェクトリストに変換
		/// </summary>
		/// <param name="ccs">CC配列</param>
		/// <returns>CcID_formリスト</returns>
		protected static IEnumerable<CcID_form> GetIDCollection(IEnumerable<CC> ccs)
		{
			// The list is built eagerly, so CreateAuthErrorMessage can call Any and then enumerate
			// errorCcs again without re-running the filter over ccs.
			List<CcID_form> ccIDs = new List<CcID_form>();

			foreach (CC cc in ccs)
			{
				// CC型からCcID_formへの変換が必要
				ccIDs.Add((CcID_form)cc.ID);
			}

			return ccIDs;
		}
	}
}
