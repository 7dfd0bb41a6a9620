/*
 * Edits one CC's meter and operation-mode settings using groups of radio buttons and a
 * warning-count drop-down, backed by an AccountBaseData object. loadData creates formData, so
 * dispData, SetData and isDataChanged rely on it having run first. dispData loads the selected CC
 * into formData and checks the matching buttons. SetData copies the checked positions and combo
 * value back, and both isDataChanged and decideData call it before comparing or saving. One shared
 * CheckedChanged handler enables or locks the dependent panels and forces their values when a
 * controlling choice changes.
 */
namespace ISTool.GUI.Forms.AccountBase
{
    using ISTool.GUI.Controller;
    using ISTool.GUI.FormData;
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Drawing.Drawing2D;
    using System.Linq;
    using System.Windows.Forms;

    public partial class frmAccountBase : uctBase
    {
        private AccountBaseData formData;
        private RadioButton[] rdoMeterConnection;
        private RadioButton[] rdoACtrlPowerType;
        private RadioButton[] rdoOcMode;
        private RadioButton[] rdoOcStandbyMode;
        private RadioButton[] rdoIcMode;
        private RadioButton[] rdoIcStandbyMode;
        private RadioButton[] rdoMeterWarningMode;

        public frmAccountBase()
        {
            InitializeComponent();
            this.initFormSetting();
        }

        protected override void loadData(ctlModel model) => this.formData = new AccountBaseData(model.DataModel);
        protected override ComboBoxData[] getSelectableCcs(ctlModel model) => model.EnumerateAccountCCs();

        protected override void decideData()
        {
            SetData();
            this.formData.SaveToModel();
        }

        private void initFormSetting()
        {
            // The order of each array maps enum values to buttons. dispData checks the button at
            // (int)value, and SetData casts CheckIndex on the same array back to the enum, so
            // reordering an array changes what each button stores. For example, OcMode value 1
            // checks rdoThermoOn.
            this.rdoMeterConnection = new RadioButton[] { this.rdoUse, this.rdoNotUse };
            this.rdoACtrlPowerType = new RadioButton[] { this.rdoSame, this.rdoSeparate };
            this.rdoOcMode = new RadioButton[] { this.rdoSaveValue, this.rdoThermoOn, this.rdoFanOn };
            this.rdoOcStandbyMode = new RadioButton[] { this.rdoOcStandbyOn, this.rdoOcStandbyOff };
            this.rdoIcMode = new RadioButton[] { this.rdoIcOn, this.rdoIcOff };
            this.rdoIcStandbyMode = new RadioButton[] { this.rdoIcStandbyOn, this.rdoIcStandbyOff };
            this.rdoMeterWarningMode = new RadioButton[] { this.rdoMeterWarningOn, this.rdoMeterWarningOff };

            initializeMeterWarningCountCbx();
        }

        private void initializeMeterWarningCountCbx()
        {
            DataTable table = new DataTable();
            table.Columns.Add("Value", typeof(int));
            table.Columns.Add("Text", typeof(string));
            
            // Each configured day count becomes a row with an int Value and a string Text, so
            // SelectedValue can be read and set as an int.
            List<int> countList = AccountBaseData.MeterWaningCountDays.ToList();

            foreach (var item in countList)
            {
                table.Rows.Add(item, item.ToString());
            }
            this.cbxMeterWarningCount.DataSource = table;
            this.cbxMeterWarningCount.ValueMember = "Value";
            this.cbxMeterWarningCount.DisplayMember = "Text";
        }

        protected override void dispData(CcID_form ccNo)
        {
            // With no CC selected, the settings area is hidden and the controls keep whatever they
            // last showed.
            if (ccNo == null)
            {
                this.SettingVisible = false;
                return;
            }
            else
            {
                this.SettingVisible = true;
            }
            this.formData.LoadFromModel((CcModel.CcID)ccNo);

            // Meter connection is checked first so its handler unlocks or locks the dependent
            // panels before they are filled. OcMode's panel is never locked, so it is always
            // loaded.
            this.rdoMeterConnection[(int)this.formData.MeterConnection].Checked = true;
            this.rdoOcMode[(int)this.formData.OcMode].Checked = true;
            // When the meter is not used, the handler has already forced the dependent groups to
            // fixed values, and those are left as shown instead of the stored ones.
            if (this.rdoUse.Checked)
            {
                this.rdoACtrlPowerType[(int)this.formData.ACtrlPowerType].Checked = true;
                this.rdoOcStandbyMode[(int)this.formData.OcStandbyMode].Checked = true;
                this.rdoIcMode[(int)this.formData.IcMode].Checked = true;
                this.rdoIcStandbyMode[(int)this.formData.IcStandbyMode].Checked = true;
                this.rdoMeterWarningMode[(int)this.formData.MeterWarningMode].Checked = true;
            }

            // If the stored count is not among the listed days, nothing ends up selected, and the
            // first entry is used instead.
            this.cbxMeterWarningCount.SelectedValue = this.formData.MeterWarningCount;
            if (this.cbxMeterWarningCount.SelectedValue == null)
            {
                this.cbxMeterWarningCount.SelectedIndex = 0;
            }
        }

