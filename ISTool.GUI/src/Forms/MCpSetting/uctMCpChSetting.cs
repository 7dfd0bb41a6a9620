/*
 * Edits one channel's name, pulse value and pulse unit for an MCpChannelData handed in by
 * DispData. UpdateFormdata writes the three controls back into that same object, and CheckInput
 * tests the pulse value against a fixed range, warning and focusing the box when it fails.
 */
using ISTool.GUI.FormData;
using ISTool.GUI.Resources;
using System;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.MCpSetting
{
    public partial class uctMCpChSetting : UserControl
    {
        private MCpChannelData m_fdatCh;

        /// <summary>
        /// The range set in the constructor is inclusive: 0.01 and 100 pass, 0.005 and 100.01 fail.
        /// </summary>
        private decimal m_inputMin;
        private decimal m_inputMax;

        [Category("表示")]
        [Description("左端に表示するCh番号の文字列")]
        [Localizable(true)]
        public string ChannelLabel
        {
            get { return lblCh.Text; }
            set { lblCh.Text = value; }
        }

        public int ChNo { get; set; }

        public uctMCpChSetting()
        {
            InitializeComponent();

            m_inputMin = 0.01m;
            m_inputMax = 100m;

            initializeUnitCbx();

            lblCh.Text += ChNo.ToString();
        }

        /// <summary>
        /// Each row pairs a PulseUnitType with its display text, so SelectedValue takes and returns
        /// enum values directly.
        /// </summary>
        private void initializeUnitCbx()
        {
            DataTable dt = new DataTable();
            dt.Columns.Add("Value", typeof(object)); // PulseUnitType values; object, as Mono turns an enum column into int
            dt.Columns.Add("Text", typeof(string));
            dt.Rows.Add(new object[]
            {
                    PulseUnitType.kWh, StringResource.Resources_Etc.Unit_MCp_kWh
            });
            dt.Rows.Add(new object[]
            {
                    PulseUnitType.m3, StringResource.Resources_Etc.Unit_MCp_m3
            });
            dt.Rows.Add(new object[]
            {
                    PulseUnitType.mJ, StringResource.Resources_Etc.Unit_MCp_mJ
            });
            dt.Rows.Add(new object[]
            {
                    PulseUnitType.None, StringResource.Resources_Etc.Unit_MCp_None
            });
            cbxPulseUnit.DataSource = dt;
            cbxPulseUnit.ValueMember = "Value";
            cbxPulseUnit.DisplayMember = "Text";
        }

        public void DispData(MCpChannelData chData)
        {
            m_fdatCh = chData;
            tbxName.Text = m_fdatCh.Name;
            tbxPulseValue.Value = m_fdatCh.PulseValue;
            // A PulseUnit value that is not a defined PulseUnitType is shown as None.
            if (Enum.IsDefined(typeof(PulseUnitType), m_fdatCh.PulseUnit))
                cbxPulseUnit.SelectedValue = m_fdatCh.PulseUnit;
            else
                cbxPulseUnit.SelectedValue = PulseUnitType.None;
        }

        /// <summary>
        /// Writes into the object last passed to DispData, so DispData must have run first.
        /// </summary>
        public void UpdateFormdata()
        {
            m_fdatCh.Name = tbxName.Text;
            m_fdatCh.PulseValue = tbxPulseValue.Value;
            m_fdatCh.PulseUnit = (PulseUnitType)cbxPulseUnit.SelectedValue;
        }

        /// <summary>
        /// Returns false, after focusing the value box and showing the range warning, when the
        /// value is outside the range; an empty value passes.
        /// </summary>
        public bool CheckInput()
        {
            // 範囲チェック
            if (isInputOutrange(tbxPulseValue.Value))
            {
                tbxPulseValue.Focus();
                DisplayMessage.ShowWngMsg(createRangeText());
                return false;
            }
            return true;
        }

        /// <summary>
        /// 入力値が範囲外かどうかを返すメソッド
        /// </summary>
        /// <param name="input">入力値</param>
        private bool isInputOutrange(decimal? input)
        {
            // An empty box counts as in range, so a blank pulse value is not rejected here.
            if (input == null)
                return false;
            decimal? decInput = Convert.ToDecimal(input);
            return !(m_inputMin <= decInput && decInput <= m_inputMax);
        }

        /// <summary>
        /// The format arguments are the two limits, for example "0.01" and "100".
        /// </summary>
        private string createRangeText()
        {
            return string.Format(StringResource.Resources_Msg.Msg_MCpSetting_Warn_Value_Outrange,
                m_inputMin.ToString(), m_inputMax.ToString());
        }
    }
}
