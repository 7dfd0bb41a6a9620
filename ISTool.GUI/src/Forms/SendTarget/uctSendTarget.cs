/*
 * Shows one send-target row: number, name, and a check box that mirrors IsSelected but which the
 * user cannot toggle.
 */
using ISTool.GUI.FormData;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.SendTarget
{
    public partial class uctSendTarget : UserControl
    {
        private SendTargetData.Item m_fdat;

        public uctSendTarget()
        {
            InitializeComponent();
        }

        public void LoadFormdata(SendTargetData.Item fdat)
        {
            m_fdat = fdat;

            lblCcNo.Text = fdat.CcNoLabel;

            lblName.Text = fdat.CcName;

            cbxTarget.Checked = fdat.IsSelected;
            // Unselected rows are also disabled, and AutoCheck off keeps clicks from changing the
            // box.
            cbxTarget.Enabled = fdat.IsSelected;

            cbxTarget.AutoCheck = false;
        }
    }
}
