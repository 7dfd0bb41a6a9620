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
    /// 室外機の機種名一括設定ダイアログ
    /// </summary>
    public class dlgSetModelName : Form
    {
        private readonly uctSelectNo uctSelNo = new uctSelectNo { Location = new Point(10, 10), Size = new Size(560, 200), LabelSize = new Size(31, 23) };
        private readonly FormatTextBox txtModelName = new FormatTextBox { Location = new Point(110, 220), Size = new Size(200, 20), InputFormat = "^[^<>&\"\']*$" };

        public Func<int, bool> EnableAdrsChecker { set { uctSelNo.SetEnableChecker(value); } }

        public List<int> SelAdrs { get { return uctSelNo.GetSelected().ToList(); } }

        public string InputModelName { get { return txtModelName.Text; } }

        public dlgSetModelName()
        {
            DialogLayout.Setup(this, "Model name", 580, 250);
            uctSelNo.Initialize(OutdoorUnit.Addresses.Select(a => new uctSelectNo.SelectionItem(a, a.ToString())).ToArray());
            Controls.Add(uctSelNo);
            DialogLayout.Label(this, "Model name", 10, 223);
            Controls.Add(txtModelName);
            Shown += (s, e) => { uctSelNo.SetSelected((int?)null); txtModelName.Text = ""; };
        }
    }
}
