/*
 * Indoor unit for unrecognized data. It implements every capacity interface, so it carries both
 * indoor and outdoor standby power values.
 */
using System;

namespace CcModel
{
    /// <summary>
    /// 未知のデータを持つ室内機
    /// # v1.1.0 シリアライズ対応
    /// </summary>
    [Serializable()]
    public class Unknown : IndoorUnit, IUnitGroup, IUnitInterLock, IUnitInterLockIndoor, IUnitEnergyBlock, IUnitRefSystemOC, IUnitRefSystemIndoor, IUnitMeasureIndoor, IUnitIndoorCapacity, IUnitOutdoorCapacity, IUnitEnergyManagement
    {
        /// <summary>冷凍能力 [kW]</summary>
        public decimal CoolingCapacity { get; set; }

        /// <summary>送風機高風量時消費[kW]</summary>
        public decimal FanPowerConsumption { get; set; }

        /// <summary>室内機待機消費電力[kW]</summary>
        public decimal IndoorStandbyPowerConsumption { get; set; }

        /// <summary>室外機待機消費電力[kW]</summary>
        public decimal OutdoorStandbyPowerConsumption { get; set; }

        /// <summary>
        /// Unknown型の室内機を作成する
        /// </summary>
        /// <param name="parent">親要素のCC</param>
        /// <param name="adrs">アドレス</param>
        public Unknown(CC parent, int adrs) : base(parent, adrs)
        {
            // Sets cooling capacity and fan power to 0 and indoor standby power to 0.005.
            this.InitializeIndoorCapacity();

            // The decimal constructor takes 7 with scale 2, which gives 0.07, the same starting
            // value OC uses.
            this.OutdoorStandbyPowerConsumption = new decimal(7, 0, 0, false, 2);
        }
    }
}
