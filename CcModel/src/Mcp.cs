/*
 * Models a pulse-input MC with four channels. The constructor fills the inherited channel table
 * with MCpCh objects keyed 1 to 4, and GetChannel looks one up by number. HasChSetting reports
 * whether any channel has both a pulse value and an accumulation unit. Each MCpCh starts cleared
 * by Initialize, so a newly built unit reports no settings.
 */
using System;
using System.Linq;

namespace CcModel
{
    /// <summary>
    /// MC（パルス）
    /// </summary>
    [Serializable]
    public class MCp : MC
    {
        /// <summary>チャンネル数</summary>
        public const int CHANNEL_NUM = 4;

        /// <summary>MC（パルス）CH No.1</summary>
        public const int MCP_CHANNEL_1 = 1;
        /// <summary>MC（パルス）CH No.2</summary>
        public const int MCP_CHANNEL_2 = 2;
        /// <summary>MC（パルス）CH No.3</summary>
        public const int MCP_CHANNEL_3 = 3;
        /// <summary>MC（パルス）CH No.4</summary>
        public const int MCP_CHANNEL_4 = 4;

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="parent">親要素のCC</param>
        /// <param name="address">アドレス</param>
        public MCp(CC parent, int address) : base(parent, address)
        {
            // Keys run from MCP_CHANNEL_1 to CHANNEL_NUM inclusive, so channels 1, 2, 3 and 4 are
            // created.
            for (int chNo = MCP_CHANNEL_1; chNo <= CHANNEL_NUM; chNo++)
            {
                m_channels[chNo] = new MCpCh(this, chNo);
            }
        }

        /// <summary>
        /// 子要素のチャンネルを取得する
        /// </summary>
        /// <param name="chNo">チャンネル番号</param>
        /// <returns>チャンネル</returns>
        public MCpCh GetChannel(int chNo)
        {
            // Searches by each channel's No rather than by key. When no channel matches,
            // FirstOrDefault yields null and the cast passes null through, so GetChannel(5)
            // returns null.
            return (MCpCh)m_channels.Values.FirstOrDefault(c => c.No == chNo);
        }

        /// <summary>
        /// 子要素のch情報が設定されているかを取得
        /// </summary>
        /// <returns></returns>
        public bool HasChSetting()
        {
            foreach (var ch in Channels)
            {
                // Stops at the first configured channel. The cast assumes every entry is an MCpCh,
                // which is what the constructor stores.
                if (((MCpCh)ch).HasSetting) return true;
            }

            return false;
        }
    }

    /// <summary>
    /// MC（パルス）Ch
    /// </summary>
    [Serializable]
    public class MCpCh : McChannel
    {
        /// <summary>
        /// 設定されているかを取得する。
        /// パルス値と積算量（単位）の両方が設定されていれば有効とみなす。
        /// </summary>
        public override bool HasSetting
        {
            get
            {
                // A Unit set to UnitType.None is still non-null, so it counts as set here.
                return (this.Pulse != null &&
                        this.Unit != null);
            }
        }

        /// <summary>パルス値</summary>
        public decimal? Pulse { get; set; }

        /// <summary>積算量（単位）</summary>
        public UnitType? Unit { get; set; }

        /// <summary>
        /// 積算量（単位）の種類
        /// </summary>
        public enum UnitType
        {
            /// <summary>kWh</summary>
            kWh = 0,
            /// <summary>m3</summary>
            m3  = 1,
            /// <summary>mJ</summary>
            mJ  = 2,
            /// <summary>未設定</summary>
            None = 3,
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="parent">親要素のMCP</param>
        /// <param name="chNo">チャンネル番号</param>
        internal MCpCh(MC parent, int chNo) : base(parent, chNo)
        {
            // Clears the name, pulse and unit, so HasSetting stays false until both pulse and unit
            // are filled.
            Initialize();    
        }

        /// <summary>
        /// 初期化
        /// </summary>
        public void Initialize()
        {
            Name   = String.Empty;
            Pulse  = null;
            Unit   = null;
        }
    }
}
