/*
 * Lets the user pick a sub number in uctSelectCC and a set of addresses for it in uctSelectAdrs,
 * keeping each sub number's address list in SelectAdrs. Switching the sub number first saves the
 * shown addresses under the old key, then loads the new key's list. Every selection change
 * recomputes SelSubNo and SelAdrNo and reinstalls the address enable checker, so enabled addresses
 * depend on the choices across all sub numbers. The caller must set SelectAdrs, SelectedAeSubNo
 * and EnableAdrChecker before the Load event.
 */
using ISTool.GUI.Forms.Controls;
using ISTool.GUI.Utility;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.MeasureSetting
{
    /// <summary>
    /// 空気調和機 単体接続台数選択ダイアログ
    /// </summary>
    public partial class dlgSelConnectOutdoor : Form
    {
        /// <summary>
        /// Lowest sub number holding a non-empty selection and the first address of its list, or
        /// null when no list has addresses; recomputed by changeSelectedUnitAddress and passed to
        /// EnableAdrChecker.
        /// </summary>
        int? SelSubNo;
        int? SelAdrNo;

        public int MCpSubCCNo { private get; set; }
        public int MCpAdrNo { private get; set; }
        public int MCpChNo { private get; set; }

        /// <summary>
        /// Maps a sub number to its selected addresses; it must be non-null before Load, and it is
        /// written back when the sub number changes and on OK.
        /// </summary>
        public SortedDictionary<int, List<int>> SelectAdrs { get; set; }

        public Func<int, bool> EnableCCChecker
        {
            set
            {
                this.uctSelectCC.SetEnableChecker(value);
            }
        }

        public Func<int, int, int, int, int, int?, int?, bool> EnableAdrChecker { private get;set;}



        /// <summary>
        /// The getter uses First(), so it throws unless a sub number is already selected in
        /// uctSelectCC.
        /// </summary>
        public int SelectedAeSubNo
        {
            get
            {
                return this.uctSelectCC.GetSelected().First();
            }
            set
            {
                this.uctSelectCC.SetSelected(value);
            }
        }

        private List<int> selectedAdrs
        {
            get
            {
                return new List<int>(this.uctSelectAdrs.GetSelected());
            }
            set
            {
                this.uctSelectAdrs.SetSelected(value);
            }
        }


        /// <summary>
        /// コンストラクタ
        /// </summary>
        public dlgSelConnectOutdoor()
        {
            InitializeComponent();

            foreach (uctSelectNo.SelectionItem selItem in uctSelectCC.SelectionItems)
            {
                selItem.Text = StringCreator.CreateSubCCDisplay(selItem.ID);
            }

            uctSelectCC.OnItemSelecting += uctSelectCC_OnItemSelecting;
        }


        /// <summary>
        /// エアコン系統番号選択
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void uctSelectCC_OnItemSelecting(object sender, Controls.ItemSelectingEventArgs e)
        {
            // Saved before SelectedAeSubNo changes; otherwise the current addresses would be
            // stored under the new sub number.
            this.SelectAdrs[this.SelectedAeSubNo] = selectedAdrs;

            this.SelectedAeSubNo = e.SelectedNo;

            changeAeSubNoInfo();
        }

        #region Event
        private void dlgSelConnectOutdoor_Load(object sender, EventArgs e)
        {
            this.SelSubNo = null;
            this.SelAdrNo = null;
            changeAeSubNoInfo();
            // Runs once at load so the address enable checker exists before the user's first
            // click.
            changeSelectedUnitAddress(this.selectedAdrs.ToList());
            ActiveControl = btnOK;
        }



        private void btnOK_Click(object sender, EventArgs e)
        {
            // Switching sub numbers is the only other place that saves the shown addresses, so the
            // current list is stored here before closing.
            this.SelectAdrs[this.SelectedAeSubNo] = selectedAdrs;

            DialogResult = DialogResult.OK;
            Close();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }
        #endregion Event


        /// <summary>
        /// A sub number with no key shows an empty selection.
        /// </summary>
        private void changeAeSubNoInfo()
        {
            if (this.SelectAdrs.ContainsKey(SelectedAeSubNo))
            {
                this.selectedAdrs = this.SelectAdrs[SelectedAeSubNo];
            }
            else
            {
                this.selectedAdrs = new List<int>();
            }
        }

        private void uctSelectAdrs_OnItemSelecting(object sender, Controls.ItemSelectingEventArgs e)
        {
            // Builds the list as it will be after the click, because the control has not added the
            // number yet.
            List<int> tmpAdrList = (this.uctSelectAdrs.GetSelected()).ToList<int>();
            tmpAdrList.Add(e.SelectedNo);
            tmpAdrList.Sort();

            changeSelectedUnitAddress(tmpAdrList);
        }

        private void uctSelectAdrs_OnItemDeselecting(object sender, Controls.ItemSelectingEventArgs e)
        {
            List<int> tmpAdrList = (this.uctSelectAdrs.GetSelected()).ToList<int>();
            tmpAdrList.Remove(e.SelectedNo);

            changeSelectedUnitAddress(tmpAdrList);
        }


        /// <summary>
        /// Picks the smallest sub number among the current one (if selNoList is non-empty) and
        /// every other key with a non-empty list, taking the first address of that list. Example:
        /// current sub 3 with [5, 7] and sub 1 with [9] gives SelSubNo 1 and SelAdrNo 9.
        /// </summary>
        private void changeSelectedUnitAddress(List<int> selNoList)
        {
            int? minSubNo = null;
            int? minAddress = null;

            if (selNoList.Count() > 0)
            {
                minSubNo = SelectedAeSubNo;
                minAddress = selNoList.First();
            }

            foreach (KeyValuePair<int, List<int>> subcc in this.SelectAdrs.Where((d) =>
            {
                if (d.Key == this.SelectedAeSubNo)
                {
                    return false;
                }
                if (d.Value.Count() == 0)
                {
                    return false;
                }
                return true;
            }))
            {
                if (minSubNo == null || minAddress == null)
                {
                    minSubNo = subcc.Key;
                    minAddress = subcc.Value.First();
                    continue;
                }

                if (subcc.Key >= minSubNo)
                {
                    continue;
                }

                minSubNo = subcc.Key;
                minAddress = subcc.Value.First();
            }

            this.SelSubNo = minSubNo;
            this.SelAdrNo = minAddress;

            // The closure reads fields when it runs, so the later values of the sub number and
            // SelSubNo are the ones passed.
            uctSelectAdrs.SetEnableChecker((int no) =>
            {
                return EnableAdrChecker(this.MCpSubCCNo, this.MCpAdrNo, this.MCpChNo, this.SelectedAeSubNo, no, this.SelSubNo, this.SelAdrNo);
            });
        }
    }
}
