/*
 * Shows one uctAuthInput row per input of an AuthenticationData built from the model and target
 * units, and UpdateAuthData writes the edited values back. OK clears m_confirmClose so the closing
 * check is skipped. Any other close, including the Cancel button, whose DialogResult closes the
 * form, raises OnCancelConfirm, and its handler can set Cancel to keep the dialog open.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;
using ISTool.GUI.Controller;
using ISTool.GUI.FormData;
using ISTool.GUI.Resources;

namespace ISTool.GUI.Forms.Auth
{
    public partial class dlgAuthPopup : Form
    {
        private FormData.AuthenticationData m_fdat = null;

        /// <summary>
        /// Starts with an empty handler so the closing handler can raise it without a null check.
        /// </summary>
        public event FormConfirmEventHandler OnCancelConfirm = (_, __) => { };

        private bool m_confirmClose = true;

        public dlgAuthPopup(ctlModel model, IEnumerable<CcID_form> targetCcs, bool isRetry)
        {
            InitializeComponent();

            m_fdat = new FormData.AuthenticationData(model, targetCcs);

            // ユニットの全リストがあるのでControlsクラスに展開する
            flowLayoutPanel.Controls.Clear();

            // Replaces the designer's sample row, cleared above; each row joins the panel before
            // its data is loaded.
            foreach (var input in m_fdat.FdatInputs)
            {
                var uc = new uctAuthInput();
                flowLayoutPanel.Controls.Add(uc);
                uc.LoadFormdata(input);
            }

            if (isRetry)
            {
                // lblMsgRetry only holds the retry wording: it is copied into lblMsg here and then
                // always hidden.
                lblMsg.Text = lblMsgRetry.Text;
            }
            lblMsgRetry.Visible = false;
        }
        public void UpdateAuthData()
        {
            foreach (var obj in flowLayoutPanel.Controls)
            {
                var ctl = obj as uctAuthInput;
                if(ctl != null)
                {
                    ctl.UpdateAuthData();
                }
            }
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            m_confirmClose = false;
            this.DialogResult = DialogResult.OK;
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            // ×ボタンで戻ってくるので、Cancelの時にOnCancelConfirmを呼ばないようにする
        }

        private void frmAuthPopup_FormClosing(object sender, FormClosingEventArgs e)
        {
            if(m_confirmClose)
            {
                CancelEventArgs cancelArgs = new CancelEventArgs();
                OnCancelConfirm(this, cancelArgs);
                e.Cancel = cancelArgs.Cancel;
                this.DialogResult = DialogResult.Cancel;
            }
        }
    }
}
