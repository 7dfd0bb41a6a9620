/*
 * A WinForms user control that edits one numbered unit: a top row with a checkbox, a kind list and
 * a text box, and four sub rows with a checkbox and a text box each. The constructor fills the
 * kind list and sets the starting layout. DispData then binds a shared CompositionData and loads
 * it. After that, the change handlers add or delete that data's entries as boxes are toggled, and
 * write the kind back when it changes. SetData, GetInputIPAdrs and IsCompData read the checked
 * rows back. Every data call is keyed by CcNo and a sub number, where 0 is the top row and 1 to 4
 * are the sub rows.
 */
using ISTool.GUI.Controller;
using ISTool.GUI.FormData;
using ISTool.GUI.Resources.StringResource;
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;

namespace ISTool.GUI.Forms
{
    public partial class uctComposition : UserControl
    {
        /// <summary>
        /// Shared data, assigned only by DispData, so DispData must run before SetData or any user
        /// toggle.
        /// </summary>
        private CompositionData formData;

        /// <summary>
        /// True while the constructor or DispData set control values in code. The handlers then
        /// skip the count check and make no add or delete calls, though the kind handler still
        /// writes the kind back.
        /// </summary>
        private bool isInit;
        /// <summary>
        /// Set while a handler reverts its own control, so the change event raised by that revert
        /// returns at once.
        /// </summary>
        private bool isCancel;
        /// <summary>
        /// Kind list index saved by updateHiCtrl after each accepted change. The kind handler
        /// restores it when CanChangeKind refuses the new kind.
        /// </summary>
        private int prevKind;

        /// <summary>
        /// Unit number given at construction. It is shown in the labels and is the first key of
        /// every CompositionData call.
        /// </summary>
        public int CcNo { get; set; }

        public uctComposition(int no)
        {
            this.InitializeComponent();
            // Mono makes a text box's window when its Visible changes; made before this control's window, a hidden one stays off screen
            this.CreateControl();

            this.CcNo = no;
            // Raised before DispInit so the handlers fired by its assignments never reach
            // dataAddDelete, which needs formData.
            this.isInit = true;
            this.isCancel = false;

            this.DispInit();
            this.isInit = false;
        }

        /// <summary>
        /// The row order of the table matters: DispData sets SelectedIndex from GetCCKind, and
        /// prevKind is an index, so an index of 0 to 3 maps to AE200, AE200_NotUse, AE200_Account
        /// and EW50 in turn.
        /// </summary>
        private void DispInit()
        {
            this.lblAE200No.Text = this.CcNo.ToString();

            var dt = new DataTable();
            dt.Columns.Add("Value", typeof(object)); // CCKindList values; object, as Mono turns an enum column into int
            dt.Columns.Add("Text", typeof(string));
            dt.Rows.Add(CCKindList.AE200, Resources_Etc.CC_Kind_Mnet_Enable);
            dt.Rows.Add(CCKindList.AE200_NotUse, Resources_Etc.CC_Kind_Mnet_Disable);
            dt.Rows.Add(CCKindList.AE200_Account, Resources_Etc.CC_Kind_Account);
            dt.Rows.Add(CCKindList.EW50, Resources_Etc.CC_Kind_Independent);

            this.cmbSelCls.DataSource = dt;
            this.cmbSelCls.ValueMember = "Value";
            this.cmbSelCls.DisplayMember = "Text";

            // Unit 1 starts with its top row checked, and every other unit starts unchecked.
            if (this.CcNo == 1)
            {
                this.chkAE200Add.Checked = true;
            }
            else
            {
                this.chkAE200Add.Checked = false;
            }

            // Sub-row labels read "<CcNo>-<n>", so a CcNo of 3 gives "3-1" through "3-4".
            this.lblAE50No1.Text = this.CcNo.ToString() + "-1";
            this.chkAE50Add1.Checked = false;

            this.lblAE50No2.Text = this.CcNo.ToString() + "-2";
            this.chkAE50Add2.Checked = false;

            this.lblAE50No3.Text = this.CcNo.ToString() + "-3";
            this.chkAE50Add3.Checked = false;

            this.lblAE50No4.Text = this.CcNo.ToString() + "-4";
            this.chkAE50Add4.Checked = false;

            this.updateHiCtrl();    // 親機の表示状態を更新
            this.updateLoCtrl();    // 子機の表示状態を更新

            // 親機は無条件で登録するので、選択不可とする
            if (this.CcNo == 1)
            {
                this.chkAE200Add.Enabled = false;
            }
        }

