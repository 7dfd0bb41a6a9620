/*
 * Holds one MCP unit's address and its four channels for the MCP settings form, loading from and
 * saving to a model MCp. A null Address marks a blank slot. hasSetting, which MCpSettingData uses
 * to decide what to save and count, needs an address and at least one channel with a pulse value.
 */
using CcModel;
using System.Collections.Generic;

namespace ISTool.GUI.FormData
{
    public class MCpUnitData
    {
        /// <summary>
        /// チャネル数
        /// </summary>
        public const int CHANNEL_NUM = 4;

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="unit">モデル上のMCPの設定データ。nullなら新規追加</param>
        public MCpUnitData(MCpSettingData parent, MCp unit)
        {
            this.m_parent = parent;

            //チャンネルの初期化
            for(int i = 1; i <= CHANNEL_NUM; i++)
            {
                // Fills keys 1 to CHANNEL_NUM. The dictionary comes from its field initializer,
                // which runs before this body.
                m_channels[i] = new(i);
            }

            if(unit != null)
            {
                LoadFromModel(unit);
            }
            else
            {
                Address = null;
            }
        }

        /// <summary>
        /// データをモデルから読み込む
        /// </summary>
        /// <param name="unit">モデルMCP</param>
        public void LoadFromModel(CcModel.MCp unit)
        {
            //編集モデル上のMCPインスタンス
            Address = unit.Address;

            foreach(CcModel.MCpCh item in unit.Channels)
            {
                // Model channels are matched by number. A number outside 1 to 4 would throw from
                // the indexer.
                this.m_channels[item.No].LoadFromModel(item);
            }
        }

        /// <summary>
        /// データをモデルに書き込む
        /// </summary>
        /// <param name="unit">モデルMCP</param>
        public void SaveToModel(CcModel.MCp unit)
        {
            //編集モデル上のMCPインスタンス
            foreach(var item in this.Channels.Values)
            {
                //チャンネル番号 => チャンネルObjへの変換
                item.SaveToModel(unit.GetChannel(item.ChannelNo));
            }
        }

        /// <summary>
        /// データ比較
        /// </summary>
        public bool Compare(MCpUnitData fdatOther)
        {
            //アドレス比較
            if(this.Address != fdatOther.Address)
            {
                return false;
            }

            //要素数は必ずあるということも、null非許可による保証

            //各チャンネル比較
            foreach(var item in this.Channels)
            {
                // Both sides hold keys 1 to 4 from their constructors, so the lookup by key finds
                // a match.
                if(!item.Value.Compare(fdatOther.Channels[item.Key]))
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// 設定しているかどうか
        /// </summary>
        public bool hasSetting()
        {
            if(!Address.HasValue)
            {
                return false;
            }

            foreach(var ch in Channels.Values)
            {
                // One channel with a pulse value is enough. The address check comes first, so
                // blank slots never count.
                if(ch.PulseValue.HasValue)
                {
                    return true;
                }
            }

            return false;
        }

        //メンバ変数
        /// <summary>
        /// 親のMCP設定データ
        /// </summary>
        private MCpSettingData m_parent;

        /// <summary>
        /// MCP設定アドレス。0はシリアル接続相当
        /// </summary>
        public int? Address { get; set; }

        /// <summary>
        /// 各チャンネルの情報
        /// </summary>
        public Dictionary<int, MCpChannelData> Channels => m_channels;
        private Dictionary<int, MCpChannelData> m_channels = new();

    }
}
