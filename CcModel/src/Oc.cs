using System;

namespace CcModel
{
    /// <summary>
    /// OC
    /// </summary>
    [Serializable()]
    public class OC : OutdoorUnit, IUnitRefSystemOC, IUnitOutdoorCapacity
    {
        /// <summary>
        /// 室外機待機消費電力[kW]
        /// </summary>
        public decimal OutdoorStandbyPowerConsumption { get; set; }

        /// <summary>
        /// OCのコンストラクタ
        /// </summary>
        /// <param name="parent">CCのモデル</param>
        /// <param name="adrs">アドレス</param>
        public OC(CC parent, int adrs) : base(parent, adrs)
        {
            // The value 7 with scale 2 makes the default standby power 0.07.
            this.OutdoorStandbyPowerConsumption = new decimal(7, 0, 0, false, 2);
        }
    }
}
