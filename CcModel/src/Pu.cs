using System;

namespace CcModel
{
    /// <summary>
    /// PU
    /// </summary>
    [Serializable()]
    public class PU : OutdoorUnit, IUnitRefSystemOC, IUnitOutdoorCapacity
    {
        /// <summary>
        /// 室外機待機消費電力[kW]
        /// </summary>
        public decimal OutdoorStandbyPowerConsumption { get; set; }

        /// <summary>
        /// PUのコンストラクタ
        /// </summary>
        /// <param name="parent">CCのモデル</param>
        /// <param name="adrs">アドレス</param>
        public PU(CC parent, int adrs) : base(parent, adrs)
        {
            // Scale 3 gives 0.007, which is one tenth of the 0.07 that OC and Unknown use.
            this.OutdoorStandbyPowerConsumption = new decimal(7, 0, 0, false, 3);
        }
    }
}