        private void SetData()
        {
            this.formData.MeterConnection = (AccountBaseData.MeterConnectionList)this.CheckIndex(this.rdoMeterConnection);
            this.formData.ACtrlPowerType = (AccountBaseData.ACtrlPowerTypeList)this.CheckIndex(this.rdoACtrlPowerType);
            this.formData.OcMode = (AccountBaseData.OcModeList)this.CheckIndex(this.rdoOcMode);
            this.formData.OcStandbyMode = (AccountBaseData.OcStandbyModeList)this.CheckIndex(this.rdoOcStandbyMode);
            this.formData.IcMode = (AccountBaseData.IcModeList)this.CheckIndex(this.rdoIcMode);
            this.formData.IcStandbyMode = (AccountBaseData.IcStandbyModeList)this.CheckIndex(this.rdoIcStandbyMode);
            this.formData.MeterWarningMode = (AccountBaseData.MeterWarningModeList)this.CheckIndex(this.rdoMeterWarningMode);
            this.formData.MeterWarningCount = (int)this.cbxMeterWarningCount.SelectedValue;
        }

        protected override bool checkInputErr()
        {
            // No validation is done; every combination of radio buttons and list entries is
            // accepted.
            return false;
        }

        protected override bool isDataChanged()
        {
            // formData is overwritten with the current control state before the comparison, so the
            // check reflects unsaved edits.
            SetData();
            return this.formData.IsDataChanged();
        }

        private void rdoBase_CheckedChanged(object sender, EventArgs e)
        {
            RadioButton rdo = (RadioButton)sender;
            rdo.TabStop = false;
            // A switch raises this event for both the button being unchecked and the one being
            // checked; only the newly checked button acts, so each switch is handled once.
            if (!rdo.Checked)
            {
                return;
            }

            if (rdo.Equals(this.rdoUse) ||
                rdo.Equals(this.rdoNotUse))
            {
                if (this.rdoUse.Checked)
                {
                    this.pnlACtrlPowerType.Enabled = true;
                    this.pnlOcStandbyMode.Enabled = true;
                    this.pnlIcMode.Enabled = true;
                    this.pnlIcStandbyMode.Enabled = true;
                    this.pnlMeterWarning.Enabled = true;
                }
                else
                {
                    // Dependent groups get fixed values before their panels are locked, so SetData
                    // saves these defaults rather than stale choices. Checking rdoIcOn re-enters
                    // this handler and enables pnlIcStandbyMode, which the later lines lock again,
                    // so this order matters.
                    this.rdoSame.Checked = true;
                    this.pnlACtrlPowerType.Enabled = false;
                    this.rdoOcStandbyOff.Checked = true;
                    this.pnlOcStandbyMode.Enabled = false;
                    this.rdoIcOn.Checked = true;
                    this.pnlIcMode.Enabled = false;
                    this.rdoIcStandbyOff.Checked = true;
                    this.pnlIcStandbyMode.Enabled = false;
                    this.rdoMeterWarningOff.Checked = true;
                    this.pnlMeterWarning.Enabled = false;
                }
            }
            else if (rdo.Equals(this.rdoIcOn) ||
                rdo.Equals(this.rdoIcOff))
            {
                // Turning IC off forces IC standby off and locks that choice; turning it back on
                // only unlocks it.
                if (this.rdoIcOn.Checked)
                {
                    this.pnlIcStandbyMode.Enabled = true;
                }
                else
                {
                    this.rdoIcStandbyOff.Checked = true;
                    this.pnlIcStandbyMode.Enabled = false;
                }
            }
            else if (rdo.Equals(this.rdoMeterWarningOn))
            {
                // The count drop-down is usable only while the meter warning is on. Its selected
                // value is kept and still saved when it is locked.
                this.pnlMeterWarningCount.Enabled = true;
            }
            else if (rdo.Equals(this.rdoMeterWarningOff))
            {
                this.pnlMeterWarningCount.Enabled = false;
            }
        }
    }
}
