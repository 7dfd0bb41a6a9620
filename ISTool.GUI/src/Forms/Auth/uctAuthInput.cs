/*
 * One dialog row bound to an AuthInputData. LoadFormdata copies the unit label, name, parent-info
 * choice, credentials and auth result into the controls. UpdateAuthData writes the checkbox and
 * text boxes back into the same AuthData object, so LoadFormdata must run first.
 */
using System;
using System.Windows.Forms;
using ISTool.GUI.Forms.Controls;
using ISTool.GUI.FormData;
using ISTool.GUI.Resources;

namespace ISTool.GUI.Forms.Auth
{
    public partial class uctAuthInput : UserControl
    {
        /// <summary>
        /// Keeps the designer text of the checkbox, read before LoadFormdata overwrites it, for use
        /// as the format that receives ParentCcNo.
        /// </summary>
        private readonly string CHECKBOX_LABEL_FORMAT;

        private AuthInputData m_fdatInput = null;

        public uctAuthInput()
        {
            InitializeComponent();
            CHECKBOX_LABEL_FORMAT = checkBox.Text;
        }

        public void LoadFormdata(AuthInputData fdatInput)
        {
            m_fdatInput = fdatInput;

            lblCcNo.Text = fdatInput.CcNoLabel;
            lblName.Text = fdatInput.CcName;

            if(fdatInput.ShowCheckbox_UseParentAuthInfo)
            {
                checkBox.Visible = true;
                checkBox.Text = string.Format(CHECKBOX_LABEL_FORMAT, fdatInput.ParentCcNo);
                // Setting Checked raises checkBox_CheckedChanged when the value changes, so true
                // hides both text boxes.
                checkBox.Checked = fdatInput.AuthData.UseParentInfo;
            }
            else
            {
                checkBox.Visible = false;
            }

            // With parent info in use, the stored credentials are not put into the boxes.
            if(!fdatInput.AuthData.UseParentInfo)
            {
                tbxUserID.Text = fdatInput.AuthData.UserID;
                tbxPassword.Text = fdatInput.AuthData.Password;
            }

            // An already authenticated row hides the whole input panel and shows only the success
            // label.
            if(fdatInput.AuthData.AuthResult == Controller.AuthInfo.Result.AuthOK)
            {
                pnlInputCtrls.Visible = false;
                lblAuthState.Visible = true;
                lblAuthState.Text = StringResource.Resources_Etc.Label_Auth_Success;
            }
            else
            {
                pnlInputCtrls.Visible = true;
                lblAuthState.Visible = false;
            }
        }

        public void UpdateAuthData()
        {
            // The checkbox counts only when shown. Choosing parent info stores empty credentials;
            // otherwise the typed text is stored and UseParentInfo is cleared.
            if(m_fdatInput.ShowCheckbox_UseParentAuthInfo && checkBox.Checked)
            {
                m_fdatInput.AuthData.UseParentInfo = true;
                m_fdatInput.AuthData.UserID = string.Empty;
                m_fdatInput.AuthData.Password = string.Empty;
            }
            else
            {
                m_fdatInput.AuthData.UseParentInfo = false;
                m_fdatInput.AuthData.UserID = tbxUserID.Text;
                m_fdatInput.AuthData.Password = tbxPassword.Text;
            }
        }

        private void checkBox_CheckedChanged(object sender, EventArgs e)
        {
            var cb = sender as CheckBox;
            if(cb != null)
            {
                tbxUserID.Visible = !cb.Checked;
                tbxPassword.Visible = !cb.Checked;
            }
        }
    }
}
