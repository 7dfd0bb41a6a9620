/*
 * Lets the user pick group numbers (1–50) separately for each sub number chosen in the sub-number
 * selectors, keeping one list per sub number in SelGroupList. The caller fills SelGroupList and
 * GroupNameList before the form loads. On load, and whenever the sub number changes, the stored
 * list and tooltip names for that sub number are put into the group selector. Switching sub
 * numbers or pressing OK writes the visible selection back under the current key.
 * EnableGroupChecker decides which group numbers are enabled, using a reference selection that
 * changeSelGroupNo recomputes when IsJudgeEOA is set.
 */
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

using ISTool.GUI.Forms.Controls;

namespace ISTool.GUI.Forms
{
    public partial class dlgSelInterLockGroup : Form
    {
        #region プロパティ

        /// <summary>
        /// 選択した値を返す （OKボタン押下時に取得した値を保持）
        /// </summary>
        public Dictionary<int, List<int>> SelGroupList;
        public Dictionary<int, Dictionary<int, string>> GroupNameList = null;
        /// <summary>
        /// Both sub-number selectors get the same enable rule.
        /// </summary>
        public System.Func<int, bool> EnableAeSubNoChecker
        {
            set
            {
                uctSelAeSubNo.SetEnableChecker(value);
                uctSelAe200.SetEnableChecker(value);
            }
        }
        public System.Func<int, int, int?, int?, bool> EnableGroupChecker { get; set; }
        public int SelectedAeSubNo
        {
            // Takes the first selected number from the sub selector, then from the ae200 selector,
            // whose only item is 0. First() throws if neither selector has a selection.
            get => uctSelAeSubNo.GetSelected().Concat(uctSelAe200.GetSelected()).First();
            set
            {
                uctSelAeSubNo.SetSelected(value);
                uctSelAe200.SetSelected(value);
            }
        }
        private List<int> selectedGroup
        {
            get => new List<int>(uctSelNo.GetSelected());
            set => uctSelNo.SetSelected(value);
        }
        private Dictionary<int, string> groupNameToolTip
        {
            set
            {
                var nameList = value;
                // Every number in the selector's range is set, and numbers without a name are
                // cleared to null so that names from the previous sub number do not remain.
                for (int i = uctSelNo.NoFrom; i <= uctSelNo.NoTo; i++)
                    if (nameList.ContainsKey(i))
                        uctSelNo.SetTooltipText(i, nameList[i]);
                    else
                        uctSelNo.SetTooltipText(i, null);
            }
        }
        #endregion




        public dlgSelInterLockGroup()
        {
            InitializeComponent();
            uctSelAeSubNo.OnItemSelecting += new System.EventHandler<ItemSelectingEventArgs>(this.uctSelAeSubNo_OnItemSelecting);
            uctSelAe200.OnItemSelecting += new System.EventHandler<ItemSelectingEventArgs>(this.uctSelAeSubNo_OnItemSelecting);
            uctSelNo.OnItemSelecting += new System.EventHandler<ItemSelectingEventArgs>(this.uctSelNo_OnItemSelecting);
            uctSelNo.OnItemDeselecting += new System.EventHandler<ItemSelectingEventArgs>(this.uctSelNo_OnItemDeselecting);

            var am = new List<uctSelectNo.SelectionItem>
            {
                new uctSelectNo.SelectionItem(0, Utility.StringCreator.CreateMainCCDisplay())
            };
            uctSelAe200.Initialize(am.ToArray());
        }

        public void InitializeAeSubnoSelector(bool showAE, IEnumerable<int> showSubCCs)
        {

            // The ae200 item is shown only when sub number 0 is requested; every other number
            // becomes an item of the sub selector.
            uctSelAe200.Visible = showAE && showSubCCs.Contains(0);

            var sub = new List<uctSelectNo.SelectionItem>();
            foreach (var subNo in showSubCCs.Where(c => c != 0))
            {
                sub.Add(new uctSelectNo.SelectionItem(subNo,Utility.StringCreator.CreateSubCCDisplay(subNo)));
            }
            uctSelAeSubNo.Initialize(sub.ToArray());
            uctSelAeSubNo.Visible = showAE;
        }

