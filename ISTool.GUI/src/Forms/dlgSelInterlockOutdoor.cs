using CcModel;
using ISTool.GUI.Forms.Controls;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// 連動制御の出力先室外機の選択ダイアログ (CC毎)
    /// </summary>
    public class dlgSelInterlockOutdoor : Form
    {
        private readonly uctSelectNo uctSelAe200 = new uctSelectNo { Location = new Point(10, 10), Size = new Size(120, 30), LabelSize = new Size(110, 23), SelectionMode = uctSelectNo.SelectionModes.Exchange };
        private readonly uctSelectNo uctSelAeSubNo = new uctSelectNo { Location = new Point(140, 10), Size = new Size(420, 60), LabelSize = new Size(90, 23), SelectionMode = uctSelectNo.SelectionModes.Exchange };
        private readonly uctSelectNo uctSelNo = new uctSelectNo { Location = new Point(10, 76), Size = new Size(550, 200), LabelSize = new Size(31, 23) };

        public Dictionary<int, List<int>> SelAdrsList;

        public Func<int, bool> EnableAeSubNoChecker
        {
            set
            {
                uctSelAeSubNo.SetEnableChecker(value);
                uctSelAe200.SetEnableChecker(value);
            }
        }

        public Func<int, int, bool> EnableAddressChecker { set => uctSelNo.SetEnableChecker(adr => value(SelectedAeSubNo, adr)); }

        public int SelectedAeSubNo
        {
            get => uctSelAeSubNo.GetSelected().Concat(uctSelAe200.GetSelected()).First();
            set
            {
                uctSelAeSubNo.SetSelected(value);
                uctSelAe200.SetSelected(value);
            }
        }

        public dlgSelInterlockOutdoor()
        {
            DialogLayout.Setup(this, "Outdoor unit", 570, 280).First().Click += (s, e) => save();
            Controls.AddRange(new Control[] { uctSelAe200, uctSelAeSubNo, uctSelNo });
            uctSelNo.Initialize(OutdoorUnit.Addresses.Select(a => new uctSelectNo.SelectionItem(a, a.ToString())).ToArray());
            uctSelAe200.Initialize(new[] { new uctSelectNo.SelectionItem(0, GUI.Utility.StringCreator.CreateMainCCDisplay()) });
            uctSelAeSubNo.OnItemSelecting += uctSelAeSubNo_OnItemSelecting;
            uctSelAe200.OnItemSelecting += uctSelAeSubNo_OnItemSelecting;
            Load += (s, e) => { show(); ActiveControl = AcceptButton as Control; };
        }

        public void InitializeAeSubnoSelector(bool showAE, IEnumerable<int> showSubCCs)
        {
            uctSelAe200.Visible = showAE && showSubCCs.Contains(0);
            uctSelAeSubNo.Initialize(showSubCCs.Where(c => c != 0).Select(n => new uctSelectNo.SelectionItem(n, GUI.Utility.StringCreator.CreateSubCCDisplay(n))).ToArray());
            uctSelAeSubNo.Visible = showAE;
        }

        private void show()
        {
            List<int> adrs;
            uctSelNo.SetSelected(SelAdrsList.TryGetValue(SelectedAeSubNo, out adrs) ? adrs : new List<int>());
            uctSelNo.updateLabelProperties();
        }

        private void save()
        {
            SelAdrsList[SelectedAeSubNo] = uctSelNo.GetSelected().ToList();
        }

        private void uctSelAeSubNo_OnItemSelecting(object sender, ItemSelectingEventArgs e)
        {
            save();
            SelectedAeSubNo = e.SelectedNo;
            show();
        }
    }
}
