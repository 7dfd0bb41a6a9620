using CcModel;
using System.Collections.Generic;
using System.Linq;

namespace ISTool.GUI.FormData
{
    /// <summary>
    /// 検針ユニット1台分の接続機器設定 (チャンネル1～4)
    /// </summary>
    public class MeasureUnitData
    {
        public int CcNo { get; private set; }
        public int CCSubNo { get; private set; }
        /// <summary>検針ユニットアドレス (0 = 内蔵)</summary>
        public int Address { get; private set; }
        public Dictionary<int, MeasureChannelData> Channels { get; private set; } = new Dictionary<int, MeasureChannelData>();

        public MeasureUnitData(MCp mcp, MeterConnectionSetting mcModel)
        {
            CcNo = mcp.ParentCc.CcNo;
            CCSubNo = mcp.ParentCc.CcSubNo;
            Address = mcp is InternalMCp ? 0 : mcp.Address;
            for (int no = 1; no <= MCp.CHANNEL_NUM; no++)
            {
                var ch = new MeasureChannelData(no, mcModel);
                ch.LoadFromModel(mcp.GetChannel(no));
                Channels[no] = ch;
            }
        }

        public void SaveToModel(MCp mcp)
        {
            if (mcp == null) return;
            foreach (var ch in Channels.Values) ch.SaveToModel(mcp.GetChannel(ch.ChannelNo));
        }

        /// <summary>同じ設定なら true (MeasureChannelData.Compare は異なるとき true)</summary>
        public bool Compare(MeasureUnitData other)
        {
            return other != null && Channels.All(kv => other.Channels.ContainsKey(kv.Key) && !kv.Value.Compare(other.Channels[kv.Key]));
        }
    }
}
