/*
 * Shows a dialog where the user picks a CC from a combo box, sees its number, version and license
 * rows, and runs license acquisition and registration through the controller, either for the
 * selected CC or for all CCs. DispInit must be called before the form loads, because the Load
 * handler builds the form data and the controller from the model that DispInit stores. Each action
 * first copies the edits in the visible rows back into the form data. It then calls the
 * controller, reloads the form data from the model for the affected CCs, and redraws. Closing the
 * form clears the license data through the form data.
 */
namespace ISTool.GUI.Forms
{
  using CcModel;
  using ISTool.GUI.Controller;
  using ISTool.GUI.FormData;
  using ISTool.GUI.Forms.Controls;
  using ISTool.GUI.Resources.StringResource;
  using System;
  using System.Collections.Generic;
  using System.ComponentModel;
  using System.IO;
  using System.Text;
  using System.Windows.Forms;

  /// <summary>
  /// ライセンス登録ダイアログ.
  /// </summary>
  public partial class dlgRegistLicense : Form
  {
    /// <summary>
    /// ライセンス登録ダイアログの構築.
    /// </summary>
    public dlgRegistLicense()
    {
      // InitializeComponent has to run first, because flpLicense is created there.
      this.InitializeComponent();

      // ライセンス最大数分の取得情報表示欄を予め作っておいて、その後はそれを再利用する。
      this.flpLicense.Controls.Clear();
      // Builds exactly LicenseCount hidden rows. UpdateDisplay only reuses these rows and never
      // adds more, so this count caps how many licenses can appear.
      for (int i = 1; i <= ctlRegistLicense.LicenseCount; i++)
      {
        uctRegistLicense uctLicenseInfo = new uctRegistLicense();
        uctLicenseInfo.Visible = false;
        this.flpLicense.Controls.Add(uctLicenseInfo);
        this.flpLicense.SetFlowBreak(uctLicenseInfo, true);
      }
    }

    /// <summary>
    /// 画面初期化.
    /// </summary>
    /// <param name="model">Model.</param>
    public void DispInit(ctlModel model)
    {
      // Load reads m_model.DataModel, so if this method has not run before the form loads, m_model
      // is still null and Load throws.
      this.m_model = model;

      // コンボボックスに図面一覧を表示する
      this.cmbSelSC.Items.Clear();
      // Each item's NoData holds the CcID_form that getSelectingCc and getAllCc cast back.
      foreach (ComboBoxData cmbData in model.EnumerateCCs())
      {
        this.cmbSelSC.Items.Add(cmbData);
      }
    }

    /// <summary>
    /// Load時処理.
    /// </summary>
    /// <param name="sender">イベント呼出し元オブジェクト.</param>
    /// <param name="e">イベント.</param>
    private void dlgRegistLicense_Load(object sender, EventArgs e)
    {
      this.m_frmData = new RegistLicenseData(this.m_model.DataModel);

      // The controller receives this same form data instance that the dialog reads from.
      this.RegistLicenseCtl = new ctlRegistLicense(this.m_model, this.FindForm(), this.m_frmData);

      // With the flag set, selecting index 0 does not trigger the change handler, which would save
      // rows holding no data yet. The display is then refreshed explicitly. If the combo has no
      // items, setting index 0 throws.
      this.m_ignoreEvent = true;
      this.cmbSelSC.SelectedIndex = 0;
      this.m_ignoreEvent = false;
      this.UpdateDisplay(this.getSelectingCc());
      // Records the CC now on screen so that picking it again in the combo is ignored.
      this.m_prevCc = this.getSelectingCc();

      this.Visible = true;
      this.SelectNextControl(this, true, true, true, true);
    }

    /// <summary>
    /// Close時処理.
    /// </summary>
    /// <param name="sender">イベント呼出し元オブジェクト.</param>
    /// <param name="e">イベント.</param>
    private void dlgRegistLicense_FormClosing(object sender, FormClosingEventArgs e)
    {
      this.m_frmData.ClearModelLicense();
    }

