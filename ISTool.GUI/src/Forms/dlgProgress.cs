using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// 処理中ダイアログ。UpdateProgress / WaitAndClose は作業スレッドから呼ばれ、WaitAndClose は ShowDialog より先に来ることがある。
    /// </summary>
    public class dlgProgress : Form
    {
        public event CancelEventHandler OnProgressCanceled;

        private readonly object sync = new object();
        private bool shown;
        private bool closeRequested;
        private int progress;
        private readonly Label lblMsg = new Label { AutoSize = false, Location = new Point(12, 12), Size = new Size(360, 36) };
        private readonly ProgressBar prgBar = new ProgressBar { Location = new Point(12, 52), Size = new Size(360, 20) };
        private readonly Button btnCancel = new Button { Location = new Point(272, 82), Size = new Size(100, 26) };

        public dlgProgress(string title, string msg) : this(title, msg, null) { }

        public dlgProgress(string title, string msg, string cancelCaption)
        {
            this.Text = title;
            this.lblMsg.Text = msg;
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.ControlBox = false;
            this.StartPosition = FormStartPosition.CenterParent;
            this.ShowInTaskbar = false;
            this.ClientSize = new Size(384, cancelCaption == null ? 84 : 118);
            this.Controls.Add(lblMsg);
            this.Controls.Add(prgBar);
            if (cancelCaption != null)
            {
                btnCancel.Text = cancelCaption;
                btnCancel.Click += btnCancel_Click;
                this.Controls.Add(btnCancel);
            }
        }

        public void UpdateProgress(int value)
        {
            lock (sync)
            {
                progress = Math.Max(0, Math.Min(100, value));
                if (!shown || closeRequested) return;
            }
            post(() => prgBar.Value = progress);
        }

        private void post(Action action)
        {
            try { BeginInvoke(action); }
            catch (InvalidOperationException) { }
        }

        /// <summary>
        /// 表示中なら閉じ、まだ表示前なら表示直後に閉じる
        /// </summary>
        public void WaitAndClose()
        {
            lock (sync)
            {
                if (closeRequested) return;
                closeRequested = true;
                if (!shown) return;
            }
            post(() => { this.DialogResult = DialogResult.OK; this.Close(); });
        }

        protected override void OnShown(EventArgs e)
        {
            base.OnShown(e);
            lock (sync)
            {
                shown = true;
                prgBar.Value = progress;
                if (!closeRequested) return;
            }
            this.DialogResult = DialogResult.OK;
            this.Close();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            var args = new CancelEventArgs();
            OnProgressCanceled?.Invoke(this, args);
            if (args.Cancel) return;
            lock (sync) { closeRequested = true; }
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }
    }
}
