/*
 * Editor row for one OC address: it shows the address, a name text box and an enable/disable radio
 * pair, and copies them to and from a MeasureOCInfo. UpdateDisplay must come before
 * UpdateFormdata, because UpdateFormdata writes into the object last given to UpdateDisplay and
 * m_frmData is null until then.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using static ISTool.GUI.FormData.MeasureOCData;
using ISTool.GUI.Resources;
using ISTool.GUI.Forms.Controls;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// 測定OC設定部品
    /// </summary>
    public partial class uctMeasureOC : UserControl
    {
        /// <summary>
        /// 画面表示制御
        /// </summary>
        private MeasureOCInfo m_frmData = null;

        /// <summary>
        /// OCアドレス
        /// </summary>
        public int OcAdrs { get; private set; }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public uctMeasureOC(int ocAdr)
        {
            InitializeComponent();

            // 関連情報を保持
            this.OcAdrs = ocAdr;

            // 画面初期化
            this.picOc.Image = ImageResource.Resources_Icon_Unit.OC;
            // The address is shown as a plain decimal number.
            this.lblOcAdrs.Text = ocAdr.ToString();
            this.txtOCName.Text = "";
            // Measurement starts disabled until UpdateDisplay supplies real data.
            this.rdoEnable.Checked = false;
            this.rdoDisable.Checked = true;
        }

        /// <summary>
        /// 画面表示更新
        /// </summary>
        /// <param name="data"></param>
        public void UpdateDisplay(MeasureOCInfo data)
        {
            // 設定情報を保持
            m_frmData = data;

            // 画面表示
            this.txtOCName.Text = m_frmData.OCName;
            // Both buttons are set explicitly so the pair always matches the flag.
            this.rdoEnable.Checked = m_frmData.IsEnableMeasurement;
            this.rdoDisable.Checked = !m_frmData.IsEnableMeasurement;
        }

        /// <summary>
        /// 設定情報を更新する
        /// </summary>
        public void UpdateFormdata()
        {
            // The name is trimmed before storing, so "  OC1 " becomes "OC1". The measurement flag
            // is read from rdoEnable alone.
            m_frmData.OCName = this.txtOCName.Text.Trim();
            m_frmData.IsEnableMeasurement = this.rdoEnable.Checked;
        }
    }
}
