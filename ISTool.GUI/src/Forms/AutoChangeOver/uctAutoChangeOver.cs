using System;
using System.Windows.Forms;
using static ISTool.GUI.FormData.ChangeOverData;
using ISTool.GUI.Resources;

namespace ISTool.GUI.Forms.AutoChangeOver
{
    public partial class uctAutoChangeOver : UserControl
    {
        private ChangeOverInfo formData;
        private RadioButton[] rdoChangeMode;

        public uctAutoChangeOver(int no)
        {
            InitializeComponent();
            // Order must match ChangeModeList; UpdateDisplay indexes this array by (int)ChangeMode.
            rdoChangeMode = new RadioButton[] { rdoNothing, rdoAuto, rdoRepGroup };
            dispInit(no);
        }

        private void dispInit(int no)
        {
            lblSeqNo.Text = no.ToString();
            picOc.Image = (System.Drawing.Image)ImageResource.Resources_Icon_Unit.OC;
            lblOc.Text = "";
            // Only rdoNothing is safe here: formData is still null, and the rdoRepGroup branch of
            // the handler reads it.
            rdoNothing.Checked = true;
            cmbSelGroup.Items.Clear();
        }

        public void UpdateDisplay(ChangeOverInfo data)
        {
            formData = data;
            lblOc.Text = formData.DispOcString();

            var tmpTable = new System.Data.DataTable();
            tmpTable.Columns.Add("Value", typeof(int));
            tmpTable.Columns.Add("Text", typeof(string));

            foreach (int no in formData.GroupList)
            {
                tmpTable.Rows.Add(no, formData.GetGroupName(no));
            }
            cmbSelGroup.DataSource = tmpTable;
            cmbSelGroup.ValueMember = "Value";
            cmbSelGroup.DisplayMember = "Text";
            // Binding selects the first row; clear it so the mode buttons decide the selection.
            cmbSelGroup.SelectedIndex = -1;

            // コード経由でRadioButtonの状態を変更すると、イベント内の処理も連動する
            rdoChangeMode[(int)formData.ChangeMode].Checked = true;
            // GroupNoのデータを参照して、表示しているコンボボックスがあれば選択状態を更新する。
            if(rdoRepGroup.Checked && cmbSelGroup.Items.Count > 0)
            {
                // When rdoRepGroup was already checked, no CheckedChanged fires, so this restores
                // the selection cleared above; like the handler, a RepGroupNo that is not in the
                // list falls back to the first group.
                cmbSelGroup.SelectedValue = formData.RepGroupNo;
                if (cmbSelGroup.SelectedIndex < 0)
                {
                    cmbSelGroup.SelectedIndex = 0;
                }
            }
        }

        /// <summary>
        /// FormDataの内容をユーザーの選択状態に応じて更新する。
        /// </summary>
        public void UpdateFormdata()
        {
            if(rdoNothing.Checked)
            {
                formData.ChangeMode = ChangeOverInfo.ChangeModeList.Nothing;
            }
            else if(rdoAuto.Checked)
            {
                formData.ChangeMode = ChangeOverInfo.ChangeModeList.Auto;
            }
            else
            {
                formData.ChangeMode = ChangeOverInfo.ChangeModeList.RepGroup;
                // A group is selected whenever the list has one; with an empty list RepGroupNo is kept.
                if (cmbSelGroup.SelectedValue != null)
                {
                    formData.RepGroupNo = (int)cmbSelGroup.SelectedValue;
                }
            }
        }

        private void rdoChangeMode_CheckedChanged(object sender, EventArgs e)
        {
            RadioButton rbtnSender = (RadioButton)sender;
            // Done before the early return, so both the newly checked and the unchecked button
            // leave the tab order.
            rbtnSender.TabStop = false;

            // 無視
            if (!rbtnSender.Checked) { return; }

            if(rbtnSender == rdoNothing || rbtnSender == rdoAuto)
            {
                cmbSelGroup.SelectedIndex = -1;
                cmbSelGroup.Enabled = false;
            }
            else
            {
                cmbSelGroup.SelectedValue = formData.RepGroupNo;
                // A RepGroupNo that is not in the list falls back to the first group, if there is one.
                if (cmbSelGroup.SelectedIndex < 0 && cmbSelGroup.Items.Count > 0)
                {
                    cmbSelGroup.SelectedIndex = 0;
                }
                cmbSelGroup.Enabled = true;
            }
        }
    }
}