        private void dlgSelInterLockGroup_Load(object sender, System.EventArgs e)
        {
            // A temporary rule that disables every group; changeSelGroupNo below replaces it.
            uctSelNo.SetEnableChecker(no => false);
            changeAeSubNoInfo();
            changeSelGroupNo(selectedGroup.ToList());

            // OK ボタンをアクティブに
            this.ActiveControl = this.btnOK;
        }
        private void uctSelAeSubNo_OnItemSelecting(object sender, ItemSelectingEventArgs e)
        {
            // Saves the visible groups under the old sub number before switching; swapping these
            // two lines would store them under the new one.
            SelGroupList[SelectedAeSubNo] = selectedGroup;
            SelectedAeSubNo = e.SelectedNo;

            changeAeSubNoInfo();
        }

        private void uctSelNo_OnItemSelecting(object sender, ItemSelectingEventArgs e)
        {
            if (!IsJudgeEOA) return;

            // Builds the list as it will be with the new number; sorting puts the smallest first
            // for changeSelGroupNo.
            var selList = selectedGroup.ToList();
            selList.Add(e.SelectedNo);
            selList.Sort();

            changeSelGroupNo(selList);
        }

        private void uctSelNo_OnItemDeselecting(object sender, ItemSelectingEventArgs e)
        {
            if (!IsJudgeEOA) return;

            var selList = selectedGroup.ToList();
            selList.Remove(e.SelectedNo);

            changeSelGroupNo(selList);
        }

        /// <summary>
        /// Picks the reference pair from the current sub number (using selNoList) and every other
        /// sub number with a non-empty stored list. The smallest sub number wins, together with the
        /// first group in its list. Example: current sub number 2 with [5,7] and stored {1:[3],
        /// 3:[8]} gives (1,3). Without IsJudgeEOA both values stay null.
        /// </summary>
        private void changeSelGroupNo(List<int> selNoList)
        {
            int? selSubNo = null;
            int? selGrpNo = null;
            if (IsJudgeEOA)
            {
                if (selNoList.Count() > 0)
                {
                    selSubNo = SelectedAeSubNo;
                    selGrpNo = selNoList.First();
                }

                foreach (var kvp in SelGroupList.Where(d => d.Key != SelectedAeSubNo && d.Value.Count() > 0))
                {
                    if (!selSubNo.HasValue || !selGrpNo.HasValue)
                    {
                        selSubNo = kvp.Key;
                        selGrpNo = kvp.Value.First();
                    }
                    else
                    {
                        if (kvp.Key < selSubNo)
                        {
                            selSubNo = kvp.Key;
                            selGrpNo = kvp.Value.First();
                        }
                    }
                }
            }

            uctSelNo.SetEnableChecker(no => EnableGroupChecker(SelectedAeSubNo, no, selSubNo, selGrpNo));

        }

        private void changeAeSubNoInfo()
        {
            // A sub number with no stored entry starts with no groups selected.
            if (SelGroupList.ContainsKey(SelectedAeSubNo))
                selectedGroup = SelGroupList[SelectedAeSubNo];
            else
                selectedGroup = new List<int>();

            if (GroupNameList.ContainsKey(SelectedAeSubNo))
                groupNameToolTip = GroupNameList[SelectedAeSubNo];
            else
                groupNameToolTip = new Dictionary<int, string>();
        }
        private void btnOK_Click(object sender, System.EventArgs e)
        {
            // Stores the current selection; entries for other sub numbers were saved when the user
            // switched away from them.
            SelGroupList[SelectedAeSubNo] = selectedGroup;
            this.DialogResult = DialogResult.OK;
        }

        private void btnCancel_Click(object sender, System.EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
        }
        public bool IsJudgeEOA { private get; set; } = false;
    }
}
