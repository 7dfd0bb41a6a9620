using ISTool.GUI.FormData;
using ISTool.GUI.Resources.StringResource;
using ISTool.GUI.Utility;
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.MeasureSetting
{
    /// <summary>
    /// 接続機器設定画面の1行 (検針ユニット1台とそのチャンネル)
    /// </summary>
    public class uctMeasureUnitSetting : UserControl
    {
        private readonly Label lblNo = new Label { Location = new Point(4, 4), Size = new Size(40, 20) };
        private readonly Label lblAddress = new Label { Location = new Point(4, 28), Size = new Size(110, 20) };
        private readonly PictureBox picUnit = new PictureBox { Location = new Point(4, 52), Size = new Size(50, 40), SizeMode = PictureBoxSizeMode.Zoom, Image = ImageResource.Resources_Icon_Etc.MCpUnit };
        private readonly FlowLayoutPanel flpCh = new FlowLayoutPanel { Location = new Point(120, 0), AutoSize = true, FlowDirection = FlowDirection.TopDown, WrapContents = false };
        private readonly uctMeasureChSetting[] chCtls;
        private MeasureUnitData m_fdat;

        public int MCpSubCCNo { get; private set; }
        public int MCpAddress { get; private set; }

        public event Action<uctMeasureUnitSetting, int> IndoorClickEvent = (c, n) => { };
        public event Action<uctMeasureUnitSetting, int> OutdoorClickEvent = (c, n) => { };
        public event Action<uctMeasureUnitSetting, int> PumpUnitClickEvent = (c, n) => { };

        public uctMeasureUnitSetting() : this(0) { }

        public uctMeasureUnitSetting(int no)
        {
            BackColor = Color.White;
            BorderStyle = BorderStyle.FixedSingle;
            AutoSize = true;
            lblNo.Text = no == 0 ? "" : no.ToString();
            chCtls = Enumerable.Range(1, 4).Select(ch => new uctMeasureChSetting { ChNo = ch, ChannelLabel = ch.ToString() }).ToArray();
            foreach (var c in chCtls)
            {
                c.IndoorClickEvent += ctl => IndoorClickEvent(this, ctl.ChNo);
                c.OutdoorClickEvent += ctl => OutdoorClickEvent(this, ctl.ChNo);
                c.PumpClickEvent += ctl => PumpUnitClickEvent(this, ctl.ChNo);
            }
            flpCh.Controls.AddRange(chCtls);
            Controls.AddRange(new Control[] { lblNo, lblAddress, picUnit, flpCh });
        }

        public void DispData(MeasureUnitData data)
        {
            m_fdat = data;
            MCpSubCCNo = data.CCSubNo;
            MCpAddress = data.Address;
            lblAddress.Text = StringCreator.CreateMeasurementAddress(data.CcNo, data.CCSubNo, data.Address);
            foreach (var c in chCtls)
            {
                c.Visible = data.Channels.ContainsKey(c.ChNo);
                // Visible reads false while this row is still hidden, so the data decides
                if (data.Channels.ContainsKey(c.ChNo)) c.DispData(data.Channels[c.ChNo]);
            }
        }

        /// <summary>画面の値をデータへ (chNo 指定時はそのチャンネルのみ)</summary>
        public void UpdateFormdata(int? chNo)
        {
            foreach (var c in chCtls.Where(c => c.Visible && (chNo == null || c.ChNo == chNo))) c.UpdateFormdata();
        }

        public void UpdateUnitAdrs(int chNo)
        {
            foreach (var c in chCtls.Where(c => c.ChNo == chNo)) c.UpdateUnitAdrs();
        }
    }
}