    /// <summary>
    /// 画面表示を更新する。
    /// </summary>
    /// <param name="ccNo">現在選択中のCC情報.</param>
    private void UpdateDisplay(CcID_form ccNo)
    {
      // Suspending layout batches the relayout caused by toggling many row visibilities into the
      // single ResumeLayout at the end.
      this.SuspendLayout();
      this.lblNumber.Text = this.m_frmData.GetNumber(ccNo);
      this.lblVersion.Text = this.m_frmData.GetVersion(ccNo);

      // The rows follow the SortedSet's ordering.
      SortedSet<RegistLicenseData.RegistLicenseInfo> licenses = this.m_frmData.GetLicenseList(ccNo);
      int displayIx = 0;

      // ライセンスリストに表示するアイテムが存在する箇所において、表示情報を更新する。
      foreach (RegistLicenseData.RegistLicenseInfo license in licenses)
      {
        // Stops once the licenses outnumber the pooled rows. For example, with 3 rows and 5
        // licenses, only the first 3 in set order are shown.
        if (this.flpLicense.Controls.Count <= displayIx)
        {
          break;
        }

        uctRegistLicense uctLicenseInfo = (uctRegistLicense)this.flpLicense.Controls[displayIx];
        uctLicenseInfo.DispData(license);

        uctLicenseInfo.Visible = true;
        displayIx++;
      }

      // ライセンスリストに表示するアイテムが存在しない箇所は非表示にする。
      for (; displayIx < this.flpLicense.Controls.Count; displayIx++)
      {
        // Hides leftover rows. With 2 licenses, rows 2 and up are hidden, though they keep the
        // data of whatever CC they showed before.
        this.flpLicense.Controls[displayIx].Visible = false;
      }

      this.ResumeLayout();
    }

    /// <summary>
    /// 図面一覧コンボボックス変更時.
    /// </summary>
    /// <param name="sender">イベント呼出し元オブジェクト.</param>
    /// <param name="e">イベント.</param>
    private void cmbSelSC_SelectedIndexChanged(object sender, EventArgs e)
    {
      // Set only while Load picks the initial item.
      if (this.m_ignoreEvent)
      {
        return;
      }

      CcID_form ccNo = this.getSelectingCc();
      // When nothing is selected, or the same CC is chosen again, nothing is saved or redrawn.
      if ((ccNo == null) || ccNo.Equals(this.m_prevCc))
      {
        return;
      }

      // The rows are shared by all CCs. Their edits must be saved while they still show the
      // previous CC, before UpdateDisplay overwrites them with the new CC's data; otherwise typed
      // input is lost.
      this.updateFormdata();

      // 画面表示を更新する。
      this.UpdateDisplay(ccNo);
      this.m_prevCc = ccNo;
    }

    /// <summary>
    /// 取得ボタンクリック時.
    /// </summary>
    /// <param name="sender">イベント呼出し元オブジェクト.</param>
    /// <param name="e">イベント.</param>
    private void btnMonitor_Click(object sender, EventArgs e)
    {
      CcID_form ccNo = this.getSelectingCc();

      // XX取得します。よろしいですか？
      if (DisplayMessage.ShowQueMsg(Resources_Msg.Msg_Common_Info_Acquisition) == DialogResult.Cancel)
      {
        return;
      }

      this.updateFormdata();

      // Monitor
      FunctionMonitorResult result = this.RegistLicenseCtl.MonitorLisenceDiff(ccNo);
      // MonitorFailed shows a partial-completion message and then the controller's error text.
      // Cancel returns without reloading. Any other result falls through and reloads silently.
      if (result == FunctionMonitorResult.OK)
      {
        // 取得が完了しました
        DisplayMessage.ShowInfoMsg(Resources_Msg.Msg_MonitorComplete_OK);
      }
      else if (result == FunctionMonitorResult.MonitorFailed)
      {
        // 取得が完了しました（一部失敗）
        DisplayMessage.ShowMonitorCompNGMsg();
        DisplayMessage.ShowErrMsg_Text(this.RegistLicenseCtl.ErrorMessage);
      }
      else if (result == FunctionMonitorResult.Cancel)
      {
        // 取得がキャンセルされた場合などはメッセージを表示することなく終了
        return;
      }

      // Reloads only this CC from the model, then redraws it.
      this.m_frmData.LoadFromModel(new List<CcID_form>() { ccNo });

      // 再表示する。
      this.UpdateDisplay(ccNo);
    }

