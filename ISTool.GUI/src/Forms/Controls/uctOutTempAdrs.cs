/*
 * Provides a drop-down list of address/channel entries, each shown through a formatted resource
 * string. ClearItem resets the list to one empty entry at index 0, SetItem appends entries, and
 * SelectedUnit selects by address and channel or falls back to the empty entry. ClearItem runs
 * before SetItem so the empty entry ends up at index 0.
 */
using ISTool.GUI.Resources.StringResource;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.Controls
{
    /// <summary>
    /// 外気温センサーアドレス
    /// </summary>
    public class OutTempComboBoxData
    {
        public int Address { get; set; }
        public int ChNo { get; set; }
        public string Name {get; set;}
        public string DispData { get; set; }

        public OutTempComboBoxData(int adrs, int no, string name)
        {
            this.Address = adrs;
            this.ChNo = no;
            this.Name = name;
            // The display text is built once here; changing the properties later does not update
            // it.
            this.DispData = string.Format(Resources_Etc.OutTempUnit_Address, adrs, no, name);
        }

        /// <summary>
        /// ComboBox shows each item through ToString, so this returns the prebuilt text.
        /// </summary>
        public override string ToString()
        {
            return this.DispData;
        }
    }


    /// <summary>
    /// 外気温センサーアドレス
    /// </summary>
    public class uctOutTempAdrs : ComboBox
    {
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public uctOutTempAdrs()
        {
            this.InitializeComponent();
            // DropDownList limits the user to the listed entries.
            this.DropDownStyle = ComboBoxStyle.DropDownList;
        }

        public void ClearItem()
        {
            this.Items.Clear();
            // The empty string at index 0 stands for "no selection"; SelectedUnit chooses it when
            // either value is null.
            this.Items.Add("");
        }

        public void SetItem(int adrs, int chNo, string name)
        {
            var item = new OutTempComboBoxData(adrs, chNo, name);
            this.Items.Add(item);
        }

        public void SelectedUnit(int? adrs, int? chNo)
        {
            if ((!adrs.HasValue) || (!chNo.HasValue))
            {
                this.SelectedIndex = 0;
            }
            else
            {
                // OfType skips the empty string entry. If nothing matches, Find returns null and
                // setting SelectedItem to null clears the selection.
                var items = this.Items.OfType<OutTempComboBoxData>().ToList();
                this.SelectedItem = items.Find(c => ((c.Address == adrs) && (c.ChNo == chNo)));
            }
        }

        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナーで生成されたコード

        private void InitializeComponent()
        {
            this.SuspendLayout();
            // 
            // uctOutTempAdrs
            // 
            this.AutoSize = true;
            this.Margin = new System.Windows.Forms.Padding(0);
            this.Name = "uctOutTempAdrs";
            this.Size = new System.Drawing.Size(0, 0);
            this.ResumeLayout(false);
        }

        #endregion
    }
}
