/*
 * A dialog for choosing one sub CC number (1 to 4) and, for it, a set of address numbers (1 to
 * 50). SelectAdrs keeps one address list per sub CC. The current address selection is written back
 * into SelectAdrs before switching to another sub CC and when OK is pressed. changeAeSubNoInfo
 * then loads the list for the sub CC now chosen. The caller must set SelectAdrs before showing the
 * dialog, because Load reads it.
 */
using ISTool.GUI.Forms.Controls;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.MeasureSetting
{
    public partial class dlgSelConnectIndoor : Form
    {
        /// <summary>
        /// MC側で指定したAeOp.のサブCCNo
        /// </summary>
        public int MCpSubCCNo { private get; set; }
        /// <summary>
        /// MC側で指定したAeOp.のADRNo
        /// </summary>
        public int MCpAdrNo { private get; set; }
        /// <summary>
        /// MC側で指定したAeOp.のCH番号
        /// </summary>
        public int MCpChNo { private get; set; }

        /// <summary>
        /// サブCCNo、ADRNoリスト(複数選択した場合の描画対策)
        /// </summary>
        public SortedDictionary<int, List<int>> SelectAdrs { get; set; }

        /// <summary>
        /// サブCCNoの選択有無
        /// </summary>
        public Func<int, bool> EnableCCChecker { set => uctSelectCC.SetEnableChecker(value); }
        /// <summary>
        /// ADRNo選択時に変更する必要のある場合に使用
        /// </summary>
        public Func<int, int, int, int, int, bool> EnableAdrChecker { private get; set; }

        public int SelectedAeSubNo
        {
            // First() throws if the sub CC control reports no selection.
            get => uctSelectCC.GetSelected().First();
            set => uctSelectCC.SetSelected(value);
        }

        private List<int> selectedAdrs { get=> uctSelectAdrs.GetSelected().ToList(); set => uctSelectAdrs.SetSelected(value); }

        public dlgSelConnectIndoor()
        {
            InitializeComponent();
            foreach (var item in uctSelectCC.SelectionItems)
            {
                item.Text = Utility.StringCreator.CreateSubCCDisplay(item.ID);
            }
            uctSelectCC.OnItemSelecting += uctSelectCC_OnItemSelecting;
        }
        /// <summary>
        /// The addresses are stored under the old sub CC before the number changes. In the other
        /// order they would be filed under the new one. For example, moving from 1 to 3 with 5 and
        /// 7 ticked stores SelectAdrs[1] = [5, 7], then loads SelectAdrs[3].
        /// </summary>
        private void uctSelectCC_OnItemSelecting(object sender, ItemSelectingEventArgs e)
        {
            SelectAdrs[SelectedAeSubNo] = selectedAdrs;
            SelectedAeSubNo = e.SelectedNo;
            changeAeSubNoInfo();
        }

        private void dlgSelConnectIndoor_Load(object sender, EventArgs e)
        {
            changeAeSubNoInfo();
            this.ActiveControl = btnOK;
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            SelectAdrs[SelectedAeSubNo] = selectedAdrs;
            this.DialogResult = DialogResult.OK;
            this.Close();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }

        private void changeAeSubNoInfo()
        {
            // The lambda reads SelectedAeSubNo each time it runs. It passes this with the MC-side
            // numbers to EnableAdrChecker.
            uctSelectAdrs.SetEnableChecker(no => EnableAdrChecker(MCpSubCCNo, MCpAdrNo, MCpChNo, SelectedAeSubNo, no));

            if(SelectAdrs.ContainsKey(SelectedAeSubNo))
            {
                selectedAdrs = SelectAdrs[SelectedAeSubNo];
            }
            else
            {
                // A sub CC with no saved entry starts with no addresses selected.
                selectedAdrs= new List<int>();
            }
        }
    }
}
