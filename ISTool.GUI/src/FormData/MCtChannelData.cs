using CcModel;

namespace ISTool.GUI.FormData
{
    /// <summary>
    /// 温湿度センサユニットのチャンネル設定
    /// </summary>
    public class MCtChannelData
    {
        public int ChannelNo { get; private set; }
        public MCtSensorType SensorType { get; set; }
        public string Name { get; set; } = "";
        public decimal? TopValue { get; set; }
        public decimal? BottomValue { get; set; }
        public decimal? Offset { get; set; }
        public decimal? AlarmHi { get; set; }
        public decimal? RecovHi { get; set; }
        public decimal? AlarmLo { get; set; }
        public decimal? RecovLo { get; set; }
        /// <summary>取得した現在値 (補正込み)</summary>
        public decimal? CurrentValue { get; private set; }
        public MonitorResult MonitorResult { get; set; }

        public MCtChannelData(int chNo)
        {
            ChannelNo = chNo;
        }

        private static MCtSensorType toForm(MCtCh.SensorType s)
        {
            return s == MCtCh.SensorType.Temp ? MCtSensorType.Temperature : s == MCtCh.SensorType.Humid ? MCtSensorType.Humidity : MCtSensorType.Nouse;
        }

        private static MCtCh.SensorType toModel(MCtSensorType s)
        {
            return s == MCtSensorType.Temperature ? MCtCh.SensorType.Temp : s == MCtSensorType.Humidity ? MCtCh.SensorType.Humid : MCtCh.SensorType.NoUse;
        }

        public void LoadFromModel(MCtCh ch)
        {
            SensorType = toForm(ch.Sensor);
            Name = ch.Name ?? "";
            TopValue = ch.TopValue; BottomValue = ch.BottomValue; Offset = ch.Offset;
            AlarmHi = ch.AlarmHi; RecovHi = ch.RecovHi; AlarmLo = ch.AlarmLo; RecovLo = ch.RecovLo;
        }

        public void SaveToModel(MCtCh ch)
        {
            ch.Sensor = toModel(SensorType);
            ch.Name = Name;
            ch.TopValue = TopValue; ch.BottomValue = BottomValue; ch.Offset = Offset;
            ch.AlarmHi = AlarmHi; ch.RecovHi = RecovHi; ch.AlarmLo = AlarmLo; ch.RecovLo = RecovLo;
        }

        /// <summary>監視した現在値を取り込む (取得失敗は null)</summary>
        public void LoadSensorValue(MCtCh ch)
        {
            CurrentValue = ch.CurrentValue.HasValue && ch.MonitorOffset.HasValue ? ch.CurrentValue + ch.MonitorOffset : null;
        }

        /// <summary>同じ設定なら true</summary>
        public bool Compare(MCtChannelData o)
        {
            return SensorType == o.SensorType && Name == o.Name && TopValue == o.TopValue && BottomValue == o.BottomValue && Offset == o.Offset
                && AlarmHi == o.AlarmHi && RecovHi == o.RecovHi && AlarmLo == o.AlarmLo && RecovLo == o.RecovLo;
        }
    }
}
