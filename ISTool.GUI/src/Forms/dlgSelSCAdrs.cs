using ISTool.GUI.Forms.Controls;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// Selection of national addresses.
    /// </summary>
    public partial class dlgSelSCAdrs : Form
    {
        /// <summary>
        /// Set selectable Group.
        /// </summary>
        public int GroupNo { private get; set; }

        /// <summary>
        /// Set selectable Group Name.
        /// </summary>
        public string GroupName { private get; set; }

        /// <summary>
        /// Addresses of station No.
        /// </summary>
        public List<int> SelAdrs { get; set; }

        /// <summary>
        /// Max count.
        /// </summary>
        public int MaxCnt { private get; set; }

        /// <summary>
        /// Set Selectable checker to select number.
        /// </summary>
        public Func<int, int, bool> EnableAdrChecker
        {
            set
            {
                // GroupNo is read each time the checker runs, not when it is assigned.
                uctSelNo0.SetEnableChecker(no => value(GroupNo, no));
                uctSelNo.SetEnableChecker(no => value(GroupNo, no));
            }
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        public dlgSelSCAdrs()
        {
            InitializeComponent();
            uctSelNo0.OnItemSelecting += uctSelNo0_OnItemSelecting;
            uctSelNo.OnItemSelecting += uctSelNo_OnItemSelecting;
        }

        /// <summary>
        /// Check the selection of zero selectable addresses.
        /// </summary>
        private void uctSelNo0_OnItemSelecting(object sender, ItemSelectingEventArgs e)
        {
            e.Cancel = !checkCanSelect(e.SelectedNo);
        }

        /// <summary>
        /// Check the selection of addresses.
        /// </summary>
        private void uctSelNo_OnItemSelecting(object sender, ItemSelectingEventArgs e)
        {
            e.Cancel = !checkCanSelect(e.SelectedNo);
        }

        /// <summary>
        /// On load.
        /// </summary>
        private void dlgSelSCAdrs_Load(object sender, EventArgs e)
        {
            List<int> adrs = new List<int>();
            List<int> adr0 = new List<int>();

            lblGroupName.Text = GroupName;

            // SelAdrs must be set before the dialog loads, or this loop throws.
            foreach (int adr in SelAdrs)
            {
                // Address 0 goes to its own control, and every other address goes to the main
                // control.
                if (adr == 0) adr0.Add(adr);
                else adrs.Add(adr);
            }

            uctSelNo0.SetSelected(adr0);
            uctSelNo.SetSelected(adrs);

            ActiveControl = btnOK;
        }

        /// <summary>
        /// On click 'OK'.
        /// </summary>
        private void btnOK_Click(object sender, EventArgs e)
        {
            // SelAdrs is replaced only on OK. On cancel the caller's list stays as given.
            SelAdrs = getSelAdrs();
            this.DialogResult = DialogResult.OK;
            Close();
        }

        /// <summary>
        /// On click 'Close'.
        /// </summary>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            Close();
        }

        /// <summary>
        /// Check Can select item.
        /// </summary>
        private bool checkCanSelect(object no)
        {
            // The cap counts selections from both controls together, and a new selection is
            // allowed only while that total is below MaxCnt. With MaxCnt 3 and addresses 0, 201
            // and 202 selected, selecting 203 is cancelled. If MaxCnt is left at 0, every
            // selection is refused.
            return (uctSelNo0.GetSelected().Count()) + (uctSelNo.GetSelected().Count()) < MaxCnt;
        }        

        /// <summary>
        /// Get selected addresses.
        /// </summary>
        private List<int> getSelAdrs()
        {
            var adrs = new List<int>();

            // The result lists address 0 first, then the other addresses.
            adrs.AddRange(uctSelNo0.GetSelected());
            adrs.AddRange(uctSelNo.GetSelected());

            return adrs;
        }
    }
}
