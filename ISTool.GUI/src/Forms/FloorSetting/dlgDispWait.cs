/*
 * Shows a borderless wait dialog that runs a caller-supplied action on a background thread and
 * closes itself when that action ends. The caller sets DispMsg, ProcAction and Arg before showing
 * the form. The Shown handler then starts a BackgroundWorker whose DoWork calls ProcAction(Arg),
 * and the worker's completion handler closes the form.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.FloorSetting
{
    public partial class dlgDispWait : Form
    {
        public string DispMsg
        {
            set { this.lblMsg.Text = value; }
        }

        /// <summary>
        /// The getter is private, so callers can only assign the action; it must be set before the
        /// form is shown, or DoWork fails on a null delegate.
        /// </summary>
        public Action<object[]> ProcAction { private get; set; }

        public object[] Arg { private get; set; }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public dlgDispWait()
        {
            InitializeComponent();
        }
        /// <summary>
        /// 表示時処理
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void dlgDispWait_Shown(object sender, EventArgs e)
        {
            // Pumps pending messages so the dialog and its message are painted before the work
            // begins.
            Application.DoEvents();
            BackgroundWorker bgwWait = new BackgroundWorker();
            bgwWait.RunWorkerCompleted += (sd, eh) => { this.OnCompleted(sd, eh); };

            bgwWait.DoWork += (o, ea) => { this.ProcAction(this.Arg); };
            // Started from the UI thread, so RunWorkerCompleted runs on it too and Close is called
            // there; completion fires even when the action throws, so the dialog still closes.
            bgwWait.RunWorkerAsync();
        }
        /// <summary>
        /// 終了時処理
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void OnCompleted(Object sender, RunWorkerCompletedEventArgs e)
        {
            this.Close();
        }
    }
}