    /// <summary>
    /// 登録ボタンクリック時.
    /// </summary>
    /// <param name="sender">イベント呼出し元オブジェクト.</param>
    /// <param name="e">イベント.</param>
    private void btnRegist_Click(object sender, EventArgs e)
    {
      CcID_form ccNo = this.getSelectingCc();

      // Registration is refused until acquisition has completed for this CC.
      if (!this.m_frmData.IsEndMonitor(ccNo))
      {
        // ライセンス情報が取得されていません。「ライセンス情報取得」を実行してください。
        DisplayMessage.ShowWngMsg(Resources_Msg.Msg_RegistLicense_Warn_Monitor);
        return;
      }

      this.updateFormdata();

      List<CcID_form> ccList = new List<CcID_form>() { ccNo };
      // checkInputErr has already shown the warning when it returns true.
      if (this.checkInputErr(ccList))
      {
        return;
      }

      // ライセンス登録を実行します。よろしいですか？
      if (DisplayMessage.ShowQueMsg(Resources_Msg.Msg_RegistLicense_Confirm_Regist) == DialogResult.Cancel)
      {
        return;
      }

      // A false result aborts with no message from this method.
      if (!this.m_frmData.SetLicenseNo(ccNo))
      {
        return;
      }

      // Download
      FunctionTransmitResult result = this.RegistLicenseCtl.TransmitLisenceDiff(ccNo);
      // Results other than OK and TransmitFailed show nothing but still reload and redraw.
      if (result == FunctionTransmitResult.OK)
      {
        // 登録完了しました。
        DisplayMessage.ShowInfoMsg(Resources_Msg.Msg_RegistLicense_RegistComplete);
      }
      else if (result == FunctionTransmitResult.TransmitFailed)
      {
        DisplayMessage.ShowErrMsg_Text(this.RegistLicenseCtl.ErrorMessage);
      }

      // The reload runs even after a failed transmit, so the screen matches whatever the model now
      // holds.
      this.m_frmData.LoadFromModel(new List<CcID_form>() { ccNo });

      // 再表示する。
      this.UpdateDisplay(ccNo);
    }

    /// <summary>
    /// 一括取得ボタンクリック時.
    /// </summary>
    /// <param name="sender">イベント呼出し元オブジェクト.</param>
    /// <param name="e">イベント.</param>
    private void btnMonitorBatch_Click(object sender, EventArgs e)
    {
      // 全CCのライセンス情報を一括取得します。よろしいですか？
      if (DisplayMessage.ShowQueMsg(Resources_Msg.Msg_RegistLicense_Confirm_BatchAcquisition) == DialogResult.Cancel)
      {
        return;
      }

      this.updateFormdata();

      // Monitor
      FunctionMonitorResult result = this.RegistLicenseCtl.MonitorLisenceBatch();
      if (result == FunctionMonitorResult.OK)
      {
        // 取得が完了しました
        DisplayMessage.ShowInfoMsg(Resources_Msg.Msg_MonitorComplete_OK);
      }
      else if (result == FunctionMonitorResult.MonitorFailed)
      {
        // 取得が完了しました（一部失敗）
        DisplayMessage.ShowMonitorCompNGMsg();
        DisplayMessage.ShowErrMsg_Text(this.RegistLicenseCtl.ErrorMessage);
      }
      else if (result == FunctionMonitorResult.Cancel)
      {
        // 取得がキャンセルされた場合などはメッセージを表示することなく終了
        return;
      }

      // Reloads every CC in the combo, then redraws the one currently selected.
      this.m_frmData.LoadFromModel(this.getAllCc());

      // 再表示する。
      this.UpdateDisplay(this.getSelectingCc());
    }

