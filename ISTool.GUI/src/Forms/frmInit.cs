/*
 * Startup choice window. The Create and Open buttons record the matching InitResult and close the
 * window. Any other way of closing leaves IsEndTool true, and the FormClosed handler turns that
 * into Abort. The caller reads InitResult after the window has closed.
 */
using ISTool.GUI.Resources;
using System;
using System.Drawing;
using System.Windows.Forms;

namespace ISTool.GUI.Forms
{
    public partial class frmInit : Form
    {
        // 初期画面のボタン押下時の結果格納用Enum
        public enum InitResultList
        {
            Create,
            Open,
            Abort
        }
        public InitResultList InitResult { get; set; }

        // 画面が終了される場合のの判定に使用
        private bool IsEndTool;

        /// <summary>コンストラクタ</summary>
        public frmInit()
        {
            this.InitializeComponent();
            //画面情報の設定
            this.Icon = ImageResource.Resources_Icon_Etc.ToolIcon;
            // Starts as true so that any close not caused by a button is treated as an abort.
            IsEndTool = true;
        }

        private void btnCreate_Click(object sender, EventArgs e)
        {
            // Cleared before Close because FormClosed runs during Close and would otherwise
            // overwrite the result with Abort.
            IsEndTool = false;
            this.InitResult = InitResultList.Create;
            this.Close();
        }

        private void btnOpen_Click(object sender, EventArgs e)
        {
            IsEndTool = false;
            this.InitResult = InitResultList.Open;
            this.Close();
        }

        private void frmInit_FormClosed(object sender, FormClosedEventArgs e)
        {
            // 画面が閉じられた場合(×ボタンで閉じられた場合等)→Abort
            if (IsEndTool)
            {
                // Reached only when neither button closed the window, for example through the
                // title bar close button.
                this.InitResult = InitResultList.Abort;
            }
        }
    }
}
