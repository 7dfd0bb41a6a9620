/*
 * Shows one indoor unit's data in editable boxes and writes the edits back. UpdateDisplay(data)
 * keeps the IndoorInfo reference and fills the boxes, and UpdateFormdata copies the box values
 * into that same object. UpdateDisplay(data) must therefore run before UpdateFormdata or the
 * parameterless UpdateDisplay, since the field starts as null. CheckInputRange and CheckInputZero
 * validate the boxes. The reference button raises OnModelSelected so that a handler can supply
 * model values.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using ISTool.GUI.Resources.StringResource;
using static ISTool.GUI.FormData.IndoorData;
using ISTool.GUI.Forms.Controls;



namespace ISTool.GUI.Forms
{
    public partial class uctIndoor : UserControl
    {
        /// <summary>
        /// Set once by the constructor and shown as the label text on each display update.
        /// </summary>
        public int IcAdrs { get; private set; }
        /// <summary>
        /// Starts with an empty handler, so it can be raised without a null check even when nothing
        /// subscribes.
        /// </summary>
        public event EventHandler<ModelSelectedEventArgs> OnModelSelected = (a, b) => { };
        /// <summary>
        /// A reference type, so edits written by UpdateFormdata change the object the caller passed
        /// in.
        /// </summary>
        private IndoorInfo frmIndoorInfo = null;

        public uctIndoor(int no)
        {
            InitializeComponent();

            this.IcAdrs = no;
        }

        /// <summary>
        /// 画面へデータセット
        /// </summary>
        /// <param name="data">フォームで表示するデータ</param>
        public void UpdateDisplay(IndoorInfo data)
        {
            frmIndoorInfo = data;

            //ユーザーにとって見やすい表示に整形
            picIc.Image = IconImage.GetIndoorIconImage(frmIndoorInfo.IconNo);
            lblIcAdrs.Text = IcAdrs.ToString();
            // When IsLc is true, the cooling box is disabled and cleared to null so that it shows
            // empty.
            txtCool.Enabled = !frmIndoorInfo.IsLc;
            if (txtCool.Enabled)
            {
                txtCool.Value = frmIndoorInfo.Cool;
            }
            else
            {
                txtCool.Value = null;
            }
            txtFan.Value = frmIndoorInfo.Fan;
            txtStandby.Enabled = frmIndoorInfo.IsEnableStandby;
            if (frmIndoorInfo.IsEnableStandby)
            {
                txtStandby.Value = frmIndoorInfo.Standby;
            }
            else
            {
                txtStandby.Value = null;
            }
            txtModelName.Text = frmIndoorInfo.ModelName;
        }

        /// <summary>
        /// 画面へデータセット
        /// </summary>
        public void UpdateDisplay()
        {
            UpdateDisplay(frmIndoorInfo);
        }

        /// <summary>
        /// 画面のデータでデータフォームを更新
        /// </summary>
        public void UpdateFormdata()
        {
            //ユーザーにとって見やすい表記 ⇒ 扱いやすい値
            if (txtCool.Enabled)
            {
                // Value is nullable here, so an empty box throws. The Leave handler turns an empty
                // box into 0 when focus leaves it.
                frmIndoorInfo.Cool = txtCool.Value.Value;
            }
            else
            {
                // Disabled cooling is stored as 0 rather than keeping its old value.
                frmIndoorInfo.Cool = 0;
            }
            frmIndoorInfo.Fan = txtFan.Value.Value;
            // Unlike Cool, Standby keeps its old value when standby is disabled.
            if (frmIndoorInfo.IsEnableStandby)
            {
                frmIndoorInfo.Standby = txtStandby.Value.Value;
            }
            frmIndoorInfo.ModelName = txtModelName.Text;
        }

        

        #region 未入力チェック

        /// <summary>
        /// 未入力チェック
        /// </summary>
        /// <returns>未入力があればFalse</returns>
        public bool CheckInputRange()
        {
            /*クーリング容量*/
            if (txtCool.Enabled)
            {
                // Comparisons with a null Value are false, so an empty box fails this range check
                // too. Checks stop at the first failure in the order cool, fan, standby.
                if (!((decimal.Zero <= txtCool.Value) && (txtCool.Value <= IndoorInfo.COOL_MAX_VALUE)))
                {
                    txtCool.Focus();
                    DisplayMessage.ShowWngMsg(Resources_Msg.Msg_Indoor_Warn_COOLINGCAP_OutRange, decimal.Zero, IndoorInfo.COOL_MAX_VALUE);
                    return false;
                }
            }

            /*送風機消費電力*/
            if (!((decimal.Zero <= txtFan.Value) && (txtFan.Value <= IndoorInfo.FAN_MAX_VALUE)))
            {
                txtFan.Focus();
                DisplayMessage.ShowWngMsg(Resources_Msg.Msg_Indoor_Warn_FANPC_OutRange, decimal.Zero, IndoorInfo.FAN_MAX_VALUE);
                return false;
            }

            /*通常待機消費電力*/
            if (txtStandby.Enabled)
            {
                if (!((decimal.Zero <= txtStandby.Value) && (txtStandby.Value <= IndoorInfo.STANDBY_MAX_VALUE)))
                {
                    txtStandby.Focus();
                    DisplayMessage.ShowWngMsg(Resources_Msg.Msg_Indoor_Warn_StandbyPC_OutRange, decimal.Zero, IndoorInfo.STANDBY_MAX_VALUE);
                    return false;
                }
            }

            return true;
        }


        /// <summary>
        /// 容量or消費電力にゼロが入力されていないかチェック
        /// </summary>
        /// <returns>ゼロ入力なしはTrue</returns>
        public bool CheckInputZero()
        {
            // A disabled box holds null, and null == 0 is false. So a disabled standby box can
            // never trigger this, even without an Enabled test.
            if (((txtCool.Enabled) && (txtCool.Value == 0)) || (txtFan.Value == 0) ||
                (txtStandby.Value == 0))
            {
                return false;
            }

            return true;
        }

        #endregion

        #region イベント
        private void txtBox_Leave(object sender, EventArgs e)
        {
            // This handler is shared by the three numeric boxes. The cast requires the sender to
            // be a NumericTextBox.
            NumericTextBox txt = (NumericTextBox)sender;

            if(!txt.Value.HasValue)
            {
                txt.Value = 0;
            }
        }

        private void btnSansyo_Click(object sender, EventArgs e)
        {
            var ev = new ModelSelectedEventArgs();
            // Handlers run before the rest of this method and may fill ev or set Cancel.
            OnModelSelected(this, ev);
            
            if(ev.Cancel)
            {
                return;
            }

            // Disabled boxes keep their null value and ignore the event's values.
            if (txtCool.Enabled)
            {
                txtCool.Value = ev.Cool;
            }

            txtFan.Value = ev.Fan;

            if (txtStandby.Enabled)
            {
                txtStandby.Value = ev.Standby;
            }

            txtModelName.Text = ev.ModelName;
        }
        #endregion

        /// <summary>
        /// Carries the chosen model's values back from the handler. With only the default empty
        /// handler, Cancel stays false, so zeros and a null model name are written into the boxes.
        /// </summary>
        public class ModelSelectedEventArgs : CancelEventArgs
        {
            public decimal Cool { get; set; }
            public decimal Fan { get; set; }
            public decimal Standby { get; set; }
            public string ModelName { get; set; }

            public ModelSelectedEventArgs()
            { }
        }
    }
}