    /// <summary>
    /// CSVファイル読込ボタンクリック時.
    /// </summary>
    /// <param name="sender">イベント呼出し元オブジェクト.</param>
    /// <param name="e">イベント.</param>
    private void btnReadCSV_Click(object sender, EventArgs e)
    {
      int monitorErrCount = this.m_frmData.GetMonitorErrCount();
      // When every CC failed acquisition, nothing can be registered. For example, 4 CCs with 4
      // failures gives this warning. An empty combo also matches, as 0 equals 0.
      if (monitorErrCount == this.getAllCc().Count)
      {
        DisplayMessage.ShowWngMsg(Resources_Msg.Msg_RegistLicense_Warn_Monitor);
        return;
      }

      // xx件の図面で取得失敗しています。取得に成功している図面のみライセンス登録を行います。よろしいですか？
      if ((monitorErrCount > 0) &&
        (DisplayMessage.ShowQueMsg(Resources_Msg.Msg_RegistLicense_Confirm_CSVReadMonitor) == DialogResult.Cancel))
      {
        return;
      }

      this.updateFormdata();

      // ファイル選択ダイアログを開く
      OpenFileDialog dialog = new OpenFileDialog();
      dialog.Filter = Resources_Etc.LicenseFile_FileDialog_Filter;
      dialog.FileName = string.Empty;
      // The dialog is shown relative to this form's Owner.
      if (dialog.ShowDialog(this.Owner) == DialogResult.OK)
      {
        // CSVファイル読込
        string path;
        try
        {
          path = dialog.FileName;

          // CSVの拡張子なしのファイルが見つかった場合、拡張子つきのファイル名に変更する。
          if (!path.ToLower().EndsWith(Resources_Etc.CSV_Filename_Extension))
          {
            path += Resources_Etc.CSV_Filename_Extension;
            // The result is discarded. The call exists for its path check, so that an over-long
            // path reaches the PathTooLongException handler below.
            _ = Path.GetFullPath(path);
          }
        }
        catch (PathTooLongException)
        {
          // ファイルのパスが長すぎます。
          // パス名、ファイル名はそれぞれ260文字以内にしてください。
          DisplayMessage.ShowErrMsg(Resources_Msg.Msg_File_Err_PathTooLong);
          return;
        }

        // On success, redraws without LoadFromModel. What appears comes from the form data shared
        // with the controller, not from a model reload.
        if (!this.RegistLicenseCtl.ReadCSVFile(path))
        {
          DisplayMessage.ShowErrMsg(Resources_Msg.Msg_RegistLicense_Err_FileModelError);
          return;
        }

        // 再表示する。
        this.UpdateDisplay(this.getSelectingCc());
      }
    }

    /// <summary>
    /// 全CC一括登録ボタンクリック時.
    /// </summary>
    /// <param name="sender">イベント呼出し元オブジェクト.</param>
    /// <param name="e">イベント.</param>
    private void btnRegistBatch_Click(object sender, EventArgs e)
    {
      List<CcID_form> ccList = this.getAllCc();
      int monitorErrCount = this.m_frmData.GetMonitorErrCount();

      // This is the same all-failed check as the CSV button.
      if (monitorErrCount == ccList.Count)
      {
        DisplayMessage.ShowWngMsg(Resources_Msg.Msg_RegistLicense_Warn_Monitor);
        return;
      }

      // Edits are saved before validation so that checkInputErr sees what is typed in the rows.
      this.updateFormdata();

      if (this.checkInputErr(ccList))
      {
        return;
      }

      // xx件の図面で未取得のため、ライセンス登録できません。よろしいですか？
      // 全CCのライセンス登録を行います。よろしいですか？
      string message = (monitorErrCount > 0) ? Resources_Msg.Msg_RegistLicense_Confirm_BatchRegistMonitor
        : Resources_Msg.Msg_RegistLicense_Confirm_BatchRegist;

      // The confirmation text depends on monitorErrCount: one message when some CCs lack
      // acquisition, another when none do.
      if (DisplayMessage.ShowQueMsg(message) == DialogResult.Cancel)
      {
        return;
      }

      // License Noを全CCにセット（取得状態が×CCを除く）
      if (!this.m_frmData.SetLicenseNoAll())
      {
        return;
      }

      // Download
      FunctionTransmitResult result = this.RegistLicenseCtl.TransmitLisenceBatch();
      if (result == FunctionTransmitResult.OK)
      {
        // 登録完了しました。
        DisplayMessage.ShowInfoMsg(Resources_Msg.Msg_RegistLicense_RegistComplete);
      }
      else if (result == FunctionTransmitResult.TransmitFailed)
      {
        DisplayMessage.ShowErrMsg_Text(this.RegistLicenseCtl.ErrorMessage);
      }

      // Reloads every CC in the list whatever the transmit result was, then redraws the selected
      // one.
      this.m_frmData.LoadFromModel(ccList);

      // 再表示する。
      this.UpdateDisplay(this.getSelectingCc());
    }

