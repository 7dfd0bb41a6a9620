/*
 * Holds one MCP channel's name, pulse value and pulse unit as edited on a form, and converts them
 * to and from the model's channel object. The private converter maps form unit values to model
 * unit values in both directions through one table. Saving writes the name and unit only when a
 * pulse value is set, and Compare checks the three edited fields.
 */
using CcModel;
using System.Collections.Generic;
using System.Linq;

namespace ISTool.GUI.FormData
{
    public class MCpChannelData
    {
        /// <summary>
        /// パルス単位の対応
        /// </summary>
        private static class PulseUnitConverter
        {
            public static PulseUnitType toFormdata(CcModel.MCpCh.UnitType value)
            {
                // Reverse lookup over the table. First throws InvalidOperationException if a model
                // unit has no entry.
                return m_tbl.First(v => v.Value == value).Key;
            }
            public static CcModel.MCpCh.UnitType toModel(PulseUnitType value)
            {
                // The indexer throws KeyNotFoundException for a form unit missing from the table.
                return m_tbl[value];
            }

            private static Dictionary<PulseUnitType, CcModel.MCpCh.UnitType> m_tbl = new()
            {
                {PulseUnitType.kWh, CcModel.MCpCh.UnitType.kWh},
                {PulseUnitType.m3, CcModel.MCpCh.UnitType.m3},
                {PulseUnitType.mJ, CcModel.MCpCh.UnitType.mJ},
                {PulseUnitType.None, CcModel.MCpCh.UnitType.None},

            };
        }

        /// <summary>
        /// 入力パルス値最大値
        /// </summary>
        public static readonly decimal INPUT_MAX_PULSE = 100;

        /// <summary>
        /// 入力パルス値最小値
        /// </summary>
        public static readonly decimal INPUT_MIN_PULSE = 0.01M;

        /// <summary>
        /// 該当チャンネルの生成
        /// </summary>
        public MCpChannelData(int chNo)
        {
            this.ChannelNo = chNo;
            Initialize();
        }

        /// <summary>
        /// チャネル番号
        /// </summary>
        public int ChannelNo { get; private set; }

        /// <summary>
        /// チャネル名称
        /// </summary>
        public string Name
        {
            get => this.m_name;
            // Null is stored as an empty string, so Name is never null and Compare can use plain
            // string equality.
            set => this.m_name = value == null ? string.Empty : value;
        }
        private string m_name;

        public decimal? PulseValue { get; set; }

        public PulseUnitType PulseUnit { get; set; }

        /// <summary>
        /// 初期化
        /// </summary>
        public void Initialize()
        {
            this.Name = string.Empty;
            this.PulseValue = null;
            this.PulseUnit = PulseUnitType.None;
        }

        /// <summary>
        /// データモデルから読み込み
        /// </summary>
        public void LoadFromModel(CcModel.MCpCh ch)
        {
            // ChannelNo is taken from the model, replacing the number given to the constructor.
            this.ChannelNo = ch.No;
            this.Name = ch.Name;
            this.PulseValue = ch.Pulse;

            //nullは受け付けないのでチェックすること
            if(!ch.Unit.HasValue)
            {
                // A missing unit in the model becomes None instead of going through the converter.
                this.PulseUnit = PulseUnitType.None;
            }
            else
            {
                this.PulseUnit = MCpChannelData.PulseUnitConverter.toFormdata(ch.Unit.Value);
            }
        }

        /// <summary>
        /// データモデルに保存
        /// </summary>
        public void SaveToModel(CcModel.MCpCh ch)
        {
            ch.Pulse = this.PulseValue;

            //nullは受け付けないくなったのでチェックすること
            if (!ch.Pulse.HasValue)
            {
                // A channel with no pulse value is saved as unset: its name is blanked and its
                // unit cleared, whatever the form holds.
                ch.Name = string.Empty;
                ch.Unit = null;
            }
            else
            {
                ch.Name = this.Name;
                ch.Unit = MCpChannelData.PulseUnitConverter.toModel(this.PulseUnit);
            }
        }

        /// <summary>
        /// データ比較
        /// </summary>
        /// <param name="fdatOther">比較対象</param>
        public bool Compare(MCpChannelData fdatOther)
        {
            //チャンネル名称
            if (this.Name != fdatOther.Name)
            {
                return false;
            }

            //パルス値
            if (this.PulseValue != fdatOther.PulseValue)
            {
                // This is a nullable comparison: two nulls are equal, and null differs from any
                // value.
                return false;
            }

            //単位
            if(this.PulseUnit != fdatOther.PulseUnit)
            {
                return false;
            }

            return true;
        }
    }
}