        /// <summary>
        /// The top row and kind are set first because their handlers run updateHiCtrl, which can
        /// clear the sub-row checkboxes. Setting the sub rows afterwards keeps their loaded state.
        /// </summary>
        public void DispData(CompositionData data)
        {
            this.formData = data;

            this.isInit = true;

            this.chkAE200Add.Checked = this.formData.IsExistData(this.CcNo, 0);
            this.cmbSelCls.SelectedIndex = this.formData.GetCCKind(this.CcNo, 0);
            this.txtAE200IP.Text = this.formData.GetIPAdrs(this.CcNo, 0);

            this.chkAE50Add1.Checked = this.formData.IsExistData(this.CcNo, 1);
            this.txtAE50IP1.Text = this.formData.GetIPAdrs(this.CcNo, 1);

            this.chkAE50Add2.Checked = this.formData.IsExistData(this.CcNo, 2);
            this.txtAE50IP2.Text = this.formData.GetIPAdrs(this.CcNo, 2);

            this.chkAE50Add3.Checked = this.formData.IsExistData(this.CcNo, 3);
            this.txtAE50IP3.Text = this.formData.GetIPAdrs(this.CcNo, 3);

            this.chkAE50Add4.Checked = this.formData.IsExistData(this.CcNo, 4);
            this.txtAE50IP4.Text = this.formData.GetIPAdrs(this.CcNo, 4);

            this.isInit = false;
        }

        /// <summary>
        /// Writes text back only for checked rows. Entries for unchecked rows are left as they are
        /// in formData.
        /// </summary>
        public void SetData()
        {
            if (this.chkAE200Add.Checked)
            {
                this.formData.SetIPAdrs(this.CcNo, 0, this.txtAE200IP.Text);
            }

            if (this.chkAE50Add1.Checked)
            {
                this.formData.SetIPAdrs(this.CcNo, 1, this.txtAE50IP1.Text);
            }

            if (this.chkAE50Add2.Checked)
            {
                this.formData.SetIPAdrs(this.CcNo, 2, this.txtAE50IP2.Text);
            }

            if (this.chkAE50Add3.Checked)
            {
                this.formData.SetIPAdrs(this.CcNo, 3, this.txtAE50IP3.Text);
            }

            if (this.chkAE50Add4.Checked)
            {
                this.formData.SetIPAdrs(this.CcNo, 4, this.txtAE50IP4.Text);
            }
        }

        /// <summary>
        /// Holds one entry per checked row. The top row is keyed with the one-argument CcID_form
        /// and the sub rows with the two-argument form. The result is empty when nothing is
        /// checked.
        /// </summary>
        public Dictionary<CcID_form, string> GetInputIPAdrs()
        {
            var dic = new Dictionary<CcID_form, string>();

            if (this.chkAE200Add.Checked)
            {
                dic.Add(new CcID_form(this.CcNo), this.txtAE200IP.Text);
            }

            if (this.chkAE50Add1.Checked)
            {
                dic.Add(new CcID_form(this.CcNo, 1), this.txtAE50IP1.Text);
            }

            if (this.chkAE50Add2.Checked)
            {
                dic.Add(new CcID_form(this.CcNo, 2), this.txtAE50IP2.Text);
            }

            if (this.chkAE50Add3.Checked)
            {
                dic.Add(new CcID_form(this.CcNo, 3), this.txtAE50IP3.Text);
            }

            if (this.chkAE50Add4.Checked)
            {
                dic.Add(new CcID_form(this.CcNo, 4), this.txtAE50IP4.Text);
            }

            return dic;
        }

