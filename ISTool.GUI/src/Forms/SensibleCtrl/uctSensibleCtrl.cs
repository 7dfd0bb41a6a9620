/*
 * Shows one unit's settings: outdoor-unit icon and address, active state, control level,
 * temperature and humidity values, and optionally the address panels. DispData stores the info and
 * fills the fixed parts, then calls UpdateDisplay, which can be called again later from the same
 * stored info. The settings button raises SettingClickEvent with this control.
 */
using ISTool.GUI.FormData;
using static ISTool.GUI.FormData.SensibleCtrlData;
using ISTool.GUI.Resources;
using ISTool.GUI.Utility;
using System;
using System.Drawing;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.SensibleCtrl
{
    public partial class uctSensibleCtrl : UserControl
    {
        private SensibleCtrlInfo m_fdat;


        /// <summary>
        /// Reads from the info stored by DispData, so DispData must run first.
        /// </summary>
        public int OCAdrsNo
        {
            get { return m_fdat.OCAdrsNo; }
        }


        public event SettingClickEventHandler SettingClickEvent;

        public uctSensibleCtrl()
        {
            InitializeComponent();
        }

        public void DispData(SensibleCtrlInfo formData, bool isAdrSetting)
        {
            m_fdat = formData;
            picOc.Image = ImageResource.Resources_Icon_Unit.OC;
            lblOcAdrs.Text = formData.OCAdrsNo.ToString();
            UpdateDisplay(isAdrSetting);
        }

        /// <summary>
        /// Callers can re-run this to switch the address panels on or off without passing the data
        /// again.
        /// </summary>
        public void UpdateDisplay(bool isAdrSetting)
        {
            lblActive.Text = ToString_Active(m_fdat.IsActive);
            lblCtrlLevel.Text = ToString_CtrlLevel(m_fdat.CtrlLevel);

            // Formatted to one decimal after conversion, so a converted 2 shows as "2.0" plus the
            // unit string.
            lblTempDiff.Text = string.Format("{0:f1}", Temperature.CtoDispValueOffset(m_fdat.TempDiff)) + Temperature.GetTempUnitString();

            // Address labels are only rewritten while their panel is shown; a hidden panel keeps
            // its last text.
            if (isAdrSetting)
            {
                pnlTempAdrs.Visible = true;
                lblTempInAdrs.Text = StringCreator.CreateAdrsString(m_fdat.TempInAdrs, 10, true);
                lblTempExcAdrs.Text = StringCreator.CreateAdrsString(m_fdat.TempExcAdrs, 10, true);
                lblTempOutAdrs.Text = StringCreator.CreateAdrsString(m_fdat.TempOutAdrs, 10, true);
            }
            else
            {
                pnlTempAdrs.Visible = false;
            }

            lblHumidDiff.Text = m_fdat.HumidDiff + StringResource.Resources_Etc.Unit_Humid;
            // The difference is shown as stored, while the RC value goes through
            // ConvHumidRCSettingValue before the unit is added.
            lblHumidRC.Text = ConvHumidRCSettingValue(m_fdat.HumidRC) + StringResource.Resources_Etc.Unit_Humid;

            if (isAdrSetting)
            {
                pnlHumidAdrs.Visible = true;
                lblHumidInAdrs.Text = StringCreator.CreateAdrsString(m_fdat.HumidInAdrs, 10, true);
                lblHumidExcAdrs.Text = StringCreator.CreateAdrsString(m_fdat.HumidExcAdrs, 10, true);
                lblHumidOutAdrs.Text = StringCreator.CreateAdrsString(m_fdat.HumidOutAdrs, 10, true);
            }
            else
            {
                pnlHumidAdrs.Visible = false;
            }

        }

        private void btnSetting_Click(object sender, EventArgs e)
        {
            // Passes this control, so the handler can read OCAdrsNo to tell which unit's button
            // was clicked.
            SettingClickEvent(this);
        }

        public delegate void SettingClickEventHandler(uctSensibleCtrl ctl);
    }
}
