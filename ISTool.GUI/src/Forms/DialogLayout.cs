using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// コードで組み立てるダイアログの配置補助
    /// </summary>
    internal static class DialogLayout
    {
        /// <summary>ダイアログの枠設定と OK/キャンセルボタン (下端) を追加</summary>
        public static Button[] Setup(Form dlg, string title, int width, int height)
        {
            dlg.Text = title;
            dlg.FormBorderStyle = FormBorderStyle.FixedDialog;
            dlg.MaximizeBox = dlg.MinimizeBox = false;
            dlg.ShowInTaskbar = false;
            dlg.StartPosition = FormStartPosition.CenterParent;
            dlg.ClientSize = new Size(width, height + 40);
            var ok = new Button { Text = "OK", Location = new Point(width - 180, height + 8), Size = new Size(80, 26), DialogResult = DialogResult.OK };
            var cancel = new Button { Text = "Cancel", Location = new Point(width - 92, height + 8), Size = new Size(80, 26), DialogResult = DialogResult.Cancel };
            dlg.Controls.Add(ok);
            dlg.Controls.Add(cancel);
            dlg.AcceptButton = ok;
            dlg.CancelButton = cancel;
            return new[] { ok, cancel };
        }

        /// <summary>ラジオボタンのグループを追加</summary>
        public static RadioButton[] Radios(Control parent, string title, int x, int y, int width, params string[] texts)
        {
            var grp = new GroupBox { Text = title, Location = new Point(x, y), Size = new Size(width, 24 + texts.Length * 24) };
            var rdos = texts.Select((t, i) => new RadioButton { Text = t, Location = new Point(10, 18 + i * 24), AutoSize = true }).ToArray();
            grp.Controls.AddRange(rdos);
            parent.Controls.Add(grp);
            return rdos;
        }

        public static Label Label(Control parent, string text, int x, int y, int width = 0)
        {
            var lbl = new Label { Text = text, Location = new Point(x, y), AutoSize = width == 0 };
            if (width > 0) lbl.Size = new Size(width, 20);
            parent.Controls.Add(lbl);
            return lbl;
        }

        public static int Checked(RadioButton[] rdos)
        {
            return System.Array.FindIndex(rdos, r => r.Checked);
        }
    }
}
