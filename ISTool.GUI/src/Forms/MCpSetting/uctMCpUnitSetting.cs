/*
 * Shows one numbered unit with an address and four channel editors, tied to an MCpUnitData by
 * DispData. Clicking the address label or icon raises OnAddressSelected; the handler may cancel or
 * change the address, and an accepted address is shown and written straight back to the data. The
 * channels are enabled only while an address is set, and a unit with no address skips channel
 * checks.
 */
using ISTool.GUI.FormData;
using ISTool.GUI.Resources;
using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.MCpSetting
{
    public partial class uctMCpUnitSetting : UserControl
    {
        private MCpUnitData m_fdatUnit;
        private int? m_address;

        /// <summary>
        /// Builds a new list on each call, in channel order 1 to 4.
        /// </summary>
        public IEnumerable<uctMCpChSetting> Channels
        {
            get
            {
                return new List<uctMCpChSetting>
                { uctMCpChSetting1, uctMCpChSetting2, uctMCpChSetting3, uctMCpChSetting4 };
            }
        }

        public class AddressSelectedEventArgs : System.ComponentModel.CancelEventArgs
        {
            public int? Address { get; set; }
            public AddressSelectedEventArgs(int? address)
                : base()
            {
                this.Address = address;
            }
        }

        /// <summary>
        /// Starts with an empty handler so the click code can raise it with no subscribers.
        /// </summary>
        public event EventHandler<AddressSelectedEventArgs> OnAddressSelected = (s, e) => { };

        public uctMCpUnitSetting(int mcpNo)
        {
            InitializeComponent();

            picUnit.Image = ImageResource.Resources_Icon_Etc.MCpUnit;

            lblMCpNo.Text = mcpNo.ToString();

            // アドレスなし
            updateAdr(null);
        }

        /// <summary>
        /// Parameterless form for the designer; it shows unit number 0.
        /// </summary>
        public uctMCpUnitSetting()
            : this(0)
        {
        }

        private void updateAdr(int? adr)
        {
            m_address = adr;
            // null shows a blank label, 0 shows the Disp_InnerMCp_Address text, and any other
            // value shows its number.
            if (m_address == null)
                lblAddress.Text = "";
            else if (m_address == 0)
                lblAddress.Text = StringResource.Resources_Etc.Disp_InnerMCp_Address;
            else
                lblAddress.Text = m_address.ToString();

            foreach (var item in Channels)
            {
                if (m_address == null)
                {
                    // アドレス＝□→Chは非活性
                    item.Enabled = false;
                    
                }
                else
                {
                    // アドレス設定→Chは活性
                    item.Enabled = true;
                    
                }
            }
        }

        public void DispData(MCpUnitData unitData)
        {
            m_fdatUnit = unitData;
            updateAdr(unitData.Address);

            foreach (var item in Channels)
            {
                // A channel with no entry for its ChNo keeps whatever it showed before.
                if (m_fdatUnit.Channels.ContainsKey(item.ChNo))
                {
                    item.DispData(m_fdatUnit.Channels[item.ChNo]);
                }
            }
        }

        public void UpdateFormdata()
        {
            m_fdatUnit.Address = m_address;

            foreach (var item in Channels)
            {
                item.UpdateFormdata();
            }
        }

        public bool CheckInput()
        {
            // アドレスがNull(=未設定)ならﾊﾟｽ
            if (m_address == null)
                return true;

            // Stops at the first failing channel, so only one warning is shown.
            foreach (var item in Channels)
            {
                if (!item.CheckInput())
                    return false;
            }
            return true;
        }

        private void mcpAddress_Click(object sender, EventArgs e)
        {
            AddressSelectedEventArgs ev = new AddressSelectedEventArgs(m_address);
            OnAddressSelected(this, ev);

            if (ev.Cancel)
                return;

            updateAdr(ev.Address);
            // Writes the new address and all channel fields into the data right away, not only
            // when the form saves.
            UpdateFormdata();
        }
    }
}
