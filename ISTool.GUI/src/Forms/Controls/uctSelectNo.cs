using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.Controls
{
    /// <summary>
    /// 選択/解除前イベント引数 (Cancel で変更を取り消す)
    /// </summary>
    public class ItemSelectingEventArgs : CancelEventArgs
    {
        public int SelectedNo { get; private set; }

        public ItemSelectingEventArgs(int selectedNo)
        {
            this.SelectedNo = selectedNo;
        }
    }

    /// <summary>
    /// 番号選択コントロール (uctSelectionLabel の並び)
    /// </summary>
    public class uctSelectNo : UserControl
    {
        [Serializable]
        public class SelectionItem
        {
            public int ID { get; set; }
            public string Text { get; set; }
            public string Description { get; set; }

            public SelectionItem() { }

            public SelectionItem(int ID, string Text)
            {
                this.ID = ID;
                this.Text = Text;
            }
        }

        /// <summary>Toggle: 複数選択可, Exchange: 1つのみ</summary>
        public enum SelectionModes { Toggle, Exchange }

        /// <summary>Standard: 選択(緑), Frame: 枠(赤)</summary>
        public enum SelectionTypes { Standard, Frame }

        public event EventHandler<ItemSelectingEventArgs> OnItemSelecting;
        public event EventHandler<ItemSelectingEventArgs> OnItemDeselecting;

        private readonly FlowLayoutPanel pnl = new FlowLayoutPanel { Dock = DockStyle.Fill, AutoScroll = true };
        private readonly List<uctSelectionLabel> labels = new List<uctSelectionLabel>();
        private SelectionItem[] items = new SelectionItem[0];
        private Func<int, bool> enableChecker = no => true;
        private Size labelSize = new Size(31, 23);
        private SelectionTypes selectionType;

        public uctSelectNo()
        {
            this.Controls.Add(pnl);
        }

        public Size LabelSize
        {
            get { return labelSize; }
            set { labelSize = value; labels.ForEach(l => l.Size = value); }
        }

        private int noFrom, noTo;

        public int NoFrom
        {
            get { return noFrom; }
            set { noFrom = value; if (items.Length == 0) Initialize(items); }
        }

        public int NoTo
        {
            get { return noTo; }
            set { noTo = value; if (items.Length == 0) Initialize(items); }
        }

        public SelectionModes SelectionMode { get; set; }

        public SelectionTypes SelectionType
        {
            get { return selectionType; }
            set { selectionType = value; labels.ForEach(l => l.ChangeFramedOnClick = value == SelectionTypes.Frame); }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public SelectionItem[] SelectionItems
        {
            get { return items; }
            set { Initialize(value); }
        }

        public void Initialize(SelectionItem[] selectionItems)
        {
            items = selectionItems ?? new SelectionItem[0];
            pnl.SuspendLayout();
            pnl.Controls.Clear();
            labels.ForEach(l => l.Dispose());
            labels.Clear();
            var list = items.Length > 0 ? items
                : Enumerable.Range(NoFrom, Math.Max(0, NoTo - NoFrom + 1)).Select(n => new SelectionItem(n, n.ToString())).ToArray();
            foreach (var item in list)
            {
                var lbl = new uctSelectionLabel(item.ID) { Text = item.Text, Size = labelSize, ChangeFramedOnClick = selectionType == SelectionTypes.Frame };
                if (!string.IsNullOrEmpty(item.Description)) lbl.TooltipText = item.Description;
                lbl.CheckCanSelect = canSelect;
                lbl.CheckCanDeselect = canDeselect;
                labels.Add(lbl);
            }
            pnl.Controls.AddRange(labels.ToArray());
            pnl.ResumeLayout();
            updateLabelProperties();
        }

        private bool isOn(uctSelectionLabel l)
        {
            return selectionType == SelectionTypes.Frame ? l.Framed : l.Selected;
        }

        private bool canSelect(int no)
        {
            var e = new ItemSelectingEventArgs(no);
            OnItemSelecting?.Invoke(this, e);
            if (e.Cancel) return false;
            if (SelectionMode == SelectionModes.Exchange)
            {
                foreach (var l in labels.Where(l => l.Item != no && isOn(l)))
                {
                    if (selectionType == SelectionTypes.Frame) l.Framed = false; else l.Selected = false;
                }
            }
            return true;
        }

        private bool canDeselect(int no)
        {
            if (SelectionMode == SelectionModes.Exchange) return false;
            var e = new ItemSelectingEventArgs(no);
            OnItemDeselecting?.Invoke(this, e);
            return !e.Cancel;
        }

        public IEnumerable<int> GetSelected()
        {
            return labels.Where(l => l.Selected).Select(l => l.Item).ToList();
        }

        public void SetSelected(int? no)
        {
            SetSelected(no.HasValue ? new[] { no.Value } : new int[0]);
        }

        public void SetSelected(IEnumerable<int> nos)
        {
            var set = new HashSet<int>(nos ?? new int[0]);
            labels.ForEach(l => l.Selected = set.Contains(l.Item));
        }

        public IEnumerable<int> GetFramed()
        {
            return labels.Where(l => l.Framed).Select(l => l.Item).ToList();
        }

        public void SetFramed(int? no)
        {
            labels.ForEach(l => l.Framed = no.HasValue && l.Item == no.Value);
        }

        public void SetEnableChecker(Func<int, bool> checker)
        {
            enableChecker = checker ?? (no => true);
            updateLabelProperties();
        }

        public void SetTooltipText(int no, string text)
        {
            foreach (var l in labels.Where(l => l.Item == no)) l.TooltipText = text;
        }

        public void AllSelect()
        {
            labels.ForEach(l => l.Selected = l.Selected || l.Enabled);
        }

        public void AllCancel()
        {
            SetSelected((int?)null);
        }

        /// <summary>
        /// 有効判定を各ラベルに反映
        /// </summary>
        public void updateLabelProperties()
        {
            labels.ForEach(l => l.Enabled = enableChecker(l.Item));
        }
    }
}
