/*
 * Models a temperature/humidity MC with two channels. The constructor stores MCtCh objects under
 * keys 1 and 2, GetChannel and SetChannel read and replace entries by that key, and HasChSetting
 * reports whether any channel has a sensor in use. Each MCtCh holds a sensor type along with
 * scale, offset and alarm limits. It exposes the parent's address and its own number, and enables
 * a temperature unit only for temperature sensors.
 */
using System;

namespace CcModel
{
    /// <summary>
    /// MC
    /// </summary>
    [Serializable()]
    public class MCt : MC
    {
        /// <summary>チャンネル数</summary>
        public const int CHANNEL_NUM = 2;

        /// <summary>MC（温湿度）ch番号 1</summary>
        public const int MCT_CHANNEL_1 = 1;
        /// <summary>MC（温湿度）ch番号 2</summary>
        public const int MCT_CHANNEL_2 = 2;

        /// <summary>
        /// MC（温湿度）のコンストラクタ
        /// </summary>
        /// <param name="parent">ネットワークアドレス</param>
        /// <param name="address">論理アドレス</param>
        public MCt(CC parent, int address) : base(parent, address)
        {
            // Creates channels 1 and 2, keyed by their own numbers so that GetChannel can index
            // them directly.
            for (int chNo = MCT_CHANNEL_1; chNo <= CHANNEL_NUM; chNo++)
            {
                m_channels[chNo] = new MCtCh(this, chNo);
            }
        }

        /// <summary>
        /// 子要素のチャンネルを取得する
        /// </summary>
        /// <param name="chNo">チャンネル番号</param>
        /// <returns>チャンネル</returns>
        public MCtCh GetChannel(int chNo)
        {
            // Looks the channel up by key, unlike MCp's search by channel number, and casts the
            // stored entry to MCtCh.
            return (MCtCh)m_channels[chNo];
        }

        /// <summary>
        /// 子要素のCHを更新
        /// </summary>
        /// <param name="chNo">更新するCHのチャンネル番号</param>
        /// <param name="chData">更新する値</param>
        internal void SetChannel(int chNo, MCtCh chData)
        {
            // Replaces whatever is stored under chNo with chData. The object's own number and
            // parent are left unchanged.
            this.m_channels[chNo] = chData;
        }

        /// <summary>
        /// 子要素のch情報が設定されているかを取得
        /// </summary>
        /// <returns></returns>
        public bool HasChSetting()
        {
            foreach (var ch in Channels)
            {
                // Returns true at the first channel whose sensor is not NoUse, and false when both
                // channels are unused.
                if (((MCtCh)ch).HasSetting) return true;
            }

            return false;
        }
    }

    /// <summary>
    /// MC（温湿度）ch情報
    /// </summary>
    [Serializable]
    public class MCtCh : McChannel, IOutTempUnit
    {
        /// <summary>
        /// 設定されているかを取得する
        /// </summary>
        public override bool HasSetting
        {
            get
            {
                // Any sensor other than NoUse, whether humidity or temperature, counts as
                // configured, even if every scale and alarm value is still null.
                return Sensor != SensorType.NoUse;
            }
        }

        /// <summary>センサ種別 0:未使用, 1:湿度, 2:温度</summary>
        public SensorType Sensor { get; set; }

        /// <summary>スケール上限</summary>
        public decimal? TopValue { get; set; }

        /// <summary>スケール下限</summary>
        public decimal? BottomValue { get; set; }

        /// <summary>補正</summary>
        public decimal? Offset { get; set; }

        /// <summary>アラーム上限</summary>
        public decimal? AlarmHi { get; set; }

        /// <summary>アラーム上限解除</summary>
        public decimal? RecovHi { get; set; }

        /// <summary>アラーム下限</summary>
        public decimal? AlarmLo { get; set; }

        /// <summary>アラーム下限解除</summary>
        public decimal? RecovLo { get; set; }

        /// <summary>現在値</summary>
        public decimal? CurrentValue { get; set; }

        /// <summary>監視値補正</summary>
        public decimal? MonitorOffset { get; set; }

        /// <summary>
        /// 温湿度センサ種別
        /// </summary>
        public enum SensorType
        {
            /// <summary>未使用</summary>
            NoUse = 0,
            /// <summary>湿度</summary>
            Humid = 1,
            /// <summary>温度</summary>
            Temp  = 2,
        }

        /// <summary>
        /// MC（温湿度）ch情報のコンストラクタ
        /// </summary>
        /// <param name="parent">親のMC</param>
        /// <param name="chNo">チャンネル番号</param>
        internal MCtCh(MC parent, int chNo) : base(parent, chNo)
        {
            // Leaves the channel unused with all limits null, so HasSetting starts out false.
            Initialize();
        }

        /// <summary>
        /// 初期化
        /// </summary>
        public void Initialize()
        {
            Name = String.Empty;

            Sensor       = SensorType.NoUse;
            TopValue     = null;
            BottomValue  = null;
            Offset       = null;
            AlarmHi      = null;
            RecovHi      = null;
            AlarmLo      = null;
            RecovLo      = null;
            CurrentValue = null;
        }

        /// <summary>
        /// アドレスを取得する
        /// </summary>
        public int Address
        {
            get
            {
                // Read from the parent on each access rather than stored, so it always follows the
                // parent MC's address.
                return this.ParentMc.Address;
            }
        }

        /// <summary>
        /// チャンネル番号を取得する
        /// </summary>
        public int ChNo
        {
            get
            {
                return base.No;
            }
        }

        /// <summary>
        /// 温度の単位の有効可否を取得する
        /// </summary>
        public bool IsEnableUnit
        {
            get
            {
                // Humidity and unused channels report false, so only a temperature channel offers
                // a temperature unit.
                return Sensor == SensorType.Temp;
            }
        }
    }
}
