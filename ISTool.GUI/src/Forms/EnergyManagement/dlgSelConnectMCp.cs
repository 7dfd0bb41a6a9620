/*
 * Lets the user choose an address, either 0 from one selector or 1 to 50 from another, plus a
 * channel from 1 to 4. An address is first framed; choosing a channel then commits the framed
 * address as the selected one, and deselecting the channel clears it. While a channel is chosen,
 * address picks are cancelled. On load, the incoming address is framed and the channel checker is
 * bound to it.
 */
using System;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.EnergyManagement
{
    public partial class dlgSelConnectMCp : Form
    {
        public int UnitAdrs { set { lblUnitAddress.Text = value.ToString(); } }
        public string GroupName { set { lblGroupName.Text = value; } }

        /// <summary>
        /// The address 0 selector is read first, so it wins if both report a selection. The setter
        /// hands the same value to both selectors.
        /// </summary>
        public int? MCpAdrNo
        {
            set
            {
                uctSelAdrsZero.SetSelected(value);
                uctSelAdrs.SetSelected(value);
            }
            get
            {
                int? rslt = null;

                if (uctSelAdrsZero.GetSelected().Count() > 0) { rslt = uctSelAdrsZero.GetSelected().First(); }
                else if (uctSelAdrs.GetSelected().Count() > 0) { rslt = uctSelAdrs.GetSelected().First(); }

                return rslt;
            }
        }
        public int? MCpChNo
        {
            set
            {
                uctSelChNo.SetSelected(value);
            }
            get
            {
                int? rslt = null;

                if (uctSelChNo.GetSelected().Count() > 0) { rslt = uctSelChNo.GetSelected().First(); }

                return rslt;
            }
        }

        /// <summary>
        /// Both address selectors ask the caller's predicate which numbers are enabled.
        /// </summary>
        public Func<int, bool> EnableAdrsChecker {
            set {                 
                uctSelAdrsZero.SetEnableChecker((no) => value(no));
                uctSelAdrs.SetEnableChecker((no) => value(no));
            }
        }
        /// <summary>
        /// Called with an address and a channel number, and bound to the current address when one
        /// is framed or at load.
        /// </summary>
        public Func<int, int, bool> EnableChChecker { get; set; }

        public dlgSelConnectMCp()
        {
            InitializeComponent();

            uctSelAdrsZero.OnItemSelecting += uctSelAdrsNo_OnItemSelecting;
            uctSelAdrs.OnItemSelecting += uctSelAdrsNo_OnItemSelecting;

            uctSelChNo.OnItemSelecting += uctSelChNo_OnItemSelecting;
            uctSelChNo.OnItemDeselecting += uctSelChNo_OnItemDeselecting;

            uctSelAdrs.SetFramed(null);
        }

        /// <summary>
        /// Runs for both address selectors. If a channel is already chosen, the pick is cancelled.
        /// Otherwise the frame in the other selector is cleared, so only one address stays framed,
        /// and the channels are filtered again. For example, picking 0 clears the 1 to 50 frame and
        /// enables channel n only if EnableChChecker(0, n) is true.
        /// </summary>
        private void uctSelAdrsNo_OnItemSelecting(object sender, ISTool.GUI.Forms.Controls.ItemSelectingEventArgs e)
        {
            var chNo = MCpChNo;
            if (!chNo.HasValue) {
                if (e.SelectedNo == 0)
                {
                    uctSelAdrs.SetFramed(null);
                }
                else
                {
                    uctSelAdrsZero.SetFramed(null);
                }
                uctSelChNo.SetEnableChecker((no) => EnableChChecker(e.SelectedNo, no));
            }

            e.Cancel = chNo.HasValue;
        }

        /// <summary>
        /// A channel pick without a framed address is cancelled. Otherwise the framed address
        /// becomes the selected one and the current channel is cleared.
        /// </summary>
        private void uctSelChNo_OnItemSelecting(object sender, ISTool.GUI.Forms.Controls.ItemSelectingEventArgs e)
        {
            if (!selAdrs.HasValue) { e.Cancel = true; return; }

            MCpAdrNo = selAdrs;
            MCpChNo = null;
        }
        /// <summary>
        /// Clearing the channel also clears the committed address, so the two are set and unset
        /// together.
        /// </summary>
        private void uctSelChNo_OnItemDeselecting(object sender, ISTool.GUI.Forms.Controls.ItemSelectingEventArgs e)
        {
            MCpAdrNo = null;
        }


        private int? selAdrs
        {
            set
            {
                uctSelAdrsZero.SetFramed(value);
                uctSelAdrs.SetFramed(value);
            }
            get
            {
                int? rslt = null;

                if (uctSelAdrsZero.GetFramed().Count() > 0) { rslt = uctSelAdrsZero.GetFramed().First(); }
                else if (uctSelAdrs.GetFramed().Count() > 0) { rslt = uctSelAdrs.GetFramed().First(); }

                return rslt;
            }
        }

        private void dlgSelConnectUnit_Load(object sender, EventArgs e)
        {
            // MCpAdrNo must be set before the form loads for its address to be framed here.
            var adrNo = MCpAdrNo;
            selAdrs = adrNo;

            if (adrNo != null)
            {
                uctSelChNo.SetEnableChecker((no) => EnableChChecker(adrNo.Value, no));
            }

            this.Visible = true; this.SelectNextControl(this, true, true, true, true);
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.OK;
            Close();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            Close();
        }
    }
}
