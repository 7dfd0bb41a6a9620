using System;

namespace CcModel
{
    /// <summary>
    /// WH
    /// # v1.1.0 シリアライズ対応
    /// </summary>
    [Serializable()]
    public class WH : IndoorUnit, IUnitGroup, IUnitRefSystemIndoor, IUnitIndoorCapacity, IUnitMeasureIndoor, IUnitEnergyManagement
    {
        /// <summary>冷凍能力 [kW]</summary>
        public decimal CoolingCapacity { get; set; }

        /// <summary>送風機高風量時消費[kW]</summary>
        public decimal FanPowerConsumption { get; set; }

        /// <summary>室内機待機消費電力[kW]</summary>
        public decimal IndoorStandbyPowerConsumption { get; set; }

        /// <summary>
        /// WHの室内機を作成する
        /// </summary>
        /// <param name="parent">ネットワークアドレス</param>
        /// <param name="adrs">論理アドレス</param>
        public WH(CC parent, int adrs) : base(parent, adrs)
        {
            // WH only has indoor capacity, so it gets the indoor defaults (0, 0 and 0.005) and no
            // outdoor standby value.
            this.InitializeIndoorCapacity();
        }
    }
}
