/*
 * Edits measurement settings for up to 60 units, one row control per unit, backed by a
 * MeasureSettingData that loadData builds from the model. dispData loads the chosen CC into that
 * data and pushes each unit's data into a row. A click in a row opens the matching indoor, outdoor
 * or pump-unit address dialog, and the dialog's result is written back into the data and that row.
 * Before saving, checkInputErr asks the user to confirm unselected or erroneous addresses and
 * keeps the error list, which decideData removes before it reads the rows back and calls
 * SaveToModel.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using ISTool.GUI.Controller;
using ISTool.GUI.Forms.Controls;
using ISTool.GUI.FormData;
using ISTool.GUI.Resources;
using ISTool.GUI.Resources.StringResource;
using ISTool.GUI.Utility;

namespace ISTool.GUI.Forms.MeasureSetting
{
  public partial class frmMeasureSetting : ISTool.GUI.Forms.uctBase
  {
    /// <summary>
    /// Built in loadData and read by every other method, so loadData has to run before dispData and
    /// the dialog handlers.
    /// </summary>
    private MeasureSettingData m_frmData;
    /// <summary>
    /// The three dialogs are created once in the constructor and reused; each handler overwrites
    /// all of a dialog's inputs before showing it.
    /// </summary>
    dlgSelConnectIndoor SelConnectIndoorDlg;
    dlgSelConnectOutdoor SelConnectOutdoorDlg;
    dlgSelConnectPumpUnit SelConnectPumpUnitDlg;
    /// <summary>
    /// Assigned by checkInputErr through IsErrAdrs and read by decideData, which skips the deletion
    /// while it is null.
    /// </summary>
    private SortedDictionary<int, SortedSet<int>> errUnitList;  //エラーとなる冷媒系統No, アドレスリスト

    public frmMeasureSetting()
    {
      InitializeComponent();

      this.flpMeasureSetting.Controls.Clear();
      // Creates a fixed pool of 60 hidden rows, numbered 1 to 60, so any unit data beyond 60 gets
      // no row. SetFlowBreak puts each row on its own line, and each row's three click events go
      // to the matching dialog handler.
      for (int i = 1; i <= 60; i++)
      {
        var unitCtl = new uctMeasureUnitSetting(i);
        unitCtl.TabStop = false;
        unitCtl.Visible = false;
        this.flpMeasureSetting.Controls.Add(unitCtl);
        this.flpMeasureSetting.SetFlowBreak(unitCtl, true);
        unitCtl.IndoorClickEvent += (uctMeasureUnitSetting ctl, int chNo) =>
        {
          this.showSelIndoorAdrsDlg(ctl, chNo);
        };
        unitCtl.OutdoorClickEvent += (uctMeasureUnitSetting ctl, int chNo) =>
        {
          this.showSelOutdoorAdrsDlg(ctl, chNo);
        };
        unitCtl.PumpUnitClickEvent += (uctMeasureUnitSetting ctl, int chNo) =>
        {
          this.showSelPumpUnitAdrsDlg(ctl, chNo);
        };
      }

      SelConnectIndoorDlg = new dlgSelConnectIndoor();
      SelConnectOutdoorDlg = new dlgSelConnectOutdoor();
      SelConnectPumpUnitDlg = new dlgSelConnectPumpUnit();
    }
    protected override void loadData(ctlModel model)
    {
      this.m_frmData = new MeasureSettingData(model.DataModel);
    }
    protected override ComboBoxData[] getSelectableCcs(ctlModel model)
    {
      return model.EnumerateAccountCCs();
    }
    /// <summary>
    /// A null id means no form data was loaded, so the settings area is hidden. When the loaded CC
    /// allows no setting, a note replaces the settings area and the rows are left untouched.
    /// </summary>
    protected override void dispData(CcID_form no)
    {
      if (no == null)     //フォームデータが読み込まれていない
      {
        this.SettingVisible = false;
        return;
      }
      else
      {
        this.m_frmData.LoadFromModel((CcModel.CcID)no);
      }

      if (this.m_frmData.IsEnableSetting)
      {
        this.SettingVisible = true;
        this.NoteString = "";
      }
      else
      {
        this.SettingVisible = false;
        this.NoteString = Resources_Msg.Msg_MeasureSetting_CC_Nothing;
        return;
      }

      this.showFormdata(this.m_frmData);

      // Resets the scroll so each newly displayed CC starts at the top of the list.
      this.flpMeasureSetting.ResetScrollPosition();
    }
    /// <summary>
    /// Returns true to stop the save. The two problems, unselected addresses and addresses in
    /// error, are each shown with their number list and a confirmation: Cancel stops, OK moves on,
    /// and false means the user accepted both.
    /// </summary>
    protected override bool checkInputErr()
    {
      //未設定のアドレスが存在した場合
      if (this.m_frmData.ExistsUnselectedAdrs(out var chWithEmptyAdrsset))        //存在した場合
      {
        var msg = new StringBuilder();
        msg.AppendLine(Resources_Msg.Msg_MeasureSetting_Confirm_UnselectedUnit);
        msg.AppendLine(Resources_Msg.Label_UnitAddress);
        msg.AppendLine(StringCreator.CreateErrNoList(chWithEmptyAdrsset));

        //エラーで計測設定を行う場合
        if (DisplayMessage.ShowQueMsg(msg.ToString()) == DialogResult.Cancel)
        {
          return true;    //Error
        }
      }

      //エラーがあった場合
      if (this.m_frmData.IsErrAdrs(out this.errUnitList))        //存在した場合
      {
        //エラーで計測設定を行う場合       
        if (DisplayMessage.ShowQueMsg(
          Resources_Msg.Msg_MeasureSetting_Unit_Error + "\n" +
          Resources_Msg.Label_ConnectUnit + "\n" +
          StringCreator.CreateErrNoList(this.errUnitList)) == DialogResult.Cancel)
        {
          return true;    //Error
        }
      }

      return false;
    }
    protected override bool isDataChanged()
    {
      // Row state such as a changed unit kind is pulled into the data first, so CheckChanged sees
      // what is on screen now.
      this.updateFormdata();

      return this.m_frmData.CheckChanged();
    }
    protected override void decideData()
    {
      // Error addresses confirmed in checkInputErr are removed before the rows are read back and
      // the data is saved.
      if (this.errUnitList != null)
      {
        this.m_frmData.DelErrorAdrs(this.errUnitList);
      }

      this.updateFormdata();

      this.m_frmData.SaveToModel();
    }

    /// <summary>
    /// Rows are filled in MCpUnitDatas order. With 12 unit data, rows 0 to 11 are filled and shown
    /// and rows 12 to 59 are hidden, so no row is left over from a CC shown earlier.
    /// </summary>
    private void showFormdata(MeasureSettingData fdat)
    {
      int idx = 0;
      foreach (var unitData in fdat.MCpUnitDatas)
      {
        //コントロールが存在しない場合
        if (this.flpMeasureSetting.Controls.Count <= idx) { break; }

        var ctl = (uctMeasureUnitSetting)this.flpMeasureSetting.Controls[idx];
        ctl.DispData(unitData);
        ctl.Visible = true;
        idx++;
      }

      //フォームデータ0:60 個まで使われているか確認し未使用のCtlをunvisibleにする
      //foreach order 基本 0->60
      while(idx < this.flpMeasureSetting.Controls.Count)
      {
        this.flpMeasureSetting.Controls[idx].Visible = false;
        idx++;
      }
    }
    /// <summary>
    /// Only visible rows are read, so hidden pool rows never write into the data; null is passed
    /// here, where the dialog handlers pass one channel number.
    /// </summary>
    private void updateFormdata()
    {
      foreach (var ctl in this.flpMeasureSetting.Controls)
      {
        var mucCtl = ctl as uctMeasureUnitSetting;
        if (mucCtl != null && mucCtl.Visible)
        {
          mucCtl.UpdateFormdata(null);
        }
      }
    }
    /// <summary>
    /// The starting SubCC is the first enabled one, replaced by the first SubCC whose selected
    /// address set is not empty. The checker delegates let the dialog ask the data which CCs and
    /// indoor addresses are allowed. Cancel changes nothing; OK stores the selection and refreshes
    /// only that channel of the row.
    /// </summary>
    private void showSelIndoorAdrsDlg(uctMeasureUnitSetting ctl, int chNo)
    {
      this.SelConnectIndoorDlg.MCpSubCCNo = ctl.MCpSubCCNo;
      this.SelConnectIndoorDlg.MCpAdrNo = ctl.MCpAddress;
      this.SelConnectIndoorDlg.MCpChNo = chNo;

      //選択済みのSubCCNoが存在する場合は、その値にする。
      this.SelConnectIndoorDlg.SelectedAeSubNo = this.m_frmData.GetEnableSubCC()[0];
      this.SelConnectIndoorDlg.SelectAdrs = this.m_frmData.GetSelectAdrs(ctl.MCpSubCCNo, ctl.MCpAddress, chNo);

      this.SelConnectIndoorDlg.EnableCCChecker = this.m_frmData.CheckEnableCC;
      this.SelConnectIndoorDlg.EnableAdrChecker = this.m_frmData.CheckEnableIndoorAdr;
      foreach (var KeyValue in from x in this.SelConnectIndoorDlg.SelectAdrs where x.Value.Count > 0 select x)
      {
        SelConnectIndoorDlg.SelectedAeSubNo = KeyValue.Key;
        break;
      }

      if (this.SelConnectIndoorDlg.ShowDialog(this) == DialogResult.Cancel)
      {
        return;
      }

      this.m_frmData.SetSelectAdrs(
        ctl.MCpSubCCNo, ctl.MCpAddress, chNo,
        this.SelConnectIndoorDlg.SelectAdrs);
      ctl.UpdateFormdata(chNo);
      ctl.UpdateUnitAdrs(chNo);
    }
    /// <summary>
    /// Same flow as showSelIndoorAdrsDlg, with the outdoor dialog and the outdoor address check.
    /// </summary>
    private void showSelOutdoorAdrsDlg(uctMeasureUnitSetting ctl, int chNo)
    {
      this.SelConnectOutdoorDlg.MCpSubCCNo = ctl.MCpSubCCNo;
      this.SelConnectOutdoorDlg.MCpAdrNo = ctl.MCpAddress;
      this.SelConnectOutdoorDlg.MCpChNo = chNo;

      //選択済みのSubCCNoが存在する場合は、その値にする。
      this.SelConnectOutdoorDlg.SelectedAeSubNo = this.m_frmData.GetEnableSubCC()[0];
      this.SelConnectOutdoorDlg.SelectAdrs = this.m_frmData.GetSelectAdrs(ctl.MCpSubCCNo, ctl.MCpAddress, chNo);

      this.SelConnectOutdoorDlg.EnableCCChecker = this.m_frmData.CheckEnableCC;
      this.SelConnectOutdoorDlg.EnableAdrChecker = this.m_frmData.CheckEnableOutdoorAdr;
      foreach (var KeyValue in from y in this.SelConnectOutdoorDlg.SelectAdrs where y.Value.Count > 0 select y)
      {
        SelConnectOutdoorDlg.SelectedAeSubNo = KeyValue.Key;
        break;
      }

      if (this.SelConnectOutdoorDlg.ShowDialog(this) == DialogResult.Cancel)
      {
        return;
      }

      this.m_frmData.SetSelectAdrs(
        ctl.MCpSubCCNo, ctl.MCpAddress, chNo,
        this.SelConnectOutdoorDlg.SelectAdrs);
      ctl.UpdateFormdata(chNo);
      ctl.UpdateUnitAdrs(chNo);
    }

    /// <summary>
    /// Same flow for pump units; only this dialog is given MaxCnt, set to 1.
    /// </summary>
    private void showSelPumpUnitAdrsDlg(uctMeasureUnitSetting ctl, int chNo)
    {
      this.SelConnectPumpUnitDlg.MCpSubCCNo = ctl.MCpSubCCNo;
      this.SelConnectPumpUnitDlg.MCpAdrNo = ctl.MCpAddress;
      this.SelConnectPumpUnitDlg.MCpChNo = chNo;
      this.SelConnectPumpUnitDlg.MaxCnt = 1;

      //選択済みのSubCCNoが存在する場合は、その値にする。
      this.SelConnectPumpUnitDlg.SelectedAeSubNo = this.m_frmData.GetEnableSubCC()[0];
      this.SelConnectPumpUnitDlg.SelectAdrs = this.m_frmData.GetSelectAdrs(ctl.MCpSubCCNo, ctl.MCpAddress, chNo);

      this.SelConnectPumpUnitDlg.EnableCCChecker = this.m_frmData.CheckEnableCC;
      this.SelConnectPumpUnitDlg.EnableAdrChecker = this.m_frmData.CheckEnablePumpUnitAdr;
      foreach (var KeyValue in from y in this.SelConnectPumpUnitDlg.SelectAdrs where y.Value.Count > 0 select y)
      {
        SelConnectPumpUnitDlg.SelectedAeSubNo = KeyValue.Key;
        break;
      }

      if (this.SelConnectPumpUnitDlg.ShowDialog(this) == DialogResult.Cancel)
      {
        return;
      }

      this.m_frmData.SetSelectAdrs(
        ctl.MCpSubCCNo, ctl.MCpAddress, chNo,
        this.SelConnectPumpUnitDlg.SelectAdrs);
      ctl.UpdateFormdata(chNo);
      ctl.UpdateUnitAdrs(chNo);
    }
  }
}