    /// <summary>
    /// Closeボタンクリック時.
    /// </summary>
    /// <param name="sender">イベント呼出し元オブジェクト.</param>
    /// <param name="e">イベント.</param>
    private void btnClose_Click(object sender, EventArgs e)
    {
      this.Close();
    }

    /// <summary>
    /// 入力エラーのチェック.
    /// </summary>
    /// <param name="ccNoList">入力エラーチェック対象の図面№のリスト.</param>
    /// <returns>入力エラーが1つ以上あるかどうか(true：1つ以上ある).</returns>
    private bool checkInputErr(List<CcID_form> ccNoList)
    {
      Dictionary<CcID_form, List<string>> errLicenseNoDic;
      // Returns true when errors exist, filling the dictionary with the invalid license numbers
      // keyed by CC.
      bool result = this.m_frmData.CheckInputError(ccNoList, out errLicenseNoDic);

      if (result)
      {
        StringBuilder sb = new StringBuilder();
        sb.AppendLine(Resources_Msg.Msg_RegistLicense_LicenseNo_Error);

        foreach (KeyValuePair<CcID_form, List<string>> ccLicenseNos in errLicenseNoDic)
        {
          // Each CC block is its label, ID and number in parentheses, then the license label, then
          // each bad number indented by four spaces.
          sb.AppendLine(Resources_Msg.Label_CCNo + ccLicenseNos.Key.ToString() + "(" + this.m_frmData.GetNumber(ccLicenseNos.Key) + ")");
          sb.AppendLine(Resources_Msg.Label_License);
          foreach (string licenseNo in ccLicenseNos.Value)
          {
            sb.AppendLine("    " + licenseNo);
          }
        }

        DisplayMessage.ShowWngMsg_Text(sb.ToString());
      }

      return result;
    }

    /// <summary>
    /// 現在の入力欄の内容をフォームデータに保持する。
    /// </summary>
    private void updateFormdata()
    {
      // Only visible rows are saved, because hidden rows still hold stale data from an earlier CC.
      foreach (var control in this.flpLicense.Controls)
      {
        uctRegistLicense uctLicenseInfo = control as uctRegistLicense;
        if ((uctLicenseInfo != null) && uctLicenseInfo.Visible)
        {
          uctLicenseInfo.UpdateFormdata();
        }
      }
    }

    /// <summary>
    /// 選択中のCC-IDを返す。
    /// </summary>
    /// <returns>選択中のCC-ID。</returns>
    private CcID_form getSelectingCc()
    {
      CcID_form ret = null;

      // Returns null only when the combo has no items.
      if (this.cmbSelSC.Items.Count > 0)
      {
        ret = (CcID_form)((ComboBoxData)this.cmbSelSC.SelectedItem).NoData;
      }

      return ret;
    }

    /// <summary>
    /// 登録しているすべてのCC-IDを返す。
    /// </summary>
    /// <returns>登録しているすべてのCC-ID。</returns>
    private List<CcID_form> getAllCc()
    {
      List<CcID_form> ret = new List<CcID_form>();

      // The list follows the combo's item order.
      foreach (ComboBoxData comboData in this.cmbSelSC.Items)
      {
        ret.Add((CcID_form)comboData.NoData);
      }

      return ret;
    }
    #region コントロール定義

    /// <summary>
    /// ライセンス登録画面用Model.
    /// </summary>
    private ctlModel m_model = null;

    /// <summary>
    /// ライセンス登録用Controller.
    /// </summary>
    private ctlRegistLicense RegistLicenseCtl = null;

    /// <summary>
    /// フォームデータ.
    /// </summary>
    private RegistLicenseData m_frmData = null;

    /// <summary>
    /// 1つ前に選択中のCC-ID.
    /// </summary>
    private CcID_form m_prevCc = null;

    /// <summary>
    /// イベント無視フラグ.
    /// trueの場合、イベントによる処理は行わない。
    /// </summary>
    private bool m_ignoreEvent = false;
    #endregion
  }
}
