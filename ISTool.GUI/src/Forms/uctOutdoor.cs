/*
 * One row of the outdoor page: it shows a unit's icon, number, standby value and model name, and
 * copies the user's edits back. UpdateDisplay(data) must be called first, because UpdateFormdata
 * and the parameterless UpdateDisplay both use the OutdoorInfo it stores.
 */
using System;
using System.Windows.Forms;

using ISTool.GUI.FormData;

namespace ISTool.GUI.Forms
{
    public partial class uctOutdoor : UserControl
    {
        public int OcAdrs { get; private set; }

        private OutdoorData.OutdoorInfo frmOutdoorInfo;

        public uctOutdoor(int no)
            : base()
        {
            this.InitializeComponent();

            this.OcAdrs = no;
        }

        public void UpdateDisplay(OutdoorData.OutdoorInfo data)
        {
            this.frmOutdoorInfo = data;

            // ユニット機種
            switch (data.OCModel)
            {
                // A model value not listed here leaves the previous image in place.
                case OutdoorData.OutdoorModelList.OC:
                    this.picOc.Image = Resources.ImageResource.Resources_Icon_Unit.OC;
                    break;
                case OutdoorData.OutdoorModelList.OS:
                    this.picOc.Image = Resources.ImageResource.Resources_Icon_Unit.OS;
                    break;
                case OutdoorData.OutdoorModelList.PU:
                    this.picOc.Image = Resources.ImageResource.Resources_Icon_Unit.PU;
                    break;
            }

            // 室外機No.
            this.lblOcAdrs.Text = this.OcAdrs.ToString();

            // 停止時機器故障検知
            this.txtStandby.Enabled = this.frmOutdoorInfo.IsEnableStandby;

            // When standby is disabled the box is emptied. Its null Value is then ignored by
            // UpdateFormdata and CheckInput.
            if (this.frmOutdoorInfo.IsEnableStandby)
            {
                this.txtStandby.Value = this.frmOutdoorInfo.Standby;
            }
            else
            {
                this.txtStandby.Value = null;
            }

            // 機種名称
            this.txtModelName.Text = this.frmOutdoorInfo.ModelName;
        }

        public void UpdateDisplay()
        {
            this.UpdateDisplay(this.frmOutdoorInfo);
        }

        public void UpdateFormdata()
        {
            // 停止時機器故障検知
            if (this.frmOutdoorInfo.IsEnableStandby)
            {
                // The cast needs a non-null Value. txtStandby_Leave turns an emptied box into 0.
                this.frmOutdoorInfo.Standby = (decimal)this.txtStandby.Value;
            }
            
            // 機種名称
            this.frmOutdoorInfo.ModelName = this.txtModelName.Text;
        }

        private void txtStandby_Leave(object sender, EventArgs e)
        {
            // An empty box becomes 0 on leaving. The page's checkInputErr then asks the user to
            // confirm that zero.
            if (this.txtStandby.Value == null)
            {
                this.txtStandby.Value = 0;
            }
        }

        /// <summary>
        /// Accepts 0 through 1.000 inclusive. A value such as 1.001, or null (comparisons with null
        /// are false), fails: the box gets focus, a warning shows the bounds, and false is
        /// returned. A disabled box always passes.
        /// </summary>
        public bool CheckInput()
        {
            if (this.txtStandby.Enabled)
            {
                if (!(this.txtStandby.Value >= 0 &&
                    this.txtStandby.Value <= 1.000m))
                {
                    this.txtStandby.Focus();

                    DisplayMessage.ShowWngMsg(Resources.StringResource.Resources_Msg.Msg_Outdoor_Warn_StandbyPC_OutRange, 0m, 1.000m);

                    return false;
                }
            }

            return true;
        }
    }
}