        /// <summary>
        /// Returns false only when the top row is checked, its kind is AE200_NotUse or
        /// AE200_Account, and no sub row is checked. For example, AE200_Account with all four sub
        /// boxes clear gives false, and any other combination gives true.
        /// </summary>
        public bool IsCompData()
        {
            if (this.chkAE200Add.Checked)
            {
                if ( ((CCKindList)this.cmbSelCls.SelectedValue == CCKindList.AE200_NotUse) ||
                     ((CCKindList)this.cmbSelCls.SelectedValue == CCKindList.AE200_Account) )
                {
                    if (!this.chkAE50Add1.Checked &&
                        !this.chkAE50Add2.Checked &&
                        !this.chkAE50Add3.Checked &&
                        !this.chkAE50Add4.Checked)
                    {
                        return false;
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// Uses the same sub numbers as formData. Values other than 0 to 4 do nothing.
        /// </summary>
        public void SetFocusText(int subno)
        {
            switch (subno)
            {
                case 0: this.txtAE200IP.Focus(); break;
                case 1: this.txtAE50IP1.Focus(); break;
                case 2: this.txtAE50IP2.Focus(); break;
                case 3: this.txtAE50IP3.Focus(); break;
                case 4: this.txtAE50IP4.Focus(); break;
            }
        }

        /// <summary>
        /// When a check is refused by IsMaxCnt, the box is unchecked under isCancel, a warning is
        /// shown and nothing is added. When the box is unchecked, updateHiCtrl clears the sub boxes
        /// first, and their handler deletes their entries before this row's entry is deleted.
        /// </summary>
        private void chkAE200Add_CheckedChanged(object sender, EventArgs e)
        {
            if (this.isCancel)
            {
                return;
            }

            if (this.chkAE200Add.Checked)
            {
                if ((this.formData != null) && (!this.isInit))
                {
                    if (this.formData.IsMaxCnt())
                    {
                        this.isCancel = true;
                        this.chkAE200Add.Checked = false;
                        this.isCancel = false;

                        DisplayMessage.ShowWngMsg(Resources_Msg.Msg_Composition_Warn_NumOver_Error);
                        return;
                    }
                }
            }

            this.updateHiCtrl();

            if (!this.isInit)
            {
                this.dataAddDelete(this.CcNo, 0, this.chkAE200Add.Checked);
            }
        }

        /// <summary>
        /// On refusal the warning is shown and then prevKind is restored under isCancel, so no kind
        /// is written. Otherwise updateHiCtrl runs before SetCCKind. Switching to AE200 clears sub
        /// row 4, and switching to EW50 clears all four, with the sub-row handler deleting their
        /// entries.
        /// </summary>
        private void cmbSelCls_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (isCancel)
            {
                return;
            }

            if ((this.formData != null) && (!this.isInit))
            {
                if (!this.formData.CanChangeKind(this.CcNo, (CCKindList)this.cmbSelCls.SelectedValue))
                {
                    this.isCancel = true;
                    DisplayMessage.ShowWngMsg(Resources_Msg.Msg_Composition_Warn_NumOver_Error);
                    this.cmbSelCls.SelectedIndex = this.prevKind;
                    this.isCancel = false;

                    return;
                }
            }

            this.updateHiCtrl();

            if (this.formData != null)
            {
                this.formData.SetCCKind(this.CcNo, 0, (CCKindList)this.cmbSelCls.SelectedValue);
            }
        }

        /// <summary>
        /// Shared by the four sub-row checkboxes. The sender is matched to find sub number 1 to 4,
        /// and any other sender is ignored. The count check and the add or delete follow the same
        /// pattern as the top row.
        /// </summary>
        private void chkAE50Add_CheckedChanged(object sender, EventArgs e)
        {
            if (this.isCancel)
            {
                return;
            }

            var chk = (CheckBox)sender;

            int subno;
            if (chk.Equals(this.chkAE50Add1))
            {
                subno = 1;
            }
            else if (chk.Equals(this.chkAE50Add2))
            {
                subno = 2;
            }
            else if (chk.Equals(this.chkAE50Add3))
            {
                subno = 3;
            }
            else if (chk.Equals(this.chkAE50Add4))
            {
                subno = 4;
            }
            else
            {
                return;
            }

            if (chk.Checked)
            {
                if ((this.formData != null) && (!this.isInit))
                {
                    if (this.formData.IsMaxCnt())
                    {
                        this.isCancel = true;
                        chk.Checked = false;
                        this.isCancel = false;

                        DisplayMessage.ShowWngMsg(Resources_Msg.Msg_Composition_Warn_NumOver_Error);
                        return;
                    }
                }
            }

            this.updateLoCtrl();

            if (!this.isInit)
            {
                this.dataAddDelete(this.CcNo, subno, chk.Checked);
            }
        }

        /// <summary>
        /// Adds the entry when the box is checked and deletes it when the box is cleared. It
        /// assumes formData is set.
        /// </summary>
        private void dataAddDelete(int no, int subno, bool isAddData)
        {
            if (isAddData)
            {
                this.formData.AddCCList(no, subno);
            }
            else
            {
                this.formData.DelCCList(no, subno);
            }
        }

        /// <summary>
        /// Sub rows stay visible only while the top row is checked and its kind is not EW50, and
        /// row 4 shows only for kinds other than AE200. Otherwise the sub boxes are cleared, which
        /// fires their handler. prevKind is saved last so it holds the index just accepted.
        /// </summary>
        private void updateHiCtrl()
        {
            if (this.chkAE200Add.Checked && ((CCKindList)this.cmbSelCls.SelectedValue != CCKindList.EW50))
            {
                if (!this.cmbSelCls.Visible)
                {
                    this.cmbSelCls.Visible = true;
                }

                this.txtAE200IP.Visible = true;

                this.pnlLoCC1.Visible = true;
                this.pnlLoCC2.Visible = true;
                this.pnlLoCC3.Visible = true;

                if ((CCKindList)this.cmbSelCls.SelectedValue == CCKindList.AE200)
                {
                    // Row 4 is cleared before it is hidden so that no hidden row stays checked and
                    // gets counted by SetData, GetInputIPAdrs or IsCompData.
                    this.chkAE50Add4.Checked = false;
                    this.pnlLoCC4.Visible = false;
                }
                else
                {
                    this.pnlLoCC4.Visible = true;
                }

                this.pnlLoCCAll.Visible = true;
            }
            else
            {
                if (this.chkAE200Add.Checked)
                {
                    if (!this.cmbSelCls.Visible)
                    {
                        this.cmbSelCls.Visible = true;
                    }

                    this.txtAE200IP.Visible = true;
                }
                else
                {
                    this.cmbSelCls.Visible = false;
                    this.txtAE200IP.Visible = false;
                }

                this.chkAE50Add1.Checked = false;
                this.chkAE50Add2.Checked = false;
                this.chkAE50Add3.Checked = false;
                this.chkAE50Add4.Checked = false;

                this.pnlLoCCAll.Visible = false;
            }

            this.prevKind = this.cmbSelCls.SelectedIndex;
        }

        /// <summary>
        /// Each sub-row text box is visible only while its checkbox is checked. A hidden text box
        /// keeps its content.
        /// </summary>
        private void updateLoCtrl()
        {
            if (this.chkAE50Add1.Checked)
            {
                this.txtAE50IP1.Visible = true;
            }
            else
            {
                this.txtAE50IP1.Visible = false;
            }

            if (this.chkAE50Add2.Checked)
            {
                this.txtAE50IP2.Visible = true;
            }
            else
            {
                this.txtAE50IP2.Visible = false;
            }

            if (this.chkAE50Add3.Checked)
            {
                this.txtAE50IP3.Visible = true;
            }
            else
            {
                this.txtAE50IP3.Visible = false;
            }

            if (this.chkAE50Add4.Checked)
            {
                this.txtAE50IP4.Visible = true;
            }
            else
            {
                this.txtAE50IP4.Visible = false;
            }
        }
    }
}
