/*
 * Defines an abstract MC unit with numbered channels, and the abstract channel type tied to its
 * MC. Channels are stored by number in a dictionary. A channel's GetCurrentInstance first resolves
 * its parent MC to the current instance, then fetches the channel with the same number from that
 * MC.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace CcModel
{
    [Serializable]
    /// <summary>
    /// スマートエコキャノピ、温度変化連動空調システムに関する情報を配置したクラス
    /// </summary>
    public abstract class MC : IndoorUnit
    {
        /// <summary>
        /// Keyed by channel number. MC itself never adds entries; the field is protected so derived
        /// types can fill it.
        /// </summary>
        protected Dictionary<int, McChannel> m_channels = new Dictionary<int, McChannel>();

        public IEnumerable<McChannel> Channels {
            get {
                // Values come in the dictionary's enumeration order, which is not guaranteed to be
                // sorted by number.
                return m_channels.Values.AsEnumerable();
            }
        }

        public McChannel GetChannel(int chNo) {
            // Uses the dictionary indexer, so an unknown number throws KeyNotFoundException
            // instead of returning null.
            return m_channels[chNo];
        }

        public MC(CC parent, int address) : base(parent, address) { }
    }

    [Serializable]
    /// <summary>
    /// スマートエコキャノピ、温度変化連動空調システムのチャンネルに関する情報を配置したクラス
    /// </summary>
    public abstract class McChannel : IComparable<McChannel>, IGetCurrentInstance<McChannel> {
        public MC ParentMc { get; private set; }
        /// <summary>
        /// チャンネル名
        /// </summary>
        public string Name { get; set; }
        /// <summary>
        /// チャンネル番号
        /// </summary>
        public int No { get; private set; }

        public abstract bool HasSetting { get; }

        internal McChannel(MC parent, int chNo) {
            this.ParentMc = parent;
            this.No       = chNo;
            // Name starts as an empty string rather than null.
            this.Name     = string.Empty;
        }

        /// <summary>
        /// 親機、チャンネル番号の順で大小関係を取得する
        /// </summary>
        /// <param name="other">比較対象</param>
        /// <returns>親機が異なる場合は親機の大小関係、
        /// 同じ親機の場合はチャンネル番号の差を返す</returns>
        public int CompareTo(McChannel other) {
            // Uses the same ordering as Contact: parent first, then the number difference; for
            // example, channels 3 and 1 on one MC give 2.
            if (this.ParentMc.CompareTo(other.ParentMc) != 0) {
                return this.ParentMc.CompareTo(other.ParentMc);
            } else {
                return this.No - other.No;
            }
        }

        /// <summary>
        /// 現在（相互リンク状容で操作中）のインスタンスを返す
        /// </summary>
        /// <returns>nullの場合は操作対象として存在しない</returns>
        public McChannel GetCurrentInstance() {
            // A null or differently typed current parent yields null; a matching parent that lacks
            // this channel number makes GetChannel throw.
            var parentMcC = ParentMc.GetCurrentInstance() as MC;
            if (parentMcC == null || !this.ParentMc.GetType().Equals(parentMcC.GetType())) {
                return null;
            }
            return parentMcC.GetChannel(this.No);
        }
    }
}
