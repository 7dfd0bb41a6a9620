using ISTool.GUI.FormData;
using ISTool.GUI.Resources.StringResource;
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.MCtSetting
{
    /// <summary>
    /// 温湿度センサユニットの1チャンネル (センサ種別・名称・現在値)
    /// </summary>
    public class uctMCtChSetting : UserControl
    {
        private readonly Label lblCh = new Label { Location = new Point(4, 8), Size = new Size(40, 20) };
        private readonly ComboBox cmbSensor = new ComboBox { Location = new Point(48, 4), Size = new Size(110, 21), DropDownStyle = ComboBoxStyle.DropDownList, FormattingEnabled = true };
        private readonly TextBox txtName = new TextBox { Location = new Point(164, 4), Size = new Size(150, 20), MaxLength = 20 };
        private readonly Button btnGet = new Button { Location = new Point(320, 3), Size = new Size(60, 24), Text = "Get" };
        private readonly Label lblValue = new Label { Location = new Point(386, 8), Size = new Size(110, 20) };
        private MCtChannelData m_fdatCh;
        private int chNo;

        public int ChNo
        {
            get { return chNo; }
            set { chNo = value; lblCh.Text = Resources_Etc.ChNo + value; }
        }

        public event EventHandler<StartGetCurrentValueEventArgs> StartGetCurrentValue = delegate { };

        public uctMCtChSetting()
        {
            Size = new Size(500, 32);
            cmbSensor.Items.AddRange(new object[] { MCtSensorType.Nouse, MCtSensorType.Temperature, MCtSensorType.Humidity });
            cmbSensor.Format += (s, e) => e.Value = (MCtSensorType)e.ListItem == MCtSensorType.Temperature ? Resources_Verify.Val_MCt_SensorType_Temp
                : (MCtSensorType)e.ListItem == MCtSensorType.Humidity ? Resources_Verify.Val_MCt_SensorType_Humid : Resources_Verify.Val_MCt_SensorType_Nouse;
            Controls.AddRange(new Control[] { lblCh, cmbSensor, txtName, btnGet, lblValue });
            btnGet.Click += btnGet_Click;
        }

        public void DispData(MCtChannelData data)
        {
            m_fdatCh = data;
            cmbSensor.SelectedItem = data.SensorType;
            txtName.Text = data.Name;
            lblValue.Text = "";
        }

        public void UpdateFormdata()
        {
            if (m_fdatCh == null) return;
            m_fdatCh.SensorType = (MCtSensorType)cmbSensor.SelectedItem;
            m_fdatCh.Name = txtName.Text;
        }

        /// <summary>入力は選択式と名称のみなので誤りはない</summary>
        public bool CheckInput()
        {
            return true;
        }

        private void btnGet_Click(object sender, EventArgs e)
        {
            lblValue.Text = Resources_Etc.NowValue_Wait;
            var args = new StartGetCurrentValueEventArgs(ChNo, () => BeginInvoke((Action)showValue));
            StartGetCurrentValue(this, args);
            if (args.Cancel) lblValue.Text = "";
        }

        private void showValue()
        {
            string unit = m_fdatCh.SensorType == MCtSensorType.Humidity ? Resources_Etc.Unit_Humid
                : AppSettings.TempUnitSettting == AppSettings.TempUnit.C ? Resources_Etc.Unit_TempC : Resources_Etc.Unit_TempF;
            lblValue.Text = m_fdatCh.MonitorResult == MonitorResult.OK && m_fdatCh.CurrentValue.HasValue ? m_fdatCh.CurrentValue + unit
                : m_fdatCh.MonitorResult == MonitorResult.Abort ? "" : Resources_Etc.NowValue_Failure;
        }

        public class StartGetCurrentValueEventArgs : CancelEventArgs
        {
            public int Ch { get; private set; }
            public Action Callback { get; private set; }

            public StartGetCurrentValueEventArgs(int ch, Action callback)
            {
                Ch = ch;
                Callback = callback;
            }
        }
    }
}
