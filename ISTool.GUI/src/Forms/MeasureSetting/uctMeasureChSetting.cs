/*
 * Shows one measurement channel as a row with a channel label, a name, a unit-kind combo box, and
 * a SubCC/address area with an icon. DispData binds a MeasureChannelData and fills the row,
 * UpdateFormdata writes the chosen kind back, and UpdateUnitAdrs redraws the address text and row
 * height after addresses change. Clicking the icon or either address label raises the indoor,
 * outdoor or pump event for the selected kind, so the owner can open a selection dialog.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using ISTool.GUI.Resources;
using ISTool.GUI.FormData;
using ISTool.GUI.Resources.StringResource;
using ISTool.GUI.Controller;
using ISTool.GUI.Forms.Controls;
using CcModel;

namespace ISTool.GUI.Forms.MeasureSetting
{
  public partial class uctMeasureChSetting : UserControl
  {
    /// <summary>
    /// Raised from the icon and address-label clicks according to the selected kind; each event
    /// carries only the row itself.
    /// </summary>
    public delegate void IndoorClickEventHandler(uctMeasureChSetting ctl);
    public delegate void OutdoorClickEventHandler(uctMeasureChSetting ctl);
    public delegate void PumpClickEventHandler(uctMeasureChSetting ctl);
    public event IndoorClickEventHandler IndoorClickEvent;
    public event OutdoorClickEventHandler OutdoorClickEvent;
    public event PumpClickEventHandler PumpClickEvent;

    private MeasureChannelData m_fdatCh;

    private RadioButton[] rdoUnitKind;
    /// <summary>
    /// True while DispData fills the combo, so the change handler ignores changes made by code.
    /// </summary>
    private bool isInitDisp;
    /// <summary>
    /// Last kind handled, so picking the same kind again does not clear the addresses.
    /// </summary>
    private UnitKindList prevUnitKind;

    /// <summary>
    /// Designer height, captured in the constructor; changePanelHeight never makes the row shorter
    /// than this.
    /// </summary>
    private int defPanelHeight;
    private const int ADD_PANEL_HEIGHT = 4;     //設定位置の調整として4をプラスする事で位置調整しました。

    [Description("左端に表示するCh番号の文字列")]
    [Category("表示"), Localizable(true)]
    public string ChannelLabel
    {
      get
      {
        return this.lblCh.Text;
      }
      set
      {
        this.lblCh.Text = value;
      }
    }
    public int ChNo { set; get; }

    /// <summary>
    /// Binds the combo to a table of kind/text pairs, so SelectedValue returns the UnitKindList
    /// key.
    /// </summary>
    private void initializeUnitKindCountCbx(IDictionary<UnitKindList, string> tbl)
    {
      DataTable dt = new DataTable();
      dt.Columns.Add("Value", typeof(object)); // UnitKindList values; object, as Mono turns an enum column into int
      dt.Columns.Add("Text", typeof(string));
      foreach (KeyValuePair<UnitKindList, string> pair in tbl)
      {
        dt.Rows.Add(new Object[] { pair.Key, pair.Value });
      }

      this.cmbUnitKind.DataSource = dt;                    //初期表示
      this.cmbUnitKind.ValueMember = "Value";
      this.cmbUnitKind.DisplayMember = "Text";
    }

    public uctMeasureChSetting()
    {
      InitializeComponent();

      this.isInitDisp = false;
      this.cmbUnitKind.DropDownStyle = ComboBoxStyle.DropDownList;

      this.defPanelHeight = this.Height;
    }

    /// <summary>データモデルの指定したCH情報を表示します。</summary>
    /// <param name="chData">表示するCh情報</param>
    public void DispData(MeasureChannelData chData)
    {
      // Set first, so that rebinding the DataSource and setting SelectedValue below do not run the
      // change handler and clear the channel's addresses.
      this.isInitDisp = true;

      this.m_fdatCh = chData;

      this.prevUnitKind = this.m_fdatCh.UnitKind;

      // A channel that does not exist keeps only its label: the name, combo and address area are
      // hidden and the row shrinks to its minimum height.
      if (!chData.IsExistCh)
      {
        this.lblName.Visible = false;
        this.cmbUnitKind.Visible = false;
        this.pnlAddress.Visible = false;
        this.clearSelAdrs();

        this.changePanelHeight();

        return;
      }

      this.lblName.Visible = true;
      this.cmbUnitKind.Visible = true;

      Dictionary<UnitKindList, string> tbl = new Dictionary<UnitKindList, string>();
      // Indoor, outdoor and, when the app settings enable it, pump unit are offered only for an
      // enabled channel; Other is always added, so a disabled channel can only be Other.
      if (chData.IsEnableCh)
      {
        tbl.Add(UnitKindList.Indoor, Resources_Etc.MeasureSetting_Unit_Indoor);
        tbl.Add(UnitKindList.Outdoor, Resources_Etc.MeasureSetting_Unit_Outdoor);
        if (AppSettings.EnablePumpUnit)
        {
          tbl.Add(UnitKindList.PumpUnit, Resources_Etc.MeasureSetting_Unit_Pump);
        }
      }
      tbl.Add(UnitKindList.Other, Resources_Etc.MeasureSetting_Unit_Other);
      this.initializeUnitKindCountCbx(tbl);

      this.cmbUnitKind.SelectedValue = this.m_fdatCh.UnitKind;
      this.pnlAddress.Visible = true;

      this.lblName.Text = m_fdatCh.Name;
      this.updateSelAdrs();
      this.UpdateUnitAdrs();

      this.isInitDisp = false;
    }

    /// <summary>Formに表示されているデータをMeasureChannelDataクラスに反映させます。</summary>
    public void UpdateFormdata()
    {
      // A hidden combo means the channel does not exist, and such a channel is stored as Other.
      if (this.cmbUnitKind.Visible)
      {
        this.m_fdatCh.UnitKind = (UnitKindList)this.cmbUnitKind.SelectedValue;
      }
      else
      {
        this.m_fdatCh.UnitKind = UnitKindList.Other;
      }
    }

    /// <summary>指定したCHの表示を更新します。</summary>
    public void UpdateUnitAdrs()
    {
      // The text comes from the channel data, and then the row height follows the address label.
      this.clearSelAdrs();
      this.lblSubCC.Text =
     this.m_fdatCh.DispSubNoListString();
      this.lblAddress.Text =
        this.m_fdatCh.DispAdrsNoListString();

      changePanelHeight();
    }

    private void clearSelAdrs()
    {
      this.lblSubCC.Text = "";
      this.lblAddress.Text = "";
    }
    /// <summary>
    /// Picks the icon for the selected kind and hides the address area for Other.
    /// </summary>
    private void updateSelAdrs()
    {
      switch ((UnitKindList)this.cmbUnitKind.SelectedValue)
      {
        case UnitKindList.Indoor:
          this.picIcon.Image = global::ISTool.GUI.Resources.ImageResource.Resources_Icon_Unit.Indoor_Unit_01;
          this.pnlAddress.Visible = true;
          break;
        case UnitKindList.Outdoor:
          this.picIcon.Image = global::ISTool.GUI.Resources.ImageResource.Resources_Icon_Unit.OC;
          this.pnlAddress.Visible = true;
          break;
        case UnitKindList.PumpUnit:
          this.picIcon.Image = global::ISTool.GUI.Resources.ImageResource.Resources_Icon_Unit.PU;
          this.pnlAddress.Visible = true;
          break;
        case UnitKindList.Other:
          this.pnlAddress.Visible = false;
          break;
      }
    }

    /// <summary>配置物の数に応じてユーザーコントロールなどの大きさを調整する処理</summary>
    private void changePanelHeight()
    {
      //高さを移し替え
      int ctlHeight = this.lblAddress.Height + ADD_PANEL_HEIGHT;

      //最低限の高さを確保
      if (ctlHeight < this.defPanelHeight)
      {
        ctlHeight = this.defPanelHeight;
      }

      // Example: a 30-high address label gives 30 + 4 = 34, which is raised to 40 if the designer
      // height is 40; a 50-high label gives 54. Every panel gets the same height so the columns
      // stay aligned.
      this.Height = ctlHeight;
      this.pnlChData.Height = ctlHeight;
      this.pnlCh.Height = ctlHeight;
      this.pnlName.Height = ctlHeight;
      this.pnlKind.Height = ctlHeight;
      this.pnlAddress.Height = ctlHeight;
    }

    /// <summary>
    /// Runs only when the user picks a different kind: it switches the icon and address area,
    /// clears the address text and empties the channel's UnitAdrs, so addresses chosen for the old
    /// kind are not kept.
    /// </summary>
    private void cmbUnitKind_SelectedIndexChanged(object sender, EventArgs e)
    {

      if (this.isInitDisp)
      {
        return;
      }

      if (this.prevUnitKind == (UnitKindList)cmbUnitKind.SelectedValue)
      {
        return;
      }
      this.prevUnitKind = (UnitKindList)cmbUnitKind.SelectedValue;


      this.updateSelAdrs();
      this.clearSelAdrs();             //表示クリア
      changePanelHeight();

      this.m_fdatCh.UnitAdrs.Clear();
    }

    /// <summary>
    /// Other raises no event, and its address area is hidden anyway.
    /// </summary>
    private void picIcon_Click(object sender, EventArgs e)
    {
      switch ((UnitKindList)this.cmbUnitKind.SelectedValue)
      {
        case UnitKindList.Indoor:
          this.IndoorClickEvent(this);
          break;
        case UnitKindList.Outdoor:
          this.OutdoorClickEvent(this);
          break;
        case UnitKindList.PumpUnit:
          this.PumpClickEvent(this);
          break;
      }
    }

    /// <summary>
    /// Shared by lblAddress and lblSubCC; dispatches the same way as picIcon_Click.
    /// </summary>
    private void lblAddressRange_Click(object sender, EventArgs e)
    {
      switch ((UnitKindList)this.cmbUnitKind.SelectedValue)
      {
        case UnitKindList.Indoor:
          this.IndoorClickEvent(this);
          break;
        case UnitKindList.Outdoor:
          this.OutdoorClickEvent(this);
          break;
        case UnitKindList.PumpUnit:
          this.PumpClickEvent(this);
          break;
      }
    }
  }
}
