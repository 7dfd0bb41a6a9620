/*
 * Lets the user choose a unit through three linked combo boxes (category, then type, then model)
 * plus a 50/60 Hz choice, and on OK copies that model's capacity figures into the public output
 * fields. A change of category refilters the type list, and a change of type refilters the model
 * list; if the type filter returns null, the model list is filtered straight from the category.
 * The last confirmed choices live in private fields and are restored on every Load, so a reused
 * instance reopens where it was left. In bulk mode an extra panel of numbered indoor units is
 * shown, and the checked numbers are returned in SelAdrs.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using ISTool.GUI.Data;
using static ISTool.GUI.Data.KisyuAttribute;
using static ISTool.GUI.Data.KisyuData;
using static ISTool.GUI.Data.KisyuModel;
using ISTool.GUI.Resources.StringResource;

namespace ISTool.GUI.Forms
{
    public partial class dlgSelModel : Form
    {
        #region メソッド・イベントハンドラ

        public dlgSelModel()
        {
            this.InitializeComponent();

            this.setupSyubetuCmbBox();

            if (KisyuModelDataTable.Rows.Count == 0)
            {
                this.cmbKatashiki.DataSource = null;
                this.cmbKatashiki.Items.Clear();
            }

            if (KisyuDataTable.Rows.Count == 0)
            {
                this.cmbKatamei.DataSource = null;
                this.cmbKatamei.Items.Clear();
            }

            // This is the full designed height with the indoor panel included; Load subtracts the
            // panel height from it when the panel is hidden, so it must be read before any resize.
            this.formHeight = this.Height;
        }

        private void dlgSelModel_Load(object sender, EventArgs e)
        {
            // The outputs are zeroed on every show, so a cancelled or empty OK leaves 0 rather
            // than an earlier result.
            SelectedCool = 0;
            SelectedFan = 0;
            SelectedStandby = 0;

            this.cmbSyubetsu.SelectedItem = null;
            this.cmbKatashiki.SelectedItem = null;
            this.cmbKatamei.SelectedItem = null;

            // The order matters: setting a category fires SelectedIndexChanged, which refilters
            // types and then models, so each later restore finds its list already filtered by its
            // parent.
            if (this.selLastSyubetsu != -1)
            {
                this.cmbSyubetsu.SelectedValue = this.selLastSyubetsu;
            }
            else if (this.cmbSyubetsu.Items.Count > 0)
            {
                this.cmbSyubetsu.SelectedIndex = 0;
            }

            // The KEY columns hold Int64, and Mono matches SelectedValue by Equals, so the saved keys go back as Int64.
            if (this.selLastKatashiki != -1)
            {
                this.cmbKatashiki.SelectedValue = (Int64)this.selLastKatashiki;
            }
            else if (this.cmbKatashiki.Items.Count > 0)
            {
                this.cmbKatashiki.SelectedIndex = 0;
            }

            if (this.selLastKatamei != -1)
            {
                this.cmbKatamei.SelectedValue = (Int64)this.selLastKatamei;
            }
            else if (this.cmbKatamei.Items.Count > 0)
            {
                this.cmbKatamei.SelectedIndex = 0;
            }

            if (this.selLast50Hz)
            {
                this.rbt50Hz.Checked = true;
            }
            else
            {
                this.rbt60Hz.Checked = true;
            }

            if (IsBulkReference)
            {
                pnluctIndoor.Visible = true;
                this.Height = formHeight;
                // The indoor number grid is given a null selection each time bulk mode is shown.
                this.uctSelNo_Indoor.SetSelected((int?)null);
            }
            else
            {
                pnluctIndoor.Visible = false;
                // The dialog is shortened by the hidden panel's height; for example, a 400-pixel
                // form with a 150-pixel panel becomes 250.
                this.Height = formHeight - pnluctIndoor.Height;
            }

            Visible = true;
            SelectNextControl(this, true, true, true, true);
        }

        private void cmbSyubetsu_SelectedIndexChanged(object sender, EventArgs e)
        {
            this.filterItemsForKatashiki();
        }

        private void cmbKatashiki_SelectedIndexChanged(object sender, EventArgs e)
        {
            this.filterItemsForKatamei();
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            // OK with no model chosen closes as Cancel, and the outputs keep the zeros set in
            // Load.
            if (this.cmbKatamei.SelectedIndex == -1) { this.DialogResult = DialogResult.Cancel; return; }

            KisyuDataCapacity cap = GetCapacity(Convert.ToInt32(this.cmbKatamei.SelectedValue));
            {
                this.SelectedCool = cap.Cool;
                if (this.rbt50Hz.Checked){
                  this.SelectedFan = cap.Fan50;
                }
                else {
                  this.SelectedFan = cap.Fan60;
                }
                this.SelectedStandby = cap.Standby;
                this.SelectedModelName = cap.ModelName;

                // The selections are remembered only here, so Cancel keeps the previous restore
                // point.
                this.selLastSyubetsu = Convert.ToInt32(this.cmbSyubetsu.SelectedValue);
                this.selLastKatashiki = Convert.ToInt32(this.cmbKatashiki.SelectedValue);
                this.selLastKatamei = Convert.ToInt32(this.cmbKatamei.SelectedValue);
                this.selLast50Hz = this.rbt50Hz.Checked;

                if (IsBulkReference)
                {
                    // SelAdrs is only assigned in bulk mode; otherwise it keeps any earlier value,
                    // which is null on a fresh instance.
                    SelAdrs = new List<int>();
                    SelAdrs.AddRange(uctSelNo_Indoor.GetSelected());
                }

                this.DialogResult = DialogResult.OK;
            }
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
        }

        /// <summary>
        /// 機種属性分類コンボボックス用のDataSourceを作成する
        /// </summary>
        private void setupSyubetuCmbBox()
        {
            // With no attribute rows, dtSyubetsu stays null and the category combo is left
            // unbound.
            if (AttributeDataTable.Rows.Count == 0) { return; }

            this.dtSyubetsu = new DataTable();
            this.dtSyubetsu.Columns.Add(colSyubetsu.ATTRIBUTE, typeof(int));
            this.dtSyubetsu.Columns.Add(colSyubetsu.NAME, typeof(string));

            List<Code> Attributes = new List<Code>();
            foreach (DataRow dr in AttributeDataTable.Rows)
            {
                // The first column of each attribute row is read as a Code.
                Attributes.Add((Code)dr[0]);
            }

            Action<Code, string> addSyubetsu = (attr, name) =>
            {
                DataRow dr = this.dtSyubetsu.NewRow();
                this.dtSyubetsu.Rows.Add(dr);
                dr[colSyubetsu.ATTRIBUTE] = attr;
                dr[colSyubetsu.NAME] = name;
            };

            // Entries appear in this fixed order whatever the table order is, with at most one per
            // category; BU or WH both produce the single BU entry.
            if (Attributes.Contains(Code.IC)) { addSyubetsu(Code.IC, Resources_Etc.Model_IC); }
            if (Attributes.Contains(Code.AIC)) { addSyubetsu(Code.AIC, Resources_Etc.Model_AIC); }
            if (Attributes.Contains(Code.BU) || Attributes.Contains(Code.WH)) { addSyubetsu(Code.BU, Resources_Etc.Model_BU); }
            if (Attributes.Contains(Code.LC)) { addSyubetsu(Code.LC, Resources_Etc.Model_LC); }
            if (Attributes.Contains(Code.FU)) { addSyubetsu(Code.FU, Resources_Etc.Model_FU); }

            // If none of these five codes is present, the combo is left unbound.
            if (this.dtSyubetsu.Rows.Count == 0) { return; }

            // ValueMember and DisplayMember are set before DataSource so that the binding uses
            // them from the start.
            this.cmbSyubetsu.ValueMember = colSyubetsu.ATTRIBUTE;
            this.cmbSyubetsu.DisplayMember = colSyubetsu.NAME;
            this.cmbSyubetsu.DataSource = this.dtSyubetsu;
        }

        private void filterItemsForKatashiki()
        {
            // 機種
            //----------------------------

            this.cmbKatashiki.ValueMember = "KEY";
            this.cmbKatashiki.DisplayMember = "MODEL_TYPE_NAME";

            this.cmbKatashiki.DataSource = KisyuModel.Filter(getSelAttributeList());

            // When no type list is produced, the models are refiltered first; with no type value,
            // filterItemsForKatamei uses the category. Only then is the type combo emptied.
            if (this.cmbKatashiki.DataSource == null)
            {
                this.filterItemsForKatamei();
                this.clearComboBox(this.cmbKatashiki);
            }
        }

        private void filterItemsForKatamei()
        {
            if (KisyuDataTable.Rows.Count > 0)
            {
                this.cmbKatamei.ValueMember = "KEY";
                this.cmbKatamei.DisplayMember = "NAME";

                // A selected type takes precedence over the category as the model filter.
                if (this.cmbKatashiki.SelectedValue != null)
                {
                    this.cmbKatamei.DataSource = KisyuData.FilterModelKeyNo(Convert.ToInt32(this.cmbKatashiki.SelectedValue));
                }
                else
                {
                    if (this.cmbSyubetsu.SelectedValue != null)
                    {
                        this.cmbKatamei.DataSource = KisyuData.Filter(getSelAttributeList());
                    }
                }

                if (this.cmbKatamei.DataSource == null)
                {
                    this.clearComboBox(this.cmbKatamei);
                }
            }
        }

        private List<int> getSelAttributeList()
        {
            List<int> sel = new List<int>();

            // Category 19 expands to the list {19, 20}, and any other value gives a one-item list,
            // e.g. 5 gives {5}. With no selection, Convert.ToInt32(null) is 0, so the result is
            // {0}.
            if (Convert.ToInt32(this.cmbSyubetsu.SelectedValue) == 19)
            {
                sel.Add(19);
                sel.Add(20);
            }
            else
            {
                sel.Add(Convert.ToInt32(this.cmbSyubetsu.SelectedValue));
            }

            return sel;
        }

        private void clearComboBox(ComboBox cbx)
        {
            // The Items collection can only be edited while the combo is unbound, so this runs
            // only then. Adding a placeholder object and clearing it leaves the combo empty.
            if (cbx.DataSource == null)
            {
                cbx.Items.Add(new Object());
                cbx.Items.Clear();
            }
        }

        private void btnAllSelect_Click(object sender, EventArgs e)
        {
            // Selection of every number is handled inside the indoor grid control.
            uctSelNo_Indoor.AllSelect();
        }

        private void btnAllCancel_Click(object sender, EventArgs e)
        {
            uctSelNo_Indoor.AllCancel();
        }
        #endregion
    }
}
