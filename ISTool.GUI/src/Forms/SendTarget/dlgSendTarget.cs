/*
 * Lists the send targets for the changed controllers: the constructor builds SendTargetData from
 * the model and IDs and adds one uctSendTarget row per item to the flow panel. OK returns
 * DialogResult.OK without a prompt. Any other close raises OnCancelConfirm from FormClosing so
 * subscribers can stop it.
 */
using ISTool.GUI.Controller;
using ISTool.GUI.FormData;
using ISTool.GUI.Resources;
using ISTool.GUI.Utility;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.SendTarget
{
    public partial class dlgSendTarget : Form
    {
        private SendTargetData m_fdat;

        /// <summary>
        /// Starts with an empty handler so raising it needs no null check; a handler that sets
        /// Cancel keeps the dialog open.
        /// </summary>
        public event EventHandler<CancelEventArgs> OnCancelConfirm = delegate { };


        #region form override

        private bool m_confirmClose = true;

        #endregion


        public dlgSendTarget(ctlModel model, IEnumerable<CcID_form> changedCcID)
        {
            InitializeComponent();

            m_fdat = new SendTargetData(model, changedCcID);

            // 制御コントローラ一覧表示
            flowLayoutPanel.Controls.Clear();
            // The designer's placeholder row is cleared just above, so only one row per item
            // remains.
            foreach (SendTargetData.Item fdat in m_fdat.Items)
            {
                uctSendTarget uctSendTargetSelect = new uctSendTarget();

                flowLayoutPanel.Controls.Add(uctSendTargetSelect);

                uctSendTargetSelect.LoadFormdata(fdat);
            }
        }


        /// <summary>
        /// Clearing m_confirmClose first lets the FormClosing caused by setting DialogResult skip
        /// the confirmation.
        /// </summary>
        private void btnOk_Click(object sender, EventArgs e)
        {
            // キャンセル確認ダイヤログ表示を無視
            m_confirmClose = false;

            // ウィンドウを抜ける
            DialogResult = DialogResult.OK;
        }

        /// <summary>
        /// Left empty because the button's DialogResult of Cancel closes the dialog and FormClosing
        /// handles confirmation.
        /// </summary>
        private void btnCancel_Click(object sender, EventArgs e)
        {
        }

        private void dlgSendTargetSelect_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (m_confirmClose)
            {
                // キャンセル確認ダイヤログ表示

                // 各コントロールの更新処理があるため、デフォルトより早くイベントを発生し処理する
                CancelEventArgs args = new CancelEventArgs();

                OnCancelConfirm(this, args);

                e.Cancel = args.Cancel;

                DialogResult = DialogResult.Cancel;
            }
        }
    }
}
